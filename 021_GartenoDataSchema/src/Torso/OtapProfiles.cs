/*
 * Describes a schema item of seventeen named fields and a row type with one typed property per
 * field. DSDBM_OTAP_PROFILES passes 246 and the partition to DataSchemaItem and binds every field
 * by its exact name through GetField. DSDBM_OTAP_PROFILESRow then reads and writes its record
 * through Parent's handles and its RecordNumber. Integers use the Long accessors, the name uses
 * the String accessors, and two address fields use the NumList accessors with ComVectorLib1.VLong
 * values.
 */
using Types;

namespace Garteno.DataSchema.Torso
{
	public class DSDBM_OTAP_PROFILES : DataSchemaItem<DSDBM_OTAP_PROFILESRow>
	{
		public readonly IdbField DSDBM_TRU_PROFILE_ID;
		public readonly IdbField DSDBM_TRU_PROFILE_NAME;
		public readonly IdbField DSDBM_TRU_SERVER_IP_ADDRESS;
		public readonly IdbField DSDBM_TRU_SERVER_PORT;
		public readonly IdbField DSDBM_TRU_SERVER_MULTICAST_IP_ADDRESS;
		public readonly IdbField DSDBM_TRU_SERVER_MULTICAST_PORT;
		public readonly IdbField DSDBM_TRU_PUTFILE_REPEAT_INTERVAL;
		public readonly IdbField DSDBM_TRU_UPLINK_USAGE;
		public readonly IdbField DSDBM_TRU_TRANSFER_TIMEOUT;
		public readonly IdbField DSDBM_VIRTUAL_TRU_SERVER_IP_ADDRESS_NUM1;
		public readonly IdbField DSDBM_VIRTUAL_TRU_SERVER_IP_ADDRESS_NUM2;
		public readonly IdbField DSDBM_VIRTUAL_TRU_SERVER_IP_ADDRESS_NUM3;
		public readonly IdbField DSDBM_VIRTUAL_TRU_SERVER_IP_ADDRESS_NUM4;
		public readonly IdbField DSDBM_VIRTUAL_TRU_SERVER_MULTICAST_IP_ADDRESS_NUM1;
		public readonly IdbField DSDBM_VIRTUAL_TRU_SERVER_MULTICAST_IP_ADDRESS_NUM2;
		public readonly IdbField DSDBM_VIRTUAL_TRU_SERVER_MULTICAST_IP_ADDRESS_NUM3;
		public readonly IdbField DSDBM_VIRTUAL_TRU_SERVER_MULTICAST_IP_ADDRESS_NUM4;

		public DSDBM_OTAP_PROFILES ( IdbPartition partition ) : base ( 246, partition )
		{
			// Lookup strings must match the stored field names exactly. Each member name repeats
			// its string, but only the string decides which field is bound.
			DSDBM_TRU_PROFILE_ID = GetField ( "DSDBM_TRU_PROFILE_ID" );
			DSDBM_TRU_PROFILE_NAME = GetField ( "DSDBM_TRU_PROFILE_NAME" );
			DSDBM_TRU_SERVER_IP_ADDRESS = GetField ( "DSDBM_TRU_SERVER_IP_ADDRESS" );
			DSDBM_TRU_SERVER_PORT = GetField ( "DSDBM_TRU_SERVER_PORT" );
			DSDBM_TRU_SERVER_MULTICAST_IP_ADDRESS = GetField ( "DSDBM_TRU_SERVER_MULTICAST_IP_ADDRESS" );
			DSDBM_TRU_SERVER_MULTICAST_PORT = GetField ( "DSDBM_TRU_SERVER_MULTICAST_PORT" );
			DSDBM_TRU_PUTFILE_REPEAT_INTERVAL = GetField ( "DSDBM_TRU_PUTFILE_REPEAT_INTERVAL" );
			DSDBM_TRU_UPLINK_USAGE = GetField ( "DSDBM_TRU_UPLINK_USAGE" );
			DSDBM_TRU_TRANSFER_TIMEOUT = GetField ( "DSDBM_TRU_TRANSFER_TIMEOUT" );
			// The four NUM fields are bound as separate integer fields, independent of the
			// list-valued DSDBM_TRU_SERVER_IP_ADDRESS handle above.
			DSDBM_VIRTUAL_TRU_SERVER_IP_ADDRESS_NUM1 = GetField ( "DSDBM_VIRTUAL_TRU_SERVER_IP_ADDRESS_NUM1" );
			DSDBM_VIRTUAL_TRU_SERVER_IP_ADDRESS_NUM2 = GetField ( "DSDBM_VIRTUAL_TRU_SERVER_IP_ADDRESS_NUM2" );
			DSDBM_VIRTUAL_TRU_SERVER_IP_ADDRESS_NUM3 = GetField ( "DSDBM_VIRTUAL_TRU_SERVER_IP_ADDRESS_NUM3" );
			DSDBM_VIRTUAL_TRU_SERVER_IP_ADDRESS_NUM4 = GetField ( "DSDBM_VIRTUAL_TRU_SERVER_IP_ADDRESS_NUM4" );
			DSDBM_VIRTUAL_TRU_SERVER_MULTICAST_IP_ADDRESS_NUM1 = GetField ( "DSDBM_VIRTUAL_TRU_SERVER_MULTICAST_IP_ADDRESS_NUM1" );
			DSDBM_VIRTUAL_TRU_SERVER_MULTICAST_IP_ADDRESS_NUM2 = GetField ( "DSDBM_VIRTUAL_TRU_SERVER_MULTICAST_IP_ADDRESS_NUM2" );
			DSDBM_VIRTUAL_TRU_SERVER_MULTICAST_IP_ADDRESS_NUM3 = GetField ( "DSDBM_VIRTUAL_TRU_SERVER_MULTICAST_IP_ADDRESS_NUM3" );
			DSDBM_VIRTUAL_TRU_SERVER_MULTICAST_IP_ADDRESS_NUM4 = GetField ( "DSDBM_VIRTUAL_TRU_SERVER_MULTICAST_IP_ADDRESS_NUM4" );
		}
	}

	/// <summary>
	/// Holds no field values itself: every property forwards to the parent item's handle with
	/// RecordNumber on each get and set, and nothing is cached in these properties.
	/// </summary>
	public class DSDBM_OTAP_PROFILESRow : Row<DSDBM_OTAP_PROFILES>
	{
		public System.Int32 DSDBM_TRU_PROFILE_ID
		{
			get
			{
				// Int32 properties use the Long accessor with no conversion, so the value passes
				// through unchanged in both directions.
				return Parent.DSDBM_TRU_PROFILE_ID.get_ValueLongUnsafe ( RecordNumber );
			}
			set
			{
				Parent.DSDBM_TRU_PROFILE_ID.set_ValueLongUnsafe ( RecordNumber, value );
			}
		}
		public System.String DSDBM_TRU_PROFILE_NAME
		{
			get
			{
				// The profile name alone uses the String accessor pair. The value is passed
				// through as given, with no trimming or length check in this property.
				return Parent.DSDBM_TRU_PROFILE_NAME.get_ValueStringUnsafe ( RecordNumber );
			}
			set
			{
				Parent.DSDBM_TRU_PROFILE_NAME.set_ValueStringUnsafe ( RecordNumber, value );
			}
		}
		public global::ComVectorLib1.VLong DSDBM_TRU_SERVER_IP_ADDRESS
		{
			get
			{
				// Returns the VLong that the NumList accessor gives for this record, with no
				// conversion. This property checks neither the list's length nor its element
				// values.
				return Parent.DSDBM_TRU_SERVER_IP_ADDRESS.get_ValueNumListUnsafe ( RecordNumber );
			}
			set
			{
				// Passes the supplied VLong to set_ValueNumListUnsafe as is, and no element count
				// is enforced in this property.
				Parent.DSDBM_TRU_SERVER_IP_ADDRESS.set_ValueNumListUnsafe ( RecordNumber, value );
			}
		}
		public System.Int32 DSDBM_TRU_SERVER_PORT
		{
			get
			{
				// No range check is made here, so any Int32, including a negative one, is handed
				// to the stored field.
				return Parent.DSDBM_TRU_SERVER_PORT.get_ValueLongUnsafe ( RecordNumber );
			}
			set
			{
				Parent.DSDBM_TRU_SERVER_PORT.set_ValueLongUnsafe ( RecordNumber, value );
			}
		}
		public global::ComVectorLib1.VLong DSDBM_TRU_SERVER_MULTICAST_IP_ADDRESS
		{
			get
			{
				// Uses the same NumList pairing as DSDBM_TRU_SERVER_IP_ADDRESS. The two address
				// fields have separate handles and are read and written independently.
				return Parent.DSDBM_TRU_SERVER_MULTICAST_IP_ADDRESS.get_ValueNumListUnsafe ( RecordNumber );
			}
			set
			{
				Parent.DSDBM_TRU_SERVER_MULTICAST_IP_ADDRESS.set_ValueNumListUnsafe ( RecordNumber, value );
			}
		}
		public System.Int32 DSDBM_TRU_SERVER_MULTICAST_PORT
		{
			get
			{
				return Parent.DSDBM_TRU_SERVER_MULTICAST_PORT.get_ValueLongUnsafe ( RecordNumber );
			}
			set
			{
				Parent.DSDBM_TRU_SERVER_MULTICAST_PORT.set_ValueLongUnsafe ( RecordNumber, value );
			}
		}
		public System.Int32 DSDBM_TRU_PUTFILE_REPEAT_INTERVAL
		{
			get
			{
				// Like the other integer settings, this is stored and returned as a plain Int32,
				// and the property applies no unit conversion or bounds.
				return Parent.DSDBM_TRU_PUTFILE_REPEAT_INTERVAL.get_ValueLongUnsafe ( RecordNumber );
			}
			set
			{
				Parent.DSDBM_TRU_PUTFILE_REPEAT_INTERVAL.set_ValueLongUnsafe ( RecordNumber, value );
			}
		}
		public System.Int32 DSDBM_TRU_UPLINK_USAGE
		{
			get
			{
				return Parent.DSDBM_TRU_UPLINK_USAGE.get_ValueLongUnsafe ( RecordNumber );
			}
			set
			{
				Parent.DSDBM_TRU_UPLINK_USAGE.set_ValueLongUnsafe ( RecordNumber, value );
			}
		}
		public System.Int32 DSDBM_TRU_TRANSFER_TIMEOUT
		{
			get
			{
				return Parent.DSDBM_TRU_TRANSFER_TIMEOUT.get_ValueLongUnsafe ( RecordNumber );
			}
			set
			{
				Parent.DSDBM_TRU_TRANSFER_TIMEOUT.set_ValueLongUnsafe ( RecordNumber, value );
			}
		}
		public System.Int32 DSDBM_VIRTUAL_TRU_SERVER_IP_ADDRESS_NUM1
		{
			get
			{
				// NUM1 through NUM4 are four independent integer properties. Writing one does not
				// touch DSDBM_TRU_SERVER_IP_ADDRESS or the other three.
				return Parent.DSDBM_VIRTUAL_TRU_SERVER_IP_ADDRESS_NUM1.get_ValueLongUnsafe ( RecordNumber );
			}
			set
			{
				Parent.DSDBM_VIRTUAL_TRU_SERVER_IP_ADDRESS_NUM1.set_ValueLongUnsafe ( RecordNumber, value );
			}
		}
		public System.Int32 DSDBM_VIRTUAL_TRU_SERVER_IP_ADDRESS_NUM2
		{
			get
			{
				return Parent.DSDBM_VIRTUAL_TRU_SERVER_IP_ADDRESS_NUM2.get_ValueLongUnsafe ( RecordNumber );
			}
			set
			{
				Parent.DSDBM_VIRTUAL_TRU_SERVER_IP_ADDRESS_NUM2.set_ValueLongUnsafe ( RecordNumber, value );
			}
		}
		public System.Int32 DSDBM_VIRTUAL_TRU_SERVER_IP_ADDRESS_NUM3
		{
			get
			{
				return Parent.DSDBM_VIRTUAL_TRU_SERVER_IP_ADDRESS_NUM3.get_ValueLongUnsafe ( RecordNumber );
			}
			set
			{
				Parent.DSDBM_VIRTUAL_TRU_SERVER_IP_ADDRESS_NUM3.set_ValueLongUnsafe ( RecordNumber, value );
			}
		}
		public System.Int32 DSDBM_VIRTUAL_TRU_SERVER_IP_ADDRESS_NUM4
		{
			get
			{
				return Parent.DSDBM_VIRTUAL_TRU_SERVER_IP_ADDRESS_NUM4.get_ValueLongUnsafe ( RecordNumber );
			}
			set
			{
				Parent.DSDBM_VIRTUAL_TRU_SERVER_IP_ADDRESS_NUM4.set_ValueLongUnsafe ( RecordNumber, value );
			}
		}
		public System.Int32 DSDBM_VIRTUAL_TRU_SERVER_MULTICAST_IP_ADDRESS_NUM1
		{
			get
			{
				// The multicast NUM1 to NUM4 set mirrors the unicast set above and is likewise
				// unlinked from DSDBM_TRU_SERVER_MULTICAST_IP_ADDRESS.
				return Parent.DSDBM_VIRTUAL_TRU_SERVER_MULTICAST_IP_ADDRESS_NUM1.get_ValueLongUnsafe ( RecordNumber );
			}
			set
			{
				Parent.DSDBM_VIRTUAL_TRU_SERVER_MULTICAST_IP_ADDRESS_NUM1.set_ValueLongUnsafe ( RecordNumber, value );
			}
		}
		public System.Int32 DSDBM_VIRTUAL_TRU_SERVER_MULTICAST_IP_ADDRESS_NUM2
		{
			get
			{
				return Parent.DSDBM_VIRTUAL_TRU_SERVER_MULTICAST_IP_ADDRESS_NUM2.get_ValueLongUnsafe ( RecordNumber );
			}
			set
			{
				Parent.DSDBM_VIRTUAL_TRU_SERVER_MULTICAST_IP_ADDRESS_NUM2.set_ValueLongUnsafe ( RecordNumber, value );
			}
		}
		public System.Int32 DSDBM_VIRTUAL_TRU_SERVER_MULTICAST_IP_ADDRESS_NUM3
		{
			get
			{
				return Parent.DSDBM_VIRTUAL_TRU_SERVER_MULTICAST_IP_ADDRESS_NUM3.get_ValueLongUnsafe ( RecordNumber );
			}
			set
			{
				Parent.DSDBM_VIRTUAL_TRU_SERVER_MULTICAST_IP_ADDRESS_NUM3.set_ValueLongUnsafe ( RecordNumber, value );
			}
		}
		public System.Int32 DSDBM_VIRTUAL_TRU_SERVER_MULTICAST_IP_ADDRESS_NUM4
		{
			get
			{
				// This is the last of the multicast parts. As with every property in this row, the
				// value goes directly to the field handle without validation.
				return Parent.DSDBM_VIRTUAL_TRU_SERVER_MULTICAST_IP_ADDRESS_NUM4.get_ValueLongUnsafe ( RecordNumber );
			}
			set
			{
				Parent.DSDBM_VIRTUAL_TRU_SERVER_MULTICAST_IP_ADDRESS_NUM4.set_ValueLongUnsafe ( RecordNumber, value );
			}
		}
	}
}
