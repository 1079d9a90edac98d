/*
 * Exposes the three columns of record type 70 as typed properties: two integer offsets and one
 * string. The table class resolves each column by name once, in its constructor. The row class
 * forwards every get and set to those resolved fields at the record number it currently holds.
 */
using System.Diagnostics.CodeAnalysis;
using Types;
using ComVectorLib1;

namespace Garteno.DataSchema.Calibration
{
    public class DSDBM_CAL_AD6521Row : Row<DSDBM_CAL_AD6521>
    {
        // This class contains the accessors for one dsdbm record.
        // The caller must set RecordNumber to the record number for which it wants access.
        #region Field Accessors

	public int DSDBM_AD6521_VOLTAGE_REFERENCE_OFFSET { get { return Parent.DSDBM_AD6521_VOLTAGE_REFERENCE_OFFSET.get_ValueLongUnsafe(m_nRecordNumber); } 
		set { Parent.DSDBM_AD6521_VOLTAGE_REFERENCE_OFFSET.set_ValueLongUnsafe(m_nRecordNumber,value); }}

	public int DSDBM_PCA_FIELD_CAL_AD6521_VOLTAGE_REFERENCE_OFFSET { get { return Parent.DSDBM_PCA_FIELD_CAL_AD6521_VOLTAGE_REFERENCE_OFFSET.get_ValueLongUnsafe(m_nRecordNumber); } 
		set { Parent.DSDBM_PCA_FIELD_CAL_AD6521_VOLTAGE_REFERENCE_OFFSET.set_ValueLongUnsafe(m_nRecordNumber,value); }}

	public string DSDBM_PCA_FIELD_AD6521_VSUPPLY_REF { get { return Parent.DSDBM_PCA_FIELD_AD6521_VSUPPLY_REF.get_ValueStringUnsafe(m_nRecordNumber); } 
		set { Parent.DSDBM_PCA_FIELD_AD6521_VSUPPLY_REF.set_ValueStringUnsafe(m_nRecordNumber,value); }}

        #endregion
    }

    public class DSDBM_CAL_AD6521 : DataSchemaItem<DSDBM_CAL_AD6521Row>
    {
        // This class contains accessors for all fields of DBID_DSDBM_CAL_AD6521
        #region Table Stuff

        public DSDBM_CAL_AD6521 (IdbPartition partition) : base (70,partition)
        {
            	// These lookup names do not follow the member names. This one uses DB_ in place of
            	// the DSDBM_ prefix, the next one drops DSDBM_PCA_FIELD_, and the third is in
            	// mixed case. So renaming a member leaves the lookup unchanged, while editing a
            	// string changes which column is bound.
            	DSDBM_AD6521_VOLTAGE_REFERENCE_OFFSET = GetField("DB_AD6521_VOLTAGE_REFERENCE_OFFSET");
	DSDBM_PCA_FIELD_CAL_AD6521_VOLTAGE_REFERENCE_OFFSET = GetField("CAL_AD6521_VOLTAGE_REFERENCE_OFFSET");
	DSDBM_PCA_FIELD_AD6521_VSUPPLY_REF = GetField("AD6521_Vsupply_ref");
        }
        #endregion
        #region Field Declarations

		public readonly IdbField DSDBM_AD6521_VOLTAGE_REFERENCE_OFFSET;

			public readonly IdbField DSDBM_PCA_FIELD_CAL_AD6521_VOLTAGE_REFERENCE_OFFSET;

			public readonly IdbField DSDBM_PCA_FIELD_AD6521_VSUPPLY_REF;

        #endregion
    }
}
