/*
 * Gives typed access to four I/O settings. The constructor passes 58 and the partition to the base
 * and resolves each handle by name, and the row reads and writes them at its RecordNumber, as the
 * per-line tables do.
 */
using XpaCore;
using Types;
namespace Garteno.DataSchema.Torso
{
	public class DSDBM_PROG_IO_GLOBAL : DataSchemaItem<DSDBM_PROG_IO_GLOBALRow>
	{
		public readonly IdbField DSDBM_GLBGPIO_FNT_PAN_LOCK_OUT;
		public readonly IdbField DSDBM_AUDIO_TAP_MODE;
		public readonly IdbField DSDBM_AUDIO_IOMAPPING;
		public readonly IdbField DSDBM_DIGITAL_IOMAPPING;
		public DSDBM_PROG_IO_GLOBAL(IdbPartition partition) : base(58, partition)
		{
			DSDBM_GLBGPIO_FNT_PAN_LOCK_OUT =  GetField("FrontPanelChannelSelectionLockout");
			DSDBM_AUDIO_TAP_MODE =  GetField("DSDBM_AUDIO_TAP_MODE");
			DSDBM_AUDIO_IOMAPPING =  GetField("AudioIOMapping");
			DSDBM_DIGITAL_IOMAPPING =  GetField("DigitalIOMapping");
		}
	}

	public class DSDBM_PROG_IO_GLOBALRow : Row<DSDBM_PROG_IO_GLOBAL>
	{
		/// <summary>
		/// dsdbm_enable_t makes a round trip through int: the setter stores (int)value and the
		/// getter casts the stored int back.
		/// </summary>
		public dsdbm_enable_t DSDBM_GLBGPIO_FNT_PAN_LOCK_OUT{ 
			set {
				Parent.DSDBM_GLBGPIO_FNT_PAN_LOCK_OUT.set_ValueLongUnsafe(RecordNumber, (int)value);
			}
			get
			{
				return (dsdbm_enable_t)Parent.DSDBM_GLBGPIO_FNT_PAN_LOCK_OUT.get_ValueLongUnsafe(RecordNumber);
			}
		}

		public rdclcm_uiOpMode_t DSDBM_AUDIO_TAP_MODE{ 
			set {
				Parent.DSDBM_AUDIO_TAP_MODE.set_ValueLongUnsafe(RecordNumber, (int)value);
			}
			get
			{
				return (rdclcm_uiOpMode_t)Parent.DSDBM_AUDIO_TAP_MODE.get_ValueLongUnsafe(RecordNumber);
			}
		}

		/// <summary>
		/// The two mapping columns are bare ints with no enum cast, so these accessors accept any
		/// int and return it unchanged.
		/// </summary>
		public int DSDBM_AUDIO_IOMAPPING{ 
			set {
				Parent.DSDBM_AUDIO_IOMAPPING.set_ValueLongUnsafe(RecordNumber, value);
			}
			get
			{
				return Parent.DSDBM_AUDIO_IOMAPPING.get_ValueLongUnsafe(RecordNumber);
			}
		}

		public int DSDBM_DIGITAL_IOMAPPING{ 
			set {
				Parent.DSDBM_DIGITAL_IOMAPPING.set_ValueLongUnsafe(RecordNumber, value);
			}
			get
			{
				return Parent.DSDBM_DIGITAL_IOMAPPING.get_ValueLongUnsafe(RecordNumber);
			}
		}

	}
}
