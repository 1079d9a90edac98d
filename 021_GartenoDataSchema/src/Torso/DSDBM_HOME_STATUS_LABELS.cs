using System;
using Garteno.DataSchema;
using Types;

namespace Garteno.DataSchema.Torso
{
	/// <summary>
	/// DataSchemaItem for the torso table DSDBM_HOME_STATUS_LABELS, which has 3 fields:
	/// <para>DSDBM_HOME_STATUS_LABELS_VALUE:int (-2147483648 to 2147483647)</para>
	/// <para>DSDBM_HOME_STATUS_LABELS_ALPHA_REF:int (-2147483648 to 2147483647)</para>
	/// <para>DSDBM_HOME_STATUS_LABELS_LABEL:string</para>
	/// </summary>
	public class DSDBM_HOME_STATUS_LABELS : DataSchemaItem<DSDBM_HOME_STATUS_LABELSRow>
	{
		/// <summary>IDBPartition.CreateField("DSDBM_HOME_STATUS_LABELS_VALUE")</summary>
		public readonly IdbField DSDBM_HOME_STATUS_LABELS_VALUE;
		/// <summary>IDBPartition.CreateField("DSDBM_HOME_STATUS_LABELS_ALPHA_REF")</summary>
		public readonly IdbField DSDBM_HOME_STATUS_LABELS_ALPHA_REF;
		/// <summary>IDBPartition.CreateField("DSDBM_HOME_STATUS_LABELS_LABEL")</summary>
		public readonly IdbField DSDBM_HOME_STATUS_LABELS_LABEL;
		/// <summary>Constructor.</summary>
		public DSDBM_HOME_STATUS_LABELS(IdbPartition partition)
                	: base (77, partition)
		{
		   // VALUE, ALPHA_REF and LABEL are written independently, so a row can carry an alpha
		   // reference and a label string that disagree.
		   DSDBM_HOME_STATUS_LABELS_VALUE = GetField(""+preamble+"DSDBM_HOME_STATUS_LABELS_VALUE"+postamble);
		   // ALPHA_REF is a plain integer that this code never checks against the alpha label
		   // table.
		   DSDBM_HOME_STATUS_LABELS_ALPHA_REF = GetField(""+preamble+"DSDBM_HOME_STATUS_LABELS_ALPHA_REF"+postamble);
		   DSDBM_HOME_STATUS_LABELS_LABEL = GetField(""+preamble+"DSDBM_HOME_STATUS_LABELS_LABEL"+postamble);
		}
	}

	/// <summary>
	/// A handle on a record with 3 fields.
	/// <seealso cref="DSDBM_HOME_STATUS_LABELS"/>
	/// <para>"DSDBM_HOME_STATUS_LABELS_VALUE" : int (-2147483648 to 2147483647)</para>
	/// <para>"DSDBM_HOME_STATUS_LABELS_ALPHA_REF" : int (-2147483648 to 2147483647)</para>
	/// <para>"DSDBM_HOME_STATUS_LABELS_LABEL" : string</para>
	/// </summary>
	public class DSDBM_HOME_STATUS_LABELSRow : Row<DSDBM_HOME_STATUS_LABELS>
	{
		/// <summary>Ensure unsafe access is set. Type: int (-2147483648 to 2147483647)</summary>
		public int DSDBM_HOME_STATUS_LABELS_VALUE
		{
			// The value is returned as stored, with no range applied.
			get { return Parent.DSDBM_HOME_STATUS_LABELS_VALUE.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_HOME_STATUS_LABELS_VALUE.set_ValueLongUnsafe(RecordNumber, value); }
		}
		
		/// <summary>Ensure unsafe access is set. Type: int (-2147483648 to 2147483647)</summary>
		public int DSDBM_HOME_STATUS_LABELS_ALPHA_REF
		{
			get { return Parent.DSDBM_HOME_STATUS_LABELS_ALPHA_REF.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_HOME_STATUS_LABELS_ALPHA_REF.set_ValueLongUnsafe(RecordNumber, value); }
		}
		
		/// <summary>Ensure unsafe access is set. Type: string</summary>
		public string DSDBM_HOME_STATUS_LABELS_LABEL
		{
			// The label is kept separately from ALPHA_REF and is not derived from it.
			get { return Parent.DSDBM_HOME_STATUS_LABELS_LABEL.get_ValueStringUnsafe(RecordNumber); }
			set { Parent.DSDBM_HOME_STATUS_LABELS_LABEL.set_ValueStringUnsafe(RecordNumber, value); }
		}
		
		
		/// <summary>
		/// Completely useless constructor to avoid: "Type 'Garteno.DataSchema.Torso.DSDBM_HOME_STATUS_LABELSRow' already defines a member called '.ctor' with the same parameter types"
		/// </summary>
		public DSDBM_HOME_STATUS_LABELSRow()
		{
		}
	}
}
