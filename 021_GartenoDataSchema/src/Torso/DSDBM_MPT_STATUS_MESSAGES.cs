/*
 * Declares the schema for table 126 in the same two-part shape. DSDBM_MPT_STATUS_MESSAGES binds
 * five IdbField handles by name once, and DSDBM_MPT_STATUS_MESSAGESRow exposes them as four int
 * properties and one string property. Each property forwards to the parent field at RecordNumber,
 * with nothing cached.
 */
using Types;

namespace Garteno.DataSchema.Torso
{
	public class DSDBM_MPT_STATUS_MESSAGES : DataSchemaItem<DSDBM_MPT_STATUS_MESSAGESRow>
	{
		#region Class member data

		public readonly IdbField DSDBM_MPT_STATUS_VALUE;
		public readonly IdbField DSDBM_MPT_STATUS_CALL_LABEL_REF;
		public readonly IdbField DSDBM_MPT_STATUS_MSGS_NETWORK_ID;
		public readonly IdbField DSDBM_MPT_STATUS_IDTRACKER;
		public readonly IdbField DSDBM_MPT_STATUS_MSG;

		#endregion

		#region Constructors

		/// <summary>
		/// Binding happens only here because the handles are readonly. A lookup string that drifts
		/// from the column name leaves the matching row property reading whatever GetField returns
		/// for that string.
		/// </summary>
		public DSDBM_MPT_STATUS_MESSAGES( IdbPartition partition )
			: base( 126, partition ) // table number
		{
			DSDBM_MPT_STATUS_VALUE = GetField( "DSDBM_MPT_STATUS_VALUE" );
			DSDBM_MPT_STATUS_CALL_LABEL_REF = GetField( "DSDBM_MPT_STATUS_CALL_LABEL_REF" );
			DSDBM_MPT_STATUS_MSGS_NETWORK_ID = GetField( "DSDBM_MPT_STATUS_MSGS_NETWORK_ID" );
			DSDBM_MPT_STATUS_IDTRACKER = GetField( "DSDBM_MPT_STATUS_IDTRACKER" );
			DSDBM_MPT_STATUS_MSG = GetField( "DSDBM_MPT_STATUS_MSG" );
		}

		#endregion
	}

	public class DSDBM_MPT_STATUS_MESSAGESRow : Row<DSDBM_MPT_STATUS_MESSAGES>
	{
		public int DSDBM_MPT_STATUS_VALUE
		{
			get { return Parent.DSDBM_MPT_STATUS_VALUE.get_ValueLongUnsafe( RecordNumber ); }
			set { Parent.DSDBM_MPT_STATUS_VALUE.set_ValueLongUnsafe( RecordNumber, value ); }
		}

		/// <summary>
		/// The label reference and DSDBM_MPT_STATUS_MSG are separate columns; writing one leaves
		/// the other unchanged.
		/// </summary>
		public int DSDBM_MPT_STATUS_CALL_LABEL_REF
		{
			get { return Parent.DSDBM_MPT_STATUS_CALL_LABEL_REF.get_ValueLongUnsafe( RecordNumber ); }
			set { Parent.DSDBM_MPT_STATUS_CALL_LABEL_REF.set_ValueLongUnsafe( RecordNumber, value ); }
		}

		/// <summary>
		/// Nothing in this class requires DSDBM_MPT_STATUS_VALUE to be unique per network id;
		/// records are addressed only by RecordNumber.
		/// </summary>
		public int DSDBM_MPT_STATUS_MSGS_NETWORK_ID
		{
			get { return Parent.DSDBM_MPT_STATUS_MSGS_NETWORK_ID.get_ValueLongUnsafe( RecordNumber ); }
			set { Parent.DSDBM_MPT_STATUS_MSGS_NETWORK_ID.set_ValueLongUnsafe( RecordNumber, value ); }
		}

		public int DSDBM_MPT_STATUS_IDTRACKER
		{
			get { return Parent.DSDBM_MPT_STATUS_IDTRACKER.get_ValueLongUnsafe( RecordNumber ); }
			set { Parent.DSDBM_MPT_STATUS_IDTRACKER.set_ValueLongUnsafe( RecordNumber, value ); }
		}

		/// <summary>
		/// The message text is passed to the field as given; this class applies no length or null
		/// check.
		/// </summary>
		public string DSDBM_MPT_STATUS_MSG
		{
			get { return Parent.DSDBM_MPT_STATUS_MSG.get_ValueStringUnsafe( RecordNumber ); }
			set { Parent.DSDBM_MPT_STATUS_MSG.set_ValueStringUnsafe( RecordNumber, value ); }
		}
	}
}
