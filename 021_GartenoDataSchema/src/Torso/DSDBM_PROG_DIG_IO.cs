/*
 * Gives typed access to a table of per-line digital input and output settings. The constructor
 * resolves eleven handles by name. Each row object reads and writes its own record through
 * Parent's handles at its RecordNumber. Enum columns are cast to int on write and back on read,
 * while int and string columns pass straight through.
 */
using XpaCore;
using Types;
namespace Garteno.DataSchema.Torso
{
	public class DSDBM_PROG_DIG_IO : DataSchemaItem<DSDBM_PROG_DIG_IORow>
	{
		public readonly IdbField DSDBM_GPIO_SYS_LINE_ID;
		public readonly IdbField DSDBM_GPIO_LABEL;
		public readonly IdbField DSDBM_GPIO_DIRECTION;
		public readonly IdbField DSDBM_GPIO_ACTIVE_STATE;
		public readonly IdbField DSDBM_GPIO_DEBOUNCE_TIME;
		public readonly IdbField DSDBM_GPIO_ACTION_ON_ACTIVATED;
		public readonly IdbField DSDBM_GPIO_ACTION_ON_DEACTIVATED;
		public readonly IdbField DSDBM_GPIO_MIRRORED_TO;
		public readonly IdbField DSDBM_GPIO_ACTIVATION_PARAMETER1;
		public readonly IdbField DSDBM_GPIO_DEACTIVATION_PARAMETER1;
		public readonly IdbField DSDBM_MPT_GPIO_OP_MODE;
		/// <summary>
		/// Passes 55 and the partition to the base. The first eight keys all carry the
		/// "DigitalIOInput" prefix, DIRECTION included; the last key is the member's own name.
		/// </summary>
		public DSDBM_PROG_DIG_IO(IdbPartition partition) : base(55, partition)
		{
			DSDBM_GPIO_SYS_LINE_ID =  GetField("DigitalIOInputPinID");
			DSDBM_GPIO_LABEL =  GetField("DigitalIOInputLabel");
			DSDBM_GPIO_DIRECTION =  GetField("DigitalIOInputDirection");
			DSDBM_GPIO_ACTIVE_STATE =  GetField("DigitalIOInputActiveState");
			DSDBM_GPIO_DEBOUNCE_TIME =  GetField("DigitalIOInputDebounceTime");
			DSDBM_GPIO_ACTION_ON_ACTIVATED =  GetField("DigitalIOInputActivationAction");
			DSDBM_GPIO_ACTION_ON_DEACTIVATED =  GetField("DigitalIOInputDeactivationAction");
			DSDBM_GPIO_MIRRORED_TO =  GetField("DigitalIOInputMirroredTo");
			DSDBM_GPIO_ACTIVATION_PARAMETER1 =  GetField("GPIOActivation1");
			DSDBM_GPIO_DEACTIVATION_PARAMETER1 =  GetField("GPIODeActivation1");
			DSDBM_MPT_GPIO_OP_MODE =  GetField("DSDBM_MPT_GPIO_OP_MODE");
		}
	}

	public class DSDBM_PROG_DIG_IORow : Row<DSDBM_PROG_DIG_IO>
	{
		/// <summary>
		/// Same iogpio_sysLineId_t type as the line fields of the BCD and digital output tables, so
		/// one line id value fits any of them.
		/// </summary>
		public iogpio_sysLineId_t DSDBM_GPIO_SYS_LINE_ID{ 
			set {
				Parent.DSDBM_GPIO_SYS_LINE_ID.set_ValueLongUnsafe(RecordNumber, (int)value);
			}
			get
			{
				return (iogpio_sysLineId_t)Parent.DSDBM_GPIO_SYS_LINE_ID.get_ValueLongUnsafe(RecordNumber);
			}
		}

		public string DSDBM_GPIO_LABEL{ 
			set {
				Parent.DSDBM_GPIO_LABEL.set_ValueStringUnsafe(RecordNumber, value);
			}
			get
			{
				return Parent.DSDBM_GPIO_LABEL.get_ValueStringUnsafe(RecordNumber);
			}
		}

		public iogpio_assignation_t DSDBM_GPIO_DIRECTION{ 
			set {
				Parent.DSDBM_GPIO_DIRECTION.set_ValueLongUnsafe(RecordNumber, (int)value);
			}
			get
			{
				return (iogpio_assignation_t)Parent.DSDBM_GPIO_DIRECTION.get_ValueLongUnsafe(RecordNumber);
			}
		}
		/// <summary>
		/// The setter stores (int)value. A stored int outside the enum's members reads back as that
		/// raw number cast to iogpio_polarity_t, without an exception.
		/// </summary>
		public iogpio_polarity_t DSDBM_GPIO_ACTIVE_STATE{ 
			set {
				Parent.DSDBM_GPIO_ACTIVE_STATE.set_ValueLongUnsafe(RecordNumber, (int)value);
			}
			get
			{
				return (iogpio_polarity_t)Parent.DSDBM_GPIO_ACTIVE_STATE.get_ValueLongUnsafe(RecordNumber);
			}
		}

		/// <summary>
		/// A plain int with no range check in this accessor: setting 25 on record 3 calls
		/// set_ValueLongUnsafe(3, 25), so any limit has to be enforced by the caller or by the
		/// store.
		/// </summary>
		public int DSDBM_GPIO_DEBOUNCE_TIME{ 
			set {
				Parent.DSDBM_GPIO_DEBOUNCE_TIME.set_ValueLongUnsafe(RecordNumber, value);
			}
			get
			{
				return Parent.DSDBM_GPIO_DEBOUNCE_TIME.get_ValueLongUnsafe(RecordNumber);
			}
		}

		/// <summary>
		/// Activation and deactivation share this enum type but are separate fields, each with its
		/// own int parameter below.
		/// </summary>
		public uiprio_inputTriggeredActions_t DSDBM_GPIO_ACTION_ON_ACTIVATED{ 
			set {
				Parent.DSDBM_GPIO_ACTION_ON_ACTIVATED.set_ValueLongUnsafe(RecordNumber, (int)value);
			}
			get
			{
				return (uiprio_inputTriggeredActions_t)Parent.DSDBM_GPIO_ACTION_ON_ACTIVATED.get_ValueLongUnsafe(RecordNumber);
			}
		}
		public uiprio_inputTriggeredActions_t DSDBM_GPIO_ACTION_ON_DEACTIVATED{ 
			set {
				Parent.DSDBM_GPIO_ACTION_ON_DEACTIVATED.set_ValueLongUnsafe(RecordNumber, (int)value);
			}
			get
			{
				return (uiprio_inputTriggeredActions_t)Parent.DSDBM_GPIO_ACTION_ON_DEACTIVATED.get_ValueLongUnsafe(RecordNumber);
			}
		}

		/// <summary>
		/// Stored as a bare int rather than as an iogpio_sysLineId_t, so no enum cast happens here.
		/// </summary>
		public int DSDBM_GPIO_MIRRORED_TO{ 
			set {
				Parent.DSDBM_GPIO_MIRRORED_TO.set_ValueLongUnsafe(RecordNumber, value);
			}
			get
			{
				return Parent.DSDBM_GPIO_MIRRORED_TO.get_ValueLongUnsafe(RecordNumber);
			}
		}

		public int DSDBM_GPIO_ACTIVATION_PARAMETER1{ 
			set {
				Parent.DSDBM_GPIO_ACTIVATION_PARAMETER1.set_ValueLongUnsafe(RecordNumber, value);
			}
			get
			{
				return Parent.DSDBM_GPIO_ACTIVATION_PARAMETER1.get_ValueLongUnsafe(RecordNumber);
			}
		}

		public int DSDBM_GPIO_DEACTIVATION_PARAMETER1{ 
			set {
				Parent.DSDBM_GPIO_DEACTIVATION_PARAMETER1.set_ValueLongUnsafe(RecordNumber, value);
			}
			get
			{
				return Parent.DSDBM_GPIO_DEACTIVATION_PARAMETER1.get_ValueLongUnsafe(RecordNumber);
			}
		}

		/// <summary>
		/// Same rdclcm_uiOpMode_t type as DSDBM_AUDIO_TAP_MODE in the global I/O table; here it is
		/// stored under the key "DSDBM_MPT_GPIO_OP_MODE".
		/// </summary>
		public rdclcm_uiOpMode_t DSDBM_MPT_GPIO_OP_MODE{ 
			set {
				Parent.DSDBM_MPT_GPIO_OP_MODE.set_ValueLongUnsafe(RecordNumber, (int)value);
			}
			get
			{
				return (rdclcm_uiOpMode_t)Parent.DSDBM_MPT_GPIO_OP_MODE.get_ValueLongUnsafe(RecordNumber);
			}
		}

	}
}
