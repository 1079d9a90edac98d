/*
 * Gives typed access to a table of digital output settings. The constructor passes 56 to the base
 * and resolves four handles by name, and each row property forwards to its handle on Parent at
 * RecordNumber, converting enums to and from int.
 */
using XpaCore;
using Types;
namespace Garteno.DataSchema.Torso
{
	public class DSDBM_PROG_DIG_OUT : DataSchemaItem<DSDBM_PROG_DIG_OUTRow>
	{
		public readonly IdbField DSDBM_GPO_EVENT_ID;
		public readonly IdbField DSDBM_GPO_LABEL;
		public readonly IdbField DSDBM_GPO_LINE_ID;
		public readonly IdbField DSDBM_GPO_SIG_TYPE;
		public DSDBM_PROG_DIG_OUT(IdbPartition partition) : base(56, partition)
		{
			DSDBM_GPO_EVENT_ID =  GetField("DigitalIOOutputAction");
			DSDBM_GPO_LABEL =  GetField("DigitalIOOutputLabel");
			DSDBM_GPO_LINE_ID =  GetField("DigitalIOOutputPinID");
			DSDBM_GPO_SIG_TYPE =  GetField("DigitalIOOutputSignalType");
		}
	}

	public class DSDBM_PROG_DIG_OUTRow : Row<DSDBM_PROG_DIG_OUT>
	{
		/// <summary>
		/// The key is "DigitalIOOutputAction", while the member and its enum type speak of trigger
		/// events; the string decides which field is bound.
		/// </summary>
		public uiprio_outputTriggerEvents_t DSDBM_GPO_EVENT_ID{ 
			set {
				Parent.DSDBM_GPO_EVENT_ID.set_ValueLongUnsafe(RecordNumber, (int)value);
			}
			get
			{
				return (uiprio_outputTriggerEvents_t)Parent.DSDBM_GPO_EVENT_ID.get_ValueLongUnsafe(RecordNumber);
			}
		}

		public string DSDBM_GPO_LABEL{ 
			set {
				Parent.DSDBM_GPO_LABEL.set_ValueStringUnsafe(RecordNumber, value);
			}
			get
			{
				return Parent.DSDBM_GPO_LABEL.get_ValueStringUnsafe(RecordNumber);
			}
		}

		/// <summary>
		/// Shares iogpio_sysLineId_t with the input and BCD tables, so the same line id values
		/// apply here.
		/// </summary>
		public iogpio_sysLineId_t DSDBM_GPO_LINE_ID{ 
			set {
				Parent.DSDBM_GPO_LINE_ID.set_ValueLongUnsafe(RecordNumber, (int)value);
			}
			get
			{
				return (iogpio_sysLineId_t)Parent.DSDBM_GPO_LINE_ID.get_ValueLongUnsafe(RecordNumber);
			}
		}

		public uiprio_outputBehaviour_t DSDBM_GPO_SIG_TYPE{ 
			set {
				Parent.DSDBM_GPO_SIG_TYPE.set_ValueLongUnsafe(RecordNumber, (int)value);
			}
			get
			{
				return (uiprio_outputBehaviour_t)Parent.DSDBM_GPO_SIG_TYPE.get_ValueLongUnsafe(RecordNumber);
			}
		}

	}
}
