using Types;
using ComVectorLib1; using System.Text.RegularExpressions;
using System.Diagnostics.CodeAnalysis;

namespace Garteno.DataSchema.Calibration
{
    /// <summary>
    /// One record holds a single number list, exchanged as a VLong for the record in
    /// m_nRecordNumber.
    /// </summary>
    public class DSDBM_CAL_RAMP_PROFILESRow : Row<DSDBM_CAL_RAMP_PROFILES>
    {
        // This class contains the accessors for one dsdbm record.
        // The caller must set RecordNumber to the record number for which it wants access.
        #region Field Accessors
	
	public VLong DSDBM_RAMP_DATA { get { return Parent.DSDBM_RAMP_DATA.get_ValueNumListUnsafe(m_nRecordNumber); } 
		// A set replaces the whole list for the current record.
		set { Parent.DSDBM_RAMP_DATA.set_ValueNumListUnsafe(m_nRecordNumber,value); }}

        #endregion
    }

    /// <summary>
    /// The table id is 80; the association table uses 79.
    /// </summary>
    public class DSDBM_CAL_RAMP_PROFILES : DataSchemaItem<DSDBM_CAL_RAMP_PROFILESRow>
    {
        // This class contains accessors for all fields of DBID_DSDBM_CAL_RAMP_PROFILES
        #region Table Stuff

        public DSDBM_CAL_RAMP_PROFILES (IdbPartition partition) : base (80,partition)
        {
            	// The lookup name is the same as the member name.
            	DSDBM_RAMP_DATA = GetField("DSDBM_RAMP_DATA");
        }
        #endregion
        #region Field Declarations

		public readonly IdbField DSDBM_RAMP_DATA;

        #endregion
    }
}
