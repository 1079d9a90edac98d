/*
 * Binds three stored fields of one schema item by name in DSDBM_ECONOMY_MODE and adds a row type
 * whose properties read and write them for one record. Each row property goes through Parent's
 * field handle with the row's RecordNumber on every access, so these properties keep no values of
 * their own.
 */
using Types;

namespace Garteno.DataSchema.Torso
{
	public class DSDBM_ECONOMY_MODE : DataSchemaItem<DSDBM_ECONOMY_MODERow>
	{
		public readonly IdbField DSDBM_ECONOMY_MODE_ENABLED;
		public readonly IdbField DSDBM_SPECS_ECONOMY_MODE_LEVEL;
		public readonly IdbField DSDBM_ECONOMY_HANG_TIME;

		public DSDBM_ECONOMY_MODE ( IdbPartition partition ) : base ( 211, partition )
		{
			DSDBM_ECONOMY_MODE_ENABLED = GetField ( "DSDBM_ECONOMY_MODE_ENABLED" );
			DSDBM_SPECS_ECONOMY_MODE_LEVEL = GetField ( "DSDBM_SPECS_ECONOMY_MODE_LEVEL" );
			DSDBM_ECONOMY_HANG_TIME = GetField ( "DSDBM_ECONOMY_HANG_TIME" );
		}
	}

	public class DSDBM_ECONOMY_MODERow : Row<DSDBM_ECONOMY_MODE>
	{
		public dsdbm_enable_t DSDBM_ECONOMY_MODE_ENABLED
		{
			get
			{
				// The stored integer is cast straight to dsdbm_enable_t with no range check, so a
				// value that matches no named member still comes back as that enum type.
				return ( dsdbm_enable_t )Parent.DSDBM_ECONOMY_MODE_ENABLED.get_ValueLongUnsafe ( RecordNumber );
			}
			set
			{
				Parent.DSDBM_ECONOMY_MODE_ENABLED.set_ValueLongUnsafe ( RecordNumber, ( System.Int32 )value );
			}
		}
		public System.Int32 DSDBM_SPECS_ECONOMY_MODE_LEVEL
		{
			get
			{
				return Parent.DSDBM_SPECS_ECONOMY_MODE_LEVEL.get_ValueLongUnsafe ( RecordNumber );
			}
			set
			{
				Parent.DSDBM_SPECS_ECONOMY_MODE_LEVEL.set_ValueLongUnsafe ( RecordNumber, value );
			}
		}
		public System.Int32 DSDBM_ECONOMY_HANG_TIME
		{
			get
			{
				return Parent.DSDBM_ECONOMY_HANG_TIME.get_ValueLongUnsafe ( RecordNumber );
			}
			set
			{
				Parent.DSDBM_ECONOMY_HANG_TIME.set_ValueLongUnsafe ( RecordNumber, value );
			}
		}
	}
}
