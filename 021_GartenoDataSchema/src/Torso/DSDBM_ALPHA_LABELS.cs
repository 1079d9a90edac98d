using System;
using Garteno.DataSchema;
using Types;

namespace Garteno.DataSchema.Torso
{
	/// <summary>
	/// DataSchemaItem for the torso table DSDBM_ALPHA_LABELS, which has 6 fields:
	/// <para>DSDBM_ALPHA_LABEL_LABEL:string</para>
	/// <para>DSDBM_ALPHA_LABEL_TYPE:dsdbm_alphaLabelType_t</para>
	/// <para>DSDBM_ALPHA_LABEL_NEXT_ITEM:int (-2147483648 to 2147483647)</para>
	/// <para>DSDBM_ALPHA_LABEL_PREV_ITEM:int (-2147483648 to 2147483647)</para>
	/// <para>DSDBM_ALPHA_LABEL_REF_ITEM_ID:int (-2147483648 to 2147483647)</para>
	/// <para>DSDBM_ALPHA_LABEL_ID:int (-2147483648 to 2147483647)</para>
	/// </summary>
	public class DSDBM_ALPHA_LABELS : DataSchemaItem<DSDBM_ALPHA_LABELSRow>
	{
		/// <summary>IDBPartition.CreateField("DSDBM_ALPHA_LABEL_LABEL")</summary>
		public readonly IdbField DSDBM_ALPHA_LABEL_LABEL;
		/// <summary>IDBPartition.CreateField("DSDBM_ALPHA_LABEL_TYPE")</summary>
		public readonly IdbField DSDBM_ALPHA_LABEL_TYPE;
		/// <summary>IDBPartition.CreateField("DSDBM_ALPHA_LABEL_NEXT_ITEM")</summary>
		public readonly IdbField DSDBM_ALPHA_LABEL_NEXT_ITEM;
		/// <summary>IDBPartition.CreateField("DSDBM_ALPHA_LABEL_PREV_ITEM")</summary>
		public readonly IdbField DSDBM_ALPHA_LABEL_PREV_ITEM;
		/// <summary>IDBPartition.CreateField("DSDBM_ALPHA_LABEL_REF_ITEM_ID")</summary>
		public readonly IdbField DSDBM_ALPHA_LABEL_REF_ITEM_ID;
		/// <summary>IDBPartition.CreateField("DSDBM_ALPHA_LABEL_ID")</summary>
		public readonly IdbField DSDBM_ALPHA_LABEL_ID;
		/// <summary>Constructor.</summary>
		public DSDBM_ALPHA_LABELS(IdbPartition partition)
                	: base (73, partition)
		{
		   // Each field handle is looked up by its name wrapped in preamble and postamble, so the
		   // name between them must match the partition's field name exactly or the lookup finds a
		   // different field or none.
		   DSDBM_ALPHA_LABEL_LABEL = GetField(""+preamble+"DSDBM_ALPHA_LABEL_LABEL"+postamble);
		   // The stored value is a plain integer; the row casts it to dsdbm_alphaLabelType_t on
		   // read and back to int on write, so enum values must stay in step with the numbers
		   // already in the database.
		   DSDBM_ALPHA_LABEL_TYPE = GetField(""+preamble+"DSDBM_ALPHA_LABEL_TYPE"+postamble);
		   // NEXT_ITEM and PREV_ITEM are read and written separately, so nothing here keeps the
		   // two links of a pair consistent; a caller changing one must update the other.
		   DSDBM_ALPHA_LABEL_NEXT_ITEM = GetField(""+preamble+"DSDBM_ALPHA_LABEL_NEXT_ITEM"+postamble);
		   DSDBM_ALPHA_LABEL_PREV_ITEM = GetField(""+preamble+"DSDBM_ALPHA_LABEL_PREV_ITEM"+postamble);
		   DSDBM_ALPHA_LABEL_REF_ITEM_ID = GetField(""+preamble+"DSDBM_ALPHA_LABEL_REF_ITEM_ID"+postamble);
		   DSDBM_ALPHA_LABEL_ID = GetField(""+preamble+"DSDBM_ALPHA_LABEL_ID"+postamble);
		}
	}

	/// <summary>
	/// A handle on a record with 6 fields.
	/// <seealso cref="DSDBM_ALPHA_LABELS"/>
	/// <para>"DSDBM_ALPHA_LABEL_LABEL" : string</para>
	/// <para>"DSDBM_ALPHA_LABEL_TYPE" : dsdbm_alphaLabelType_t</para>
	/// <para>"DSDBM_ALPHA_LABEL_NEXT_ITEM" : int (-2147483648 to 2147483647)</para>
	/// <para>"DSDBM_ALPHA_LABEL_PREV_ITEM" : int (-2147483648 to 2147483647)</para>
	/// <para>"DSDBM_ALPHA_LABEL_REF_ITEM_ID" : int (-2147483648 to 2147483647)</para>
	/// <para>"DSDBM_ALPHA_LABEL_ID" : int (-2147483648 to 2147483647)</para>
	/// </summary>
	public class DSDBM_ALPHA_LABELSRow : Row<DSDBM_ALPHA_LABELS>
	{
		/// <summary>Ensure unsafe access is set. Type: string</summary>
		public string DSDBM_ALPHA_LABEL_LABEL
		{
			// Reads and writes go straight to the parent table's field at this row's record number
			// with no range check, so RecordNumber must point at an existing record.
			get { return Parent.DSDBM_ALPHA_LABEL_LABEL.get_ValueStringUnsafe(RecordNumber); }
			set { Parent.DSDBM_ALPHA_LABEL_LABEL.set_ValueStringUnsafe(RecordNumber, value); }
		}
		
		/// <summary>Ensure unsafe access is set. Type: dsdbm_alphaLabelType_t</summary>
		public dsdbm_alphaLabelType_t DSDBM_ALPHA_LABEL_TYPE
		{
			// The cast accepts any stored integer, including values that match no named member of
			// dsdbm_alphaLabelType_t.
			get { return (dsdbm_alphaLabelType_t)Parent.DSDBM_ALPHA_LABEL_TYPE.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_ALPHA_LABEL_TYPE.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		
		/// <summary>Ensure unsafe access is set. Type: int (-2147483648 to 2147483647)</summary>
		public int DSDBM_ALPHA_LABEL_NEXT_ITEM
		{
			// Every int property is stored through the Long accessor, and the shown code passes
			// and returns int with no conversion.
			get { return Parent.DSDBM_ALPHA_LABEL_NEXT_ITEM.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_ALPHA_LABEL_NEXT_ITEM.set_ValueLongUnsafe(RecordNumber, value); }
		}
		
		/// <summary>Ensure unsafe access is set. Type: int (-2147483648 to 2147483647)</summary>
		public int DSDBM_ALPHA_LABEL_PREV_ITEM
		{
			get { return Parent.DSDBM_ALPHA_LABEL_PREV_ITEM.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_ALPHA_LABEL_PREV_ITEM.set_ValueLongUnsafe(RecordNumber, value); }
		}
		
		/// <summary>Ensure unsafe access is set. Type: int (-2147483648 to 2147483647)</summary>
		public int DSDBM_ALPHA_LABEL_REF_ITEM_ID
		{
			get { return Parent.DSDBM_ALPHA_LABEL_REF_ITEM_ID.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_ALPHA_LABEL_REF_ITEM_ID.set_ValueLongUnsafe(RecordNumber, value); }
		}
		
		/// <summary>Ensure unsafe access is set. Type: int (-2147483648 to 2147483647)</summary>
		public int DSDBM_ALPHA_LABEL_ID
		{
			get { return Parent.DSDBM_ALPHA_LABEL_ID.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_ALPHA_LABEL_ID.set_ValueLongUnsafe(RecordNumber, value); }
		}
		
		
		/// <summary>
		/// Completely useless constructor to avoid: "Type 'Garteno.DataSchema.Torso.DSDBM_ALPHA_LABELSRow' already defines a member called '.ctor' with the same parameter types"
		/// </summary>
		public DSDBM_ALPHA_LABELSRow()
		{
		}
	}
}
