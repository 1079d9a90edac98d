using System.Diagnostics.CodeAnalysis;
using Types;
using ComVectorLib1;

namespace Garteno.DataSchema.Calibration
{
	/// <summary>
	/// Accessors act on whatever record m_nRecordNumber holds when called; reading and writing go
	/// straight to the parent's field.
	/// </summary>
	public class DSDBM_PCA_ITEM_1206Row : Row<DSDBM_PCA_ITEM_1206>
	{
		// This class contains the accessors for one dsdbm record.
        // The caller must set RecordNumber to the record number for which it wants access.
        #region Field Accessors

	public string DSDBM_PCA_FIELD_TXPWRCNTRL_INSTRUCTIONS{get{return Parent.DSDBM_PCA_FIELD_TXPWRCNTRL_INSTRUCTIONS.get_ValueStringUnsafe(m_nRecordNumber);}set{Parent.DSDBM_PCA_FIELD_TXPWRCNTRL_INSTRUCTIONS.set_ValueStringUnsafe(m_nRecordNumber,value);}}

		#endregion
	}

	public class DSDBM_PCA_ITEM_1206 : DataSchemaItem<DSDBM_PCA_ITEM_1206Row>
	{
		// This class contains accessors for all fields of DSDBM_PCA_ITEM_1206

		#region Table Stuff

		public DSDBM_PCA_ITEM_1206 (IdbPartition partition) : base (1206,partition)
		{
			// The lookup name is the member name without its DSDBM_PCA_FIELD_ prefix.
			DSDBM_PCA_FIELD_TXPWRCNTRL_INSTRUCTIONS = GetField("TXPWRCNTRL_INSTRUCTIONS");
		}

		#endregion
		#region Field Declarations

		public readonly IdbField DSDBM_PCA_FIELD_TXPWRCNTRL_INSTRUCTIONS;

		#endregion
	}
}
