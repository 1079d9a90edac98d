using System.Diagnostics.CodeAnalysis;
using Types;
using ComVectorLib1;

namespace Garteno.DataSchema.Calibration
{
	/// <summary>
	/// The single value is read and written as an int through the Long accessors, keyed by the
	/// current record number.
	/// </summary>
	public class DSDBM_PCA_ITEM_1207Row : Row<DSDBM_PCA_ITEM_1207>
	{
		// This class contains the accessors for one dsdbm record.
        // The caller must set RecordNumber to the record number for which it wants access.
        #region Field Accessors

	public int DSDBM_PCA_FIELD_GENERATEDEVIATIONDEFAULTS{get{return Parent.DSDBM_PCA_FIELD_GENERATEDEVIATIONDEFAULTS.get_ValueLongUnsafe(m_nRecordNumber);}set{Parent.DSDBM_PCA_FIELD_GENERATEDEVIATIONDEFAULTS.set_ValueLongUnsafe(m_nRecordNumber,value);}}

		#endregion
	}

	public class DSDBM_PCA_ITEM_1207 : DataSchemaItem<DSDBM_PCA_ITEM_1207Row>
	{
		// This class contains accessors for all fields of DSDBM_PCA_ITEM_1207

		#region Table Stuff

		public DSDBM_PCA_ITEM_1207 (IdbPartition partition) : base (1207,partition)
		{
			// This lookup name is in mixed case, unlike the member name and unlike the other
			// tables here.
			DSDBM_PCA_FIELD_GENERATEDEVIATIONDEFAULTS = GetField("GenerateDeviationDefaults");
		}

		#endregion
		#region Field Declarations

		public readonly IdbField DSDBM_PCA_FIELD_GENERATEDEVIATIONDEFAULTS;

		#endregion
	}
}
