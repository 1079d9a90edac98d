/*
 * Binds the two named fields of one schema item, created with 219 and a partition. A row type
 * exposes them per record and forwards every get and set to Parent's field handles at
 * RecordNumber.
 */
using XpaCore;
using Types;

namespace Garteno.DataSchema.Torso
{
	public class DSDBM_16_WAY_SELECTOR_MODE : DataSchemaItem<DSDBM_16_WAY_SELECTOR_MODERow>
	{
		public readonly IdbField DSDBM_16_WAY_SELECTOR_MODE_ZONE_LABEL_REF;
		public readonly IdbField DSDBM_16_WAY_SELECTOR_TYPE;

		public DSDBM_16_WAY_SELECTOR_MODE ( IdbPartition partition ) : base ( 219, partition )
		{
			DSDBM_16_WAY_SELECTOR_MODE_ZONE_LABEL_REF = GetField ( "DSDBM_16_WAY_SELECTOR_MODE_ZONE_LABEL_REF" );
			DSDBM_16_WAY_SELECTOR_TYPE = GetField ( "DSDBM_16_WAY_SELECTOR_TYPE" );
		}
	}

	public class DSDBM_16_WAY_SELECTOR_MODERow : Row<DSDBM_16_WAY_SELECTOR_MODE>
	{
		public System.Int32 DSDBM_16_WAY_SELECTOR_MODE_ZONE_LABEL_REF
		{
			get
			{
				return Parent.DSDBM_16_WAY_SELECTOR_MODE_ZONE_LABEL_REF.get_ValueLongUnsafe ( RecordNumber );
			}
			set
			{
				Parent.DSDBM_16_WAY_SELECTOR_MODE_ZONE_LABEL_REF.set_ValueLongUnsafe ( RecordNumber, value );
			}
		}
		public pcapps_chanListTypeSelect_t DSDBM_16_WAY_SELECTOR_TYPE
		{
			get
			{
				// The stored integer is cast to pcapps_chanListTypeSelect_t without a range check,
				// and the setter casts back to Int32, so the enum round-trips through its integer
				// value.
				return ( pcapps_chanListTypeSelect_t )Parent.DSDBM_16_WAY_SELECTOR_TYPE.get_ValueLongUnsafe ( RecordNumber );
			}
			set
			{
				Parent.DSDBM_16_WAY_SELECTOR_TYPE.set_ValueLongUnsafe ( RecordNumber, ( System.Int32 )value );
			}
		}
	}
}
