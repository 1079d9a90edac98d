/*
 * Binds a programmable-action table, opened from a partition, to named columns and exposes each
 * record through a typed row class. The table's constructor looks up each column once by its
 * schema name and keeps the resulting IdbField handles in readonly fields.
 * DSDBM_PROGRAMMABLE_ACTIONRow then reads and writes through those handles at its RecordNumber.
 * Because the row properties dereference the parent's fields, a row can only be used once its
 * parent table has finished constructing.
 */
using XpaCore;
using Types;
namespace Garteno.DataSchema.Head
{
	/// <summary>
	/// Opens the Garteno Data Schema OUI.DSDBM_PROGRAMMABLE_ACTION table.
	/// This table defines a group of Hex Labels that get redirected to another specific programmable
	/// action ProxyRef(s) action row
	/// </summary>
	public class DSDBM_PROGRAMMABLE_ACTION : DataSchemaItem<DSDBM_PROGRAMMABLE_ACTIONRow>
	{
		public readonly IdbField DSDBM_ACTION_TYPE;
		public readonly IdbField DSDBM_ACTION_P1;
		public readonly IdbField DSDBM_ACTION_P2;
		public readonly IdbField DSDBM_UI_PROG_ACTION_LABEL;
		public readonly IdbField DSDBM_UI_PROG_ACTION_OP_MODE;
		public readonly IdbField DSDBM_UI_PROG_ACTION_PROXY_ID;
		public readonly IdbField DSDBM_CUSTOM_UI_PROG_ACTION_LABEL_DEFINED;

		public DSDBM_PROGRAMMABLE_ACTION(IdbPartition partition):base(24,partition)
		{
			// find the column definitions from the IgenComponentProject dbm file
			DSDBM_ACTION_TYPE = GetField("ProgrammableActionType");
			// The schema names here are not the member names: P1 and P2 bind to the "Parameter1"
			// and "Parameter2" columns. Renaming a member leaves its column unchanged, but editing
			// a string rebinds it.
			DSDBM_ACTION_P1 = GetField("Parameter1");
			DSDBM_ACTION_P2 = GetField("Parameter2");
			DSDBM_UI_PROG_ACTION_LABEL = GetField("DSDBM_UI_PROG_ACTION_LABEL");
			DSDBM_UI_PROG_ACTION_OP_MODE = GetField("DSDBM_UI_PROG_ACTION_OP_MODE");
			DSDBM_UI_PROG_ACTION_PROXY_ID = GetField("DSDBM_UI_PROG_ACTION_PROXY_ID");
			DSDBM_CUSTOM_UI_PROG_ACTION_LABEL_DEFINED = GetField("DSDBM_CUSTOM_UI_PROG_ACTION_LABEL_DEFINED");
		}
	}

	/// <summary>
	/// Defines the meanings of the columns in a particular <see cref="Row{DSDBM_PROGRAMMABLE_ACTION}"/> row.
	/// </summary>
	 public class DSDBM_PROGRAMMABLE_ACTIONRow : Row<DSDBM_PROGRAMMABLE_ACTION>
	{
		public uicmpa_uiProgrammableActionType_t DSDBM_ACTION_TYPE {
			get { return (uicmpa_uiProgrammableActionType_t)Parent.DSDBM_ACTION_TYPE.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_ACTION_TYPE.set_ValueLongUnsafe(RecordNumber,(int)value); }
		}

		public int DSDBM_ACTION_P1 {
			get { return Parent.DSDBM_ACTION_P1.get_ValueLongUnsafe(RecordNumber); }
			set{ Parent.DSDBM_ACTION_P1.set_ValueLongUnsafe(RecordNumber,value); }
		}

		public int DSDBM_ACTION_P2 {
			get { return Parent.DSDBM_ACTION_P2.get_ValueLongUnsafe(RecordNumber); }
			set{ Parent.DSDBM_ACTION_P2.set_ValueLongUnsafe(RecordNumber,value); }
		}

		/// <summary>
		/// This is the only string column in the row, so it uses the string accessors instead of
		/// the integer ones used by every other property here.
		/// </summary>
		public string DSDBM_UI_PROG_ACTION_LABEL {
			get { return Parent.DSDBM_UI_PROG_ACTION_LABEL.get_ValueStringUnsafe(RecordNumber); }
			set { Parent.DSDBM_UI_PROG_ACTION_LABEL.set_ValueStringUnsafe(RecordNumber,value); }
		}

		public rdclcm_uiOpMode_t DSDBM_UI_PROG_ACTION_OP_MODE {
			get { return (rdclcm_uiOpMode_t)Parent.DSDBM_UI_PROG_ACTION_OP_MODE.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_UI_PROG_ACTION_OP_MODE.set_ValueLongUnsafe(RecordNumber,(int)value); }
		}

		public int DSDBM_UI_PROG_ACTION_PROXY_ID {
			get { return Parent.DSDBM_UI_PROG_ACTION_PROXY_ID.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_UI_PROG_ACTION_PROXY_ID.set_ValueLongUnsafe(RecordNumber,value); }
		}

		/// <summary>
		/// The value is stored as an integer and cast to dsdbm_enable_t without a range check, so a
		/// value that names no member passes through as its raw number.
		/// </summary>
		public dsdbm_enable_t DSDBM_CUSTOM_UI_PROG_ACTION_LABEL_DEFINED {
			get { return (dsdbm_enable_t)Parent.DSDBM_CUSTOM_UI_PROG_ACTION_LABEL_DEFINED.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_CUSTOM_UI_PROG_ACTION_LABEL_DEFINED.set_ValueLongUnsafe(RecordNumber,(int)value); }
		}
	}
}
