using System.Diagnostics.CodeAnalysis;
using Types;
using ComVectorLib1;

namespace Garteno.DataSchema.Calibration
{
	/// <summary>
	/// Both get and set go to the parent table's field at the current m_nRecordNumber.
	/// </summary>
	public class DSDBM_PCA_ITEM_1209Row : Row<DSDBM_PCA_ITEM_1209>
	{
		// This class contains the accessors for one dsdbm record.
        // The caller must set RecordNumber to the record number for which it wants access.
        #region Field Accessors

	public string DSDBM_PCA_FIELD_MUTE_INSTRUCTIONS{get{return Parent.DSDBM_PCA_FIELD_MUTE_INSTRUCTIONS.get_ValueStringUnsafe(m_nRecordNumber);}set{Parent.DSDBM_PCA_FIELD_MUTE_INSTRUCTIONS.set_ValueStringUnsafe(m_nRecordNumber,value);}}

		#endregion
	}

	public class DSDBM_PCA_ITEM_1209 : DataSchemaItem<DSDBM_PCA_ITEM_1209Row>
	{
		// This class contains accessors for all fields of DSDBM_PCA_ITEM_1209

		#region Table Stuff

		public DSDBM_PCA_ITEM_1209 (IdbPartition partition) : base (1209,partition)
		{
			// The lookup uses the name without the DSDBM_PCA_FIELD_ prefix.
			DSDBM_PCA_FIELD_MUTE_INSTRUCTIONS = GetField("MUTE_INSTRUCTIONS");
		}

		#endregion
		#region Field Declarations

		public readonly IdbField DSDBM_PCA_FIELD_MUTE_INSTRUCTIONS;

		#endregion
	}
}
