using Types;
namespace Garteno.DataSchema.Head
{
	/// <summary>
	/// Opens the Garteno Data Schema OUI.DSDBM_PTTOPERATION table.
	/// This table include different ptt operation and whether reflect on ui or lcm parameter 
	/// </summary>
	public class DSDBM_PTTOPERATION : DataSchemaItem<DSDBM_PTTOPERATIONRow>
	{
		// DSDBM_PTTOPERATION specific columns and metadata
		public readonly IdbField DSDBM_PTT_INHIBIT_IS_INDICATED_TO_USER;
		public readonly IdbField DSDBM_PTT_INHIBITED_BY_EMERGENCY_MODE;

		/// <summary>
		/// Opens table 25 of the partition; both columns are looked up by name once here, and the
		/// row class reads them through these fields.
		/// </summary>
		public DSDBM_PTTOPERATION(IdbPartition partition) : base(25, partition)
		{
			// find the column definitions from the IgenComponentProject dbm file

			DSDBM_PTT_INHIBIT_IS_INDICATED_TO_USER = GetField("PTTInhibitIsIndicatedToUser");
			// The database column name here is shorter than the C# field name, so a search for the
			// field name will not find the column.
			DSDBM_PTT_INHIBITED_BY_EMERGENCY_MODE = GetField("PTTInhibitedByEmergency");
		}
	}

	/// <summary>
	/// Defines the meanings of the columns in a particular <see cref="Row{DSDBM_PTTOPERATION}"/> row.
	/// </summary>
	 public class DSDBM_PTTOPERATIONRow : Row<DSDBM_PTTOPERATION>
	{
		/// <summary>
		/// Both settings are stored as numbers and exposed as dsdbm_enable_t, with an unchecked
		/// cast on read.
		/// </summary>
		public dsdbm_enable_t DSDBM_PTT_INHIBIT_IS_INDICATED_TO_USER {
			get { return (dsdbm_enable_t)Parent.DSDBM_PTT_INHIBIT_IS_INDICATED_TO_USER.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_PTT_INHIBIT_IS_INDICATED_TO_USER.set_ValueLongUnsafe(RecordNumber,(int)value); }
		}

		public dsdbm_enable_t DSDBM_PTT_INHIBITED_BY_EMERGENCY_MODE {
			get { return (dsdbm_enable_t)Parent.DSDBM_PTT_INHIBITED_BY_EMERGENCY_MODE.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_PTT_INHIBITED_BY_EMERGENCY_MODE.set_ValueLongUnsafe(RecordNumber,(int)value); }
		}
	}
}
