using System.Diagnostics.CodeAnalysis;
using Types;
using ComVectorLib1;

namespace Garteno.DataSchema.Calibration
{
	/// <summary>
	/// The text value is read and written for the record in m_nRecordNumber through the parent
	/// field.
	/// </summary>
	public class DSDBM_PCA_ITEM_1211Row : Row<DSDBM_PCA_ITEM_1211>
	{
		// This class contains the accessors for one dsdbm record.
        // The caller must set RecordNumber to the record number for which it wants access.
        #region Field Accessors

	public string DSDBM_PCA_FIELD_HPMCLAMPPOWER_INSTRUCTIONS{get{return Parent.DSDBM_PCA_FIELD_HPMCLAMPPOWER_INSTRUCTIONS.get_ValueStringUnsafe(m_nRecordNumber);}set{Parent.DSDBM_PCA_FIELD_HPMCLAMPPOWER_INSTRUCTIONS.set_ValueStringUnsafe(m_nRecordNumber,value);}}

		#endregion
	}

	public class DSDBM_PCA_ITEM_1211 : DataSchemaItem<DSDBM_PCA_ITEM_1211Row>
	{
		// This class contains accessors for all fields of DSDBM_PCA_ITEM_1211

		#region Table Stuff

		public DSDBM_PCA_ITEM_1211 (IdbPartition partition) : base (1211,partition)
		{
			// The lookup name is the member name without the DSDBM_PCA_FIELD_ prefix.
			DSDBM_PCA_FIELD_HPMCLAMPPOWER_INSTRUCTIONS = GetField("HPMCLAMPPOWER_INSTRUCTIONS");
		}

		#endregion
		#region Field Declarations

		public readonly IdbField DSDBM_PCA_FIELD_HPMCLAMPPOWER_INSTRUCTIONS;

		#endregion
	}
}
