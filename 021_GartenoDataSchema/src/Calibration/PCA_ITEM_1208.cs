using System.Diagnostics.CodeAnalysis;
using Types;
using ComVectorLib1;

namespace Garteno.DataSchema.Calibration
{
	/// <summary>
	/// The text value is read and written through the parent field for the record in
	/// m_nRecordNumber.
	/// </summary>
	public class DSDBM_PCA_ITEM_1208Row : Row<DSDBM_PCA_ITEM_1208>
	{
		// This class contains the accessors for one dsdbm record.
        // The caller must set RecordNumber to the record number for which it wants access.
        #region Field Accessors

	public string DSDBM_PCA_FIELD_AD6521_INSTRUCTIONS{get{return Parent.DSDBM_PCA_FIELD_AD6521_INSTRUCTIONS.get_ValueStringUnsafe(m_nRecordNumber);}set{Parent.DSDBM_PCA_FIELD_AD6521_INSTRUCTIONS.set_ValueStringUnsafe(m_nRecordNumber,value);}}

		#endregion
	}

	public class DSDBM_PCA_ITEM_1208 : DataSchemaItem<DSDBM_PCA_ITEM_1208Row>
	{
		// This class contains accessors for all fields of DSDBM_PCA_ITEM_1208

		#region Table Stuff

		public DSDBM_PCA_ITEM_1208 (IdbPartition partition) : base (1208,partition)
		{
			// The schema name omits the DSDBM_PCA_FIELD_ prefix used by the member.
			DSDBM_PCA_FIELD_AD6521_INSTRUCTIONS = GetField("AD6521_INSTRUCTIONS");
		}

		#endregion
		#region Field Declarations

		public readonly IdbField DSDBM_PCA_FIELD_AD6521_INSTRUCTIONS;

		#endregion
	}
}
