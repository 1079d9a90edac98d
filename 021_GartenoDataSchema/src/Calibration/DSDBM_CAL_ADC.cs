using System.Diagnostics.CodeAnalysis;
using Types;
using ComVectorLib1;

namespace Garteno.DataSchema.Calibration
{
    /// <summary>
    /// One record holds a numeric offset and a text supply reference, both for the record in
    /// m_nRecordNumber.
    /// </summary>
    public class DSDBM_CAL_ADCRow : Row<DSDBM_CAL_ADC>
    {
        // This class contains the accessors for one dsdbm record.
        // The caller must set RecordNumber to the record number for which it wants access.
        #region Field Accessors

	public int DSDBM_ADC_OFFSET { get { return Parent.DSDBM_ADC_OFFSET.get_ValueLongUnsafe(m_nRecordNumber); } 
		set { Parent.DSDBM_ADC_OFFSET.set_ValueLongUnsafe(m_nRecordNumber,value); }}

	/// <summary>
	/// Unlike the offset, this value is text, read through the String accessors.
	/// </summary>
	public string DSDBM_PCA_FIELD_ADC_VSUPPLY_REF { get { return Parent.DSDBM_PCA_FIELD_ADC_VSUPPLY_REF.get_ValueStringUnsafe(m_nRecordNumber); } 
		set { Parent.DSDBM_PCA_FIELD_ADC_VSUPPLY_REF.set_ValueStringUnsafe(m_nRecordNumber,value); }}

        #endregion
    }

    /// <summary>
    /// The table id is 81, and both fields bind in the constructor.
    /// </summary>
    public class DSDBM_CAL_ADC : DataSchemaItem<DSDBM_CAL_ADCRow>
    {
        // This class contains accessors for all fields of DBID_DSDBM_CAL_ADC
        #region Table Stuff

        public DSDBM_CAL_ADC (IdbPartition partition) : base (81,partition)
        {
            	// Both lookups use the member names unchanged, prefixes included.
            	DSDBM_ADC_OFFSET = GetField("DSDBM_ADC_OFFSET");
	DSDBM_PCA_FIELD_ADC_VSUPPLY_REF = GetField("DSDBM_PCA_FIELD_ADC_VSUPPLY_REF");
        }
        #endregion
        #region Field Declarations

		public readonly IdbField DSDBM_ADC_OFFSET;

			public readonly IdbField DSDBM_PCA_FIELD_ADC_VSUPPLY_REF;

        #endregion
    }
}
