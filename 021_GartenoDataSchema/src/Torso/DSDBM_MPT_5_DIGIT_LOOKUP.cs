/*
 * Declares the schema for table 128 in two parts. The DSDBM_MPT_5_DIGIT_LOOKUP item binds nine
 * named IdbField handles once, in its constructor. DSDBM_MPT_5_DIGIT_LOOKUPRow exposes one typed
 * property per handle. Each property passes the row's RecordNumber to the matching parent field,
 * so every get reads the stored record and every set writes it, and the row keeps no copy. Six
 * columns surface as int, two as enums and one as a string.
 */
using Types;

namespace Garteno.DataSchema.Torso
{
	public class DSDBM_MPT_5_DIGIT_LOOKUP : DataSchemaItem<DSDBM_MPT_5_DIGIT_LOOKUPRow>
	{
		#region Class member data

		/// <summary>
		/// The handles are readonly, so the constructor is the only place they can be assigned, and
		/// every row accessor below dereferences one of them on each call.
		/// </summary>
		public readonly IdbField DSDBM_MPT_5_DIGIT_LOOKUP_PREFIX;
		public readonly IdbField DSDBM_MPT_5_DIGIT_LOOKUP_FLEET;
		public readonly IdbField DSDBM_MPT_5_DIGIT_LOOKUP_FLEET_TYPE;
		public readonly IdbField DSDBM_MPT_5_DIGIT_LOOKUP_HIGHEST_NUMBER;
		public readonly IdbField DSDBM_MPT_5_DIGIT_LOOKUP_NUMBER_DIGITS;
		public readonly IdbField DSDBM_MPT_5_DIGIT_LOOKUP_NETWORK_ID;
		public readonly IdbField DSDBM_MPT_5_DIGIT_LOOKUP_ACCESS_STRING;
		public readonly IdbField DSDBM_MPT_5_DIGIT_LOOKUP_PREFIX_UI;
		public readonly IdbField DSDBM_MPT_5D_HIGH_NUM_UI;

		#endregion

		#region Constructors

		/// <summary>
		/// Each handle is looked up by a string that matches its member name; the string, not the
		/// member name, selects the column, so renaming one without the other changes what is
		/// bound.
		/// </summary>
		public DSDBM_MPT_5_DIGIT_LOOKUP( IdbPartition partition )
			: base( 128, partition ) // table number
		{
			DSDBM_MPT_5_DIGIT_LOOKUP_PREFIX = GetField( "DSDBM_MPT_5_DIGIT_LOOKUP_PREFIX" );
			DSDBM_MPT_5_DIGIT_LOOKUP_FLEET = GetField( "DSDBM_MPT_5_DIGIT_LOOKUP_FLEET" );
			DSDBM_MPT_5_DIGIT_LOOKUP_FLEET_TYPE = GetField( "DSDBM_MPT_5_DIGIT_LOOKUP_FLEET_TYPE" );
			DSDBM_MPT_5_DIGIT_LOOKUP_HIGHEST_NUMBER = GetField( "DSDBM_MPT_5_DIGIT_LOOKUP_HIGHEST_NUMBER" );
			DSDBM_MPT_5_DIGIT_LOOKUP_NUMBER_DIGITS = GetField( "DSDBM_MPT_5_DIGIT_LOOKUP_NUMBER_DIGITS" );
			DSDBM_MPT_5_DIGIT_LOOKUP_NETWORK_ID = GetField( "DSDBM_MPT_5_DIGIT_LOOKUP_NETWORK_ID" );
			DSDBM_MPT_5_DIGIT_LOOKUP_ACCESS_STRING = GetField( "DSDBM_MPT_5_DIGIT_LOOKUP_ACCESS_STRING" );
			DSDBM_MPT_5_DIGIT_LOOKUP_PREFIX_UI = GetField( "DSDBM_MPT_5_DIGIT_LOOKUP_PREFIX_UI" );
			DSDBM_MPT_5D_HIGH_NUM_UI = GetField( "DSDBM_MPT_5D_HIGH_NUM_UI" );
		}

		#endregion
	}

	/// <summary>
	/// Each property is a pass-through: Parent supplies the field and RecordNumber the record.
	/// Nothing is cached in this class, so a value read earlier can differ from storage after a
	/// later write to the same record.
	/// </summary>
	public class DSDBM_MPT_5_DIGIT_LOOKUPRow : Row<DSDBM_MPT_5_DIGIT_LOOKUP>
	{
		public int DSDBM_MPT_5_DIGIT_LOOKUP_PREFIX
		{
			get { return Parent.DSDBM_MPT_5_DIGIT_LOOKUP_PREFIX.get_ValueLongUnsafe( RecordNumber ); }
			set { Parent.DSDBM_MPT_5_DIGIT_LOOKUP_PREFIX.set_ValueLongUnsafe( RecordNumber, value ); }
		}
		public int DSDBM_MPT_5_DIGIT_LOOKUP_FLEET
		{
			get { return Parent.DSDBM_MPT_5_DIGIT_LOOKUP_FLEET.get_ValueLongUnsafe( RecordNumber ); }
			set { Parent.DSDBM_MPT_5_DIGIT_LOOKUP_FLEET.set_ValueLongUnsafe( RecordNumber, value ); }
		}
		/// <summary>
		/// The stored integer is cast to dsdbm_fleetType_t without a range check, so a number
		/// outside the enum's members comes back as an unnamed enum value rather than failing. The
		/// setter stores (int)value, so renumbering the enum would change the meaning of existing
		/// records.
		/// </summary>
		public dsdbm_fleetType_t DSDBM_MPT_5_DIGIT_LOOKUP_FLEET_TYPE
		{
			get { return (dsdbm_fleetType_t)Parent.DSDBM_MPT_5_DIGIT_LOOKUP_FLEET_TYPE.get_ValueLongUnsafe( RecordNumber ); }
			set { Parent.DSDBM_MPT_5_DIGIT_LOOKUP_FLEET_TYPE.set_ValueLongUnsafe( RecordNumber, (int)value ); }
		}
		public int DSDBM_MPT_5_DIGIT_LOOKUP_HIGHEST_NUMBER
		{
			get { return Parent.DSDBM_MPT_5_DIGIT_LOOKUP_HIGHEST_NUMBER.get_ValueLongUnsafe( RecordNumber ); }
			set { Parent.DSDBM_MPT_5_DIGIT_LOOKUP_HIGHEST_NUMBER.set_ValueLongUnsafe( RecordNumber, value ); }
		}
		/// <summary>
		/// Same unchecked cast as the fleet type; a stored value with no matching
		/// dsdbm_fleetNumberDigits_t member is returned as is.
		/// </summary>
		public dsdbm_fleetNumberDigits_t DSDBM_MPT_5_DIGIT_LOOKUP_NUMBER_DIGITS
		{
			get { return (dsdbm_fleetNumberDigits_t)Parent.DSDBM_MPT_5_DIGIT_LOOKUP_NUMBER_DIGITS.get_ValueLongUnsafe( RecordNumber ); }
			set { Parent.DSDBM_MPT_5_DIGIT_LOOKUP_NUMBER_DIGITS.set_ValueLongUnsafe( RecordNumber, (int)value ); }
		}
		public int DSDBM_MPT_5_DIGIT_LOOKUP_NETWORK_ID
		{
			get { return Parent.DSDBM_MPT_5_DIGIT_LOOKUP_NETWORK_ID.get_ValueLongUnsafe( RecordNumber ); }
			set { Parent.DSDBM_MPT_5_DIGIT_LOOKUP_NETWORK_ID.set_ValueLongUnsafe( RecordNumber, value ); }
		}
		public string DSDBM_MPT_5_DIGIT_LOOKUP_ACCESS_STRING
		{
			get { return Parent.DSDBM_MPT_5_DIGIT_LOOKUP_ACCESS_STRING.get_ValueStringUnsafe( RecordNumber ); }
			set { Parent.DSDBM_MPT_5_DIGIT_LOOKUP_ACCESS_STRING.set_ValueStringUnsafe( RecordNumber, value ); }
		}
		/// <summary>
		/// PREFIX_UI and HIGH_NUM_UI are separate columns from PREFIX and HIGHEST_NUMBER; setting
		/// one of these pairs here leaves the other untouched.
		/// </summary>
		public int DSDBM_MPT_5_DIGIT_LOOKUP_PREFIX_UI
		{
			get { return Parent.DSDBM_MPT_5_DIGIT_LOOKUP_PREFIX_UI.get_ValueLongUnsafe( RecordNumber ); }
			set { Parent.DSDBM_MPT_5_DIGIT_LOOKUP_PREFIX_UI.set_ValueLongUnsafe( RecordNumber, value ); }
		}
		public int DSDBM_MPT_5D_HIGH_NUM_UI
		{
			get { return Parent.DSDBM_MPT_5D_HIGH_NUM_UI.get_ValueLongUnsafe( RecordNumber ); }
			set { Parent.DSDBM_MPT_5D_HIGH_NUM_UI.set_ValueLongUnsafe( RecordNumber, value ); }
		}
	}
}
