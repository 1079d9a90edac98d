using Types;
using ComVectorLib1; using System.Text.RegularExpressions;
using System.Diagnostics.CodeAnalysis;

namespace Garteno.DataSchema.Calibration
{
    /// <summary>
    /// The value is a number list exchanged as a VLong through the NumList accessors, for the
    /// record in m_nRecordNumber.
    /// </summary>
    public class DSDBM_CAL_RAMP_PROFILES_ASSOCIATIONRow : Row<DSDBM_CAL_RAMP_PROFILES_ASSOCIATION>
    {
        // This class contains the accessors for one dsdbm record.
        // The caller must set RecordNumber to the record number for which it wants access.
        #region Field Accessors
	
	public VLong DSDBM_RAMP_PROFILE_RCD { get { return Parent.DSDBM_RAMP_PROFILE_RCD.get_ValueNumListUnsafe(m_nRecordNumber); } 
		// Writes replace the list stored in the current record's field.
		set { Parent.DSDBM_RAMP_PROFILE_RCD.set_ValueNumListUnsafe(m_nRecordNumber,value); }}

        #endregion
    }

    /// <summary>
    /// The table id is 79, while the ramp data table below uses 80.
    /// </summary>
    public class DSDBM_CAL_RAMP_PROFILES_ASSOCIATION : DataSchemaItem<DSDBM_CAL_RAMP_PROFILES_ASSOCIATIONRow>
    {
        // This class contains accessors for all fields of DBID_DSDBM_CAL_RAMP_PROFILES_ASSOCIATION
        #region Table Stuff

        public DSDBM_CAL_RAMP_PROFILES_ASSOCIATION (IdbPartition partition) : base (79,partition)
        {
            	// Here the schema name matches the member name exactly, prefix included.
            	DSDBM_RAMP_PROFILE_RCD = GetField("DSDBM_RAMP_PROFILE_RCD");
        }
        #endregion
        #region Field Declarations

		public readonly IdbField DSDBM_RAMP_PROFILE_RCD;

        #endregion
    }
}
