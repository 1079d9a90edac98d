using System;
using Garteno.DataSchema;
using Types;

namespace Garteno.DataSchema.Torso
{
	/// <summary>
	/// DataSchemaItem for the torso table DSDBM_GLOBAL_LIST_POINTERS, which has 1 fields:
	/// <para>DSDBM_GLOBAL_LIST_POINTER:int (-2147483648 to 2147483647)</para>
	/// </summary>
	public class DSDBM_GLOBAL_LIST_POINTERS : DataSchemaItem<DSDBM_GLOBAL_LIST_POINTERSRow>
	{
		/// <summary>IDBPartition.CreateField("DSDBM_GLOBAL_LIST_POINTER")</summary>
		public readonly IdbField DSDBM_GLOBAL_LIST_POINTER;
		/// <summary>Constructor.</summary>
		public DSDBM_GLOBAL_LIST_POINTERS(IdbPartition partition)
                	: base (79, partition)
		{
		   // This table has a single field, so each record holds one pointer, addressed by its
		   // record number.
		   DSDBM_GLOBAL_LIST_POINTER = GetField(""+preamble+"DSDBM_GLOBAL_LIST_POINTER"+postamble);
		}
	}

	/// <summary>
	/// A handle on a record with 1 fields.
	/// <seealso cref="DSDBM_GLOBAL_LIST_POINTERS"/>
	/// <para>"DSDBM_GLOBAL_LIST_POINTER" : int (-2147483648 to 2147483647)</para>
	/// </summary>
	public class DSDBM_GLOBAL_LIST_POINTERSRow : Row<DSDBM_GLOBAL_LIST_POINTERS>
	{
		/// <summary>Ensure unsafe access is set. Type: int (-2147483648 to 2147483647)</summary>
		public int DSDBM_GLOBAL_LIST_POINTER
		{
			// The pointer is returned and stored unchanged, with no check against the size of any
			// list.
			get { return Parent.DSDBM_GLOBAL_LIST_POINTER.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_GLOBAL_LIST_POINTER.set_ValueLongUnsafe(RecordNumber, value); }
		}
		
		
		/// <summary>
		/// Completely useless constructor to avoid: "Type 'Garteno.DataSchema.Torso.DSDBM_GLOBAL_LIST_POINTERSRow' already defines a member called '.ctor' with the same parameter types"
		/// </summary>
		public DSDBM_GLOBAL_LIST_POINTERSRow()
		{
		}
	}
}
