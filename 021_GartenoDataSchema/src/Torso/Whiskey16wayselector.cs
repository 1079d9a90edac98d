/*
 * Binds nine named fields of one schema item, built with 218 and a partition, and gives each
 * record a typed row view. DSDBM_16_WAY_SELECTOR looks every field up once by exact name, and
 * DSDBM_16_WAY_SELECTORRow reads and writes the record at RecordNumber through those handles on
 * each access. Seven properties use the Long accessors, one of them cast to
 * iohp_portableSelectorSettings_t, and two use the String accessors.
 */
using XpaCore;
using Types;

namespace Garteno.DataSchema.Torso
{
	public class DSDBM_16_WAY_SELECTOR : DataSchemaItem<DSDBM_16_WAY_SELECTORRow>
	{
		public readonly IdbField DSDBM_16_WAY_RECORD_TYPE;
		public readonly IdbField DSDBM_16_WAY_POSITION;
		public readonly IdbField DSDBM_16_WAY_POINTER_1;
		public readonly IdbField DSDBM_16_WAY_POINTER_2;
		public readonly IdbField DSDBM_16_WAY_CHANNEL_TYPE;
		public readonly IdbField DSDBM_MPT_DMR_16_WAY_NETWORK_ID;
		public readonly IdbField DSDBM_16_WAY_ZONE_ID;
		public readonly IdbField DSDBM_16_WAY_OPTION_TRUNKED;
		public readonly IdbField DSDBM_16_WAY_OPTION_FILTER_TRUNKED;

		public DSDBM_16_WAY_SELECTOR ( IdbPartition partition ) : base ( 218, partition )
		{
			// Each string must match a stored field name exactly. Only the string, not the member
			// name, decides the binding.
			DSDBM_16_WAY_RECORD_TYPE = GetField ( "DSDBM_16_WAY_RECORD_TYPE" );
			DSDBM_16_WAY_POSITION = GetField ( "DSDBM_16_WAY_POSITION" );
			DSDBM_16_WAY_POINTER_1 = GetField ( "DSDBM_16_WAY_POINTER_1" );
			DSDBM_16_WAY_POINTER_2 = GetField ( "DSDBM_16_WAY_POINTER_2" );
			DSDBM_16_WAY_CHANNEL_TYPE = GetField ( "DSDBM_16_WAY_CHANNEL_TYPE" );
			DSDBM_MPT_DMR_16_WAY_NETWORK_ID = GetField ( "DSDBM_MPT_DMR_16_WAY_NETWORK_ID" );
			DSDBM_16_WAY_ZONE_ID = GetField ( "DSDBM_16_WAY_ZONE_ID" );
			DSDBM_16_WAY_OPTION_TRUNKED = GetField ( "DSDBM_16_WAY_OPTION_TRUNKED" );
			DSDBM_16_WAY_OPTION_FILTER_TRUNKED = GetField ( "DSDBM_16_WAY_OPTION_FILTER_TRUNKED" );
		}
	}

	public class DSDBM_16_WAY_SELECTORRow : Row<DSDBM_16_WAY_SELECTOR>
	{
		public iohp_portableSelectorSettings_t DSDBM_16_WAY_RECORD_TYPE
		{
			get
			{
				// The stored Int32 is cast to iohp_portableSelectorSettings_t unchecked, so an
				// integer with no named member still comes back as that enum type.
				return ( iohp_portableSelectorSettings_t )Parent.DSDBM_16_WAY_RECORD_TYPE.get_ValueLongUnsafe ( RecordNumber );
			}
			set
			{
				Parent.DSDBM_16_WAY_RECORD_TYPE.set_ValueLongUnsafe ( RecordNumber, ( System.Int32 )value );
			}
		}
		public System.Int32 DSDBM_16_WAY_POSITION
		{
			get
			{
				return Parent.DSDBM_16_WAY_POSITION.get_ValueLongUnsafe ( RecordNumber );
			}
			set
			{
				Parent.DSDBM_16_WAY_POSITION.set_ValueLongUnsafe ( RecordNumber, value );
			}
		}
		public System.Int32 DSDBM_16_WAY_POINTER_1
		{
			get
			{
				// POINTER_1 and POINTER_2 are plain integers here. Nothing in this row resolves
				// them to other records or checks that they refer to anything.
				return Parent.DSDBM_16_WAY_POINTER_1.get_ValueLongUnsafe ( RecordNumber );
			}
			set
			{
				Parent.DSDBM_16_WAY_POINTER_1.set_ValueLongUnsafe ( RecordNumber, value );
			}
		}
		public System.Int32 DSDBM_16_WAY_POINTER_2
		{
			get
			{
				return Parent.DSDBM_16_WAY_POINTER_2.get_ValueLongUnsafe ( RecordNumber );
			}
			set
			{
				Parent.DSDBM_16_WAY_POINTER_2.set_ValueLongUnsafe ( RecordNumber, value );
			}
		}
		public System.Int32 DSDBM_16_WAY_CHANNEL_TYPE
		{
			get
			{
				// Channel type is kept as a raw Int32 rather than an enum, unlike
				// DSDBM_16_WAY_RECORD_TYPE, so callers must interpret its values themselves.
				return Parent.DSDBM_16_WAY_CHANNEL_TYPE.get_ValueLongUnsafe ( RecordNumber );
			}
			set
			{
				Parent.DSDBM_16_WAY_CHANNEL_TYPE.set_ValueLongUnsafe ( RecordNumber, value );
			}
		}
		public System.Int32 DSDBM_MPT_DMR_16_WAY_NETWORK_ID
		{
			get
			{
				return Parent.DSDBM_MPT_DMR_16_WAY_NETWORK_ID.get_ValueLongUnsafe ( RecordNumber );
			}
			set
			{
				Parent.DSDBM_MPT_DMR_16_WAY_NETWORK_ID.set_ValueLongUnsafe ( RecordNumber, value );
			}
		}
		public System.Int32 DSDBM_16_WAY_ZONE_ID
		{
			get
			{
				return Parent.DSDBM_16_WAY_ZONE_ID.get_ValueLongUnsafe ( RecordNumber );
			}
			set
			{
				Parent.DSDBM_16_WAY_ZONE_ID.set_ValueLongUnsafe ( RecordNumber, value );
			}
		}
		public System.String DSDBM_16_WAY_OPTION_TRUNKED
		{
			get
			{
				// Option fields are strings passed straight through the String accessors, and no
				// parsing or format check happens in this property.
				return Parent.DSDBM_16_WAY_OPTION_TRUNKED.get_ValueStringUnsafe ( RecordNumber );
			}
			set
			{
				Parent.DSDBM_16_WAY_OPTION_TRUNKED.set_ValueStringUnsafe ( RecordNumber, value );
			}
		}
		public System.String DSDBM_16_WAY_OPTION_FILTER_TRUNKED
		{
			get
			{
				return Parent.DSDBM_16_WAY_OPTION_FILTER_TRUNKED.get_ValueStringUnsafe ( RecordNumber );
			}
			set
			{
				Parent.DSDBM_16_WAY_OPTION_FILTER_TRUNKED.set_ValueStringUnsafe ( RecordNumber, value );
			}
		}
	}
}
