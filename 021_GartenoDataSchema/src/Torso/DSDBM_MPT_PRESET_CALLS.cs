/*
 * Declares the schema for table 127. The DSDBM_MPT_PRESET_CALLS item binds five named IdbField
 * handles in its constructor, and DSDBM_MPT_PRESET_CALLSRow turns each into a typed property that
 * reads or writes the parent field at the row's RecordNumber. Three columns are integers and two
 * are strings, and the row stores no values itself.
 */
using Types;

namespace Garteno.DataSchema.Torso
{
	public class DSDBM_MPT_PRESET_CALLS : DataSchemaItem<DSDBM_MPT_PRESET_CALLSRow>
	{
		#region Class member data

		public readonly IdbField DSDBM_MPT_PRESET_CALL_ID;
		public readonly IdbField DSDBM_MPT_PRESET_CALL_STRING;
		public readonly IdbField DSDBM_MPT_PRESET_CALL_LABEL_REF;
		public readonly IdbField DSDBM_MPT_PRESET_CALL_NETWORK_ID;
		public readonly IdbField DSDBM_MPT_PRESET_CALL_LABEL;

		#endregion

		#region Constructors

		/// <summary>
		/// The readonly handles can only be bound here. Each lookup string must match its column
		/// name exactly, because the string, not the member name, selects the column.
		/// </summary>
		public DSDBM_MPT_PRESET_CALLS( IdbPartition partition )
			: base( 127, partition ) // table number
		{
			DSDBM_MPT_PRESET_CALL_ID = GetField( "DSDBM_MPT_PRESET_CALL_ID" );
			DSDBM_MPT_PRESET_CALL_STRING = GetField( "DSDBM_MPT_PRESET_CALL_STRING" );
			DSDBM_MPT_PRESET_CALL_LABEL_REF = GetField( "DSDBM_MPT_PRESET_CALL_LABEL_REF" );
			DSDBM_MPT_PRESET_CALL_NETWORK_ID = GetField( "DSDBM_MPT_PRESET_CALL_NETWORK_ID" );
			DSDBM_MPT_PRESET_CALL_LABEL = GetField( "DSDBM_MPT_PRESET_CALL_LABEL" );
		}

		#endregion
	}

	public class DSDBM_MPT_PRESET_CALLSRow : Row<DSDBM_MPT_PRESET_CALLS>
	{
		public int DSDBM_MPT_PRESET_CALL_ID
		{
			get { return Parent.DSDBM_MPT_PRESET_CALL_ID.get_ValueLongUnsafe( RecordNumber ); }
			set { Parent.DSDBM_MPT_PRESET_CALL_ID.set_ValueLongUnsafe( RecordNumber, value ); }
		}

		public string DSDBM_MPT_PRESET_CALL_STRING
		{
			get { return Parent.DSDBM_MPT_PRESET_CALL_STRING.get_ValueStringUnsafe( RecordNumber ); }
			set { Parent.DSDBM_MPT_PRESET_CALL_STRING.set_ValueStringUnsafe( RecordNumber, value ); }
		}

		/// <summary>
		/// LABEL_REF and DSDBM_MPT_PRESET_CALL_LABEL are independent columns; setting the reference
		/// does not update the label text, and setting the text does not change the reference.
		/// </summary>
		public int DSDBM_MPT_PRESET_CALL_LABEL_REF
		{
			get { return Parent.DSDBM_MPT_PRESET_CALL_LABEL_REF.get_ValueLongUnsafe( RecordNumber ); }
			set { Parent.DSDBM_MPT_PRESET_CALL_LABEL_REF.set_ValueLongUnsafe( RecordNumber, value ); }
		}

		public int DSDBM_MPT_PRESET_CALL_NETWORK_ID
		{
			get { return Parent.DSDBM_MPT_PRESET_CALL_NETWORK_ID.get_ValueLongUnsafe( RecordNumber ); }
			set { Parent.DSDBM_MPT_PRESET_CALL_NETWORK_ID.set_ValueLongUnsafe( RecordNumber, value ); }
		}

		public string DSDBM_MPT_PRESET_CALL_LABEL
		{
			get { return Parent.DSDBM_MPT_PRESET_CALL_LABEL.get_ValueStringUnsafe( RecordNumber ); }
			set { Parent.DSDBM_MPT_PRESET_CALL_LABEL.set_ValueStringUnsafe( RecordNumber, value ); }
		}
	}
}
