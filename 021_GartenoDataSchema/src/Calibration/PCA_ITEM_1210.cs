/*
 * Maps record type 1210 onto five integer columns numbered 0 to 4 and one string label column. The
 * table binds each column by name in its constructor. The row forwards reads and writes to those
 * bindings at its record number. So the six row properties and the six readonly fields form
 * matching pairs that must be changed together.
 */
using System.Diagnostics.CodeAnalysis;
using Types;
using ComVectorLib1;

namespace Garteno.DataSchema.Calibration
{
	/// <summary>
	/// Every accessor here sits on one line and follows the same pattern. For example, with record
	/// number 3, setting DSDBM_PCA_FIELD_DB_TX_POWER_CONTROL_VS_FREQUENCY_2 to 40 calls
	/// set_ValueLongUnsafe(3, 40) on the table's _2 field.
	/// </summary>
	public class DSDBM_PCA_ITEM_1210Row : Row<DSDBM_PCA_ITEM_1210>
	{
		// This class contains the accessors for one dsdbm record.
        // The caller must set RecordNumber to the record number for which it wants access.
        #region Field Accessors

	public int DSDBM_PCA_FIELD_DB_TX_POWER_CONTROL_VS_FREQUENCY_0{get{return Parent.DSDBM_PCA_FIELD_DB_TX_POWER_CONTROL_VS_FREQUENCY_0.get_ValueLongUnsafe(m_nRecordNumber);}set{Parent.DSDBM_PCA_FIELD_DB_TX_POWER_CONTROL_VS_FREQUENCY_0.set_ValueLongUnsafe(m_nRecordNumber,value);}}

	public int DSDBM_PCA_FIELD_DB_TX_POWER_CONTROL_VS_FREQUENCY_1{get{return Parent.DSDBM_PCA_FIELD_DB_TX_POWER_CONTROL_VS_FREQUENCY_1.get_ValueLongUnsafe(m_nRecordNumber);}set{Parent.DSDBM_PCA_FIELD_DB_TX_POWER_CONTROL_VS_FREQUENCY_1.set_ValueLongUnsafe(m_nRecordNumber,value);}}

	public int DSDBM_PCA_FIELD_DB_TX_POWER_CONTROL_VS_FREQUENCY_2{get{return Parent.DSDBM_PCA_FIELD_DB_TX_POWER_CONTROL_VS_FREQUENCY_2.get_ValueLongUnsafe(m_nRecordNumber);}set{Parent.DSDBM_PCA_FIELD_DB_TX_POWER_CONTROL_VS_FREQUENCY_2.set_ValueLongUnsafe(m_nRecordNumber,value);}}

	public int DSDBM_PCA_FIELD_DB_TX_POWER_CONTROL_VS_FREQUENCY_3{get{return Parent.DSDBM_PCA_FIELD_DB_TX_POWER_CONTROL_VS_FREQUENCY_3.get_ValueLongUnsafe(m_nRecordNumber);}set{Parent.DSDBM_PCA_FIELD_DB_TX_POWER_CONTROL_VS_FREQUENCY_3.set_ValueLongUnsafe(m_nRecordNumber,value);}}

	public int DSDBM_PCA_FIELD_DB_TX_POWER_CONTROL_VS_FREQUENCY_4{get{return Parent.DSDBM_PCA_FIELD_DB_TX_POWER_CONTROL_VS_FREQUENCY_4.get_ValueLongUnsafe(m_nRecordNumber);}set{Parent.DSDBM_PCA_FIELD_DB_TX_POWER_CONTROL_VS_FREQUENCY_4.set_ValueLongUnsafe(m_nRecordNumber,value);}}

	/// <summary>
	/// The label is read and written with the string accessors, not the integer ones used by the
	/// numbered columns.
	/// </summary>
	public string DSDBM_PCA_FIELD_DB_TX_POWER_CONTROL_VS_FREQUENCY_LABEL{get{return Parent.DSDBM_PCA_FIELD_DB_TX_POWER_CONTROL_VS_FREQUENCY_LABEL.get_ValueStringUnsafe(m_nRecordNumber);}set{Parent.DSDBM_PCA_FIELD_DB_TX_POWER_CONTROL_VS_FREQUENCY_LABEL.set_ValueStringUnsafe(m_nRecordNumber,value);}}

		#endregion
	}

	public class DSDBM_PCA_ITEM_1210 : DataSchemaItem<DSDBM_PCA_ITEM_1210Row>
	{
		// This class contains accessors for all fields of DSDBM_PCA_ITEM_1210

		#region Table Stuff

		public DSDBM_PCA_ITEM_1210 (IdbPartition partition) : base (1210,partition)
		{
			// Each lookup name is its member name without the DSDBM_PCA_FIELD_ prefix. For
			// example, DSDBM_PCA_FIELD_DB_TX_POWER_CONTROL_VS_FREQUENCY_0 binds
			// "DB_TX_POWER_CONTROL_VS_FREQUENCY_0". The numbered suffix is what ties each field to
			// its column.
			DSDBM_PCA_FIELD_DB_TX_POWER_CONTROL_VS_FREQUENCY_0 = GetField("DB_TX_POWER_CONTROL_VS_FREQUENCY_0");
			DSDBM_PCA_FIELD_DB_TX_POWER_CONTROL_VS_FREQUENCY_1 = GetField("DB_TX_POWER_CONTROL_VS_FREQUENCY_1");
			DSDBM_PCA_FIELD_DB_TX_POWER_CONTROL_VS_FREQUENCY_2 = GetField("DB_TX_POWER_CONTROL_VS_FREQUENCY_2");
			DSDBM_PCA_FIELD_DB_TX_POWER_CONTROL_VS_FREQUENCY_3 = GetField("DB_TX_POWER_CONTROL_VS_FREQUENCY_3");
			DSDBM_PCA_FIELD_DB_TX_POWER_CONTROL_VS_FREQUENCY_4 = GetField("DB_TX_POWER_CONTROL_VS_FREQUENCY_4");
			DSDBM_PCA_FIELD_DB_TX_POWER_CONTROL_VS_FREQUENCY_LABEL = GetField("DB_TX_POWER_CONTROL_VS_FREQUENCY_LABEL");
		}

		#endregion
		#region Field Declarations

		/// <summary>
		/// These fields are assigned only in the constructor, so each row property keeps using the
		/// same binding for the life of the table.
		/// </summary>
		public readonly IdbField DSDBM_PCA_FIELD_DB_TX_POWER_CONTROL_VS_FREQUENCY_0;

		public readonly IdbField DSDBM_PCA_FIELD_DB_TX_POWER_CONTROL_VS_FREQUENCY_1;

		public readonly IdbField DSDBM_PCA_FIELD_DB_TX_POWER_CONTROL_VS_FREQUENCY_2;

		public readonly IdbField DSDBM_PCA_FIELD_DB_TX_POWER_CONTROL_VS_FREQUENCY_3;

		public readonly IdbField DSDBM_PCA_FIELD_DB_TX_POWER_CONTROL_VS_FREQUENCY_4;

		public readonly IdbField DSDBM_PCA_FIELD_DB_TX_POWER_CONTROL_VS_FREQUENCY_LABEL;

		#endregion
	}
}
