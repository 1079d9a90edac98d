using System.Diagnostics.CodeAnalysis;
using Types;
using ComVectorLib1;

namespace Garteno.DataSchema.Calibration
{
    /// <summary>
    /// The text value is read and written for the record in m_nRecordNumber.
    /// </summary>
    public class DSDBM_VIRTUAL_ADC_INSTRUCTIONSRow : Row<DSDBM_VIRTUAL_ADC_INSTRUCTIONS>
    {
        // This class contains the accessors for one dsdbm record.
        // The caller must set RecordNumber to the record number for which it wants access.
        #region Field Accessors

	public string DSDBM_PCA_FIELD_ADC_INSTRUCTIONS { get { return Parent.DSDBM_PCA_FIELD_ADC_INSTRUCTIONS.get_ValueStringUnsafe(m_nRecordNumber); } 
		set { Parent.DSDBM_PCA_FIELD_ADC_INSTRUCTIONS.set_ValueStringUnsafe(m_nRecordNumber,value); }}

        #endregion
    }

    /// <summary>
    /// The class name differs from its table id of 1300, which the existing comment refers to as
    /// PCA_ITEM_1300.
    /// </summary>
    public class DSDBM_VIRTUAL_ADC_INSTRUCTIONS : DataSchemaItem<DSDBM_VIRTUAL_ADC_INSTRUCTIONSRow>
    {
        // This class contains accessors for all fields of DBID_DSDBM_PCA_ITEM_1300
        #region Table Stuff

        public DSDBM_VIRTUAL_ADC_INSTRUCTIONS (IdbPartition partition) : base (1300,partition)
        {
            	// The lookup string matches the member name, prefix included, unlike the PCA_ITEM
            	// tables.
            	DSDBM_PCA_FIELD_ADC_INSTRUCTIONS = GetField("DSDBM_PCA_FIELD_ADC_INSTRUCTIONS");
        }
        #endregion
        #region Field Declarations

			public readonly IdbField DSDBM_PCA_FIELD_ADC_INSTRUCTIONS;

        #endregion
    }
}
