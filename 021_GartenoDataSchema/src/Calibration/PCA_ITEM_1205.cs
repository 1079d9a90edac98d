using System.Diagnostics.CodeAnalysis;
using Types;
using ComVectorLib1;

namespace Garteno.DataSchema.Calibration
{
	/// <summary>
	/// Each accessor reads or writes the record selected by m_nRecordNumber through the parent
	/// table's bound field, so that number must be set before any property is used.
	/// </summary>
	public class DSDBM_PCA_ITEM_1205Row : Row<DSDBM_PCA_ITEM_1205>
	{
		// This class contains the accessors for one dsdbm record.
        // The caller must set RecordNumber to the record number for which it wants access.
        #region Field Accessors

	public string DSDBM_PCA_FIELD_TXDRIVERLIMIT_INSTRUCTIONS{get{return Parent.DSDBM_PCA_FIELD_TXDRIVERLIMIT_INSTRUCTIONS.get_ValueStringUnsafe(m_nRecordNumber);}set{Parent.DSDBM_PCA_FIELD_TXDRIVERLIMIT_INSTRUCTIONS.set_ValueStringUnsafe(m_nRecordNumber,value);}}

		#endregion
	}

	public class DSDBM_PCA_ITEM_1205 : DataSchemaItem<DSDBM_PCA_ITEM_1205Row>
	{
		// This class contains accessors for all fields of DBID_DSDBM_PCA_ITEM_1205

		#region Table Stuff

		public DSDBM_PCA_ITEM_1205 (IdbPartition partition) : base (1205,partition)
		{
			// The schema name passed here drops the DSDBM_PCA_FIELD_ prefix that the member
			// carries.
			DSDBM_PCA_FIELD_TXDRIVERLIMIT_INSTRUCTIONS = GetField("TXDRIVERLIMIT_INSTRUCTIONS");
		}

		#endregion
		#region Field Declarations

		public readonly IdbField DSDBM_PCA_FIELD_TXDRIVERLIMIT_INSTRUCTIONS;

		#endregion
	}
}
