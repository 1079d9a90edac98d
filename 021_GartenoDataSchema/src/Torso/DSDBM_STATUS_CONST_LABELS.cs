using System;
using Garteno.DataSchema;
using Types;

namespace Garteno.DataSchema.Torso
{
	/// <summary>
	/// DataSchemaItem for the torso table DSDBM_STATUS_CONST_LABELS, which has 1 fields:
	/// <para>DSDBM_STATUS_CONST_LABELS_ALPHA_REF:int (-2147483648 to 2147483647)</para>
	/// </summary>
	public class DSDBM_STATUS_CONST_LABELS : DataSchemaItem<DSDBM_STATUS_CONST_LABELSRow>
	{
		/// <summary>IDBPartition.CreateField("DSDBM_STATUS_CONST_LABELS_ALPHA_REF")</summary>
		public readonly IdbField DSDBM_STATUS_CONST_LABELS_ALPHA_REF;
		/// <summary>Constructor.</summary>
		public DSDBM_STATUS_CONST_LABELS(IdbPartition partition)
                	: base (78, partition)
		{
		   // This table has a single field, so each record holds only one alpha reference,
		   // addressed by its record number.
		   DSDBM_STATUS_CONST_LABELS_ALPHA_REF = GetField(""+preamble+"DSDBM_STATUS_CONST_LABELS_ALPHA_REF"+postamble);
		}
	}

	/// <summary>
	/// A handle on a record with 1 fields.
	/// <seealso cref="DSDBM_STATUS_CONST_LABELS"/>
	/// <para>"DSDBM_STATUS_CONST_LABELS_ALPHA_REF" : int (-2147483648 to 2147483647)</para>
	/// </summary>
	public class DSDBM_STATUS_CONST_LABELSRow : Row<DSDBM_STATUS_CONST_LABELS>
	{
		/// <summary>Ensure unsafe access is set. Type: int (-2147483648 to 2147483647)</summary>
		public int DSDBM_STATUS_CONST_LABELS_ALPHA_REF
		{
			// The reference is returned as stored; nothing here checks that it points to an
			// existing alpha label record.
			get { return Parent.DSDBM_STATUS_CONST_LABELS_ALPHA_REF.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_STATUS_CONST_LABELS_ALPHA_REF.set_ValueLongUnsafe(RecordNumber, value); }
		}
		
		
		/// <summary>
		/// Completely useless constructor to avoid: "Type 'Garteno.DataSchema.Torso.DSDBM_STATUS_CONST_LABELSRow' already defines a member called '.ctor' with the same parameter types"
		/// </summary>
		public DSDBM_STATUS_CONST_LABELSRow()
		{
		}
	}
}
