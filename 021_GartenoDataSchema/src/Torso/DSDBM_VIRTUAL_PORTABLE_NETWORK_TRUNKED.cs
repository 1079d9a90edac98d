/////////////////////////
// Garteno DataSchemaItem //
/////////////////////////

namespace Garteno.DataSchema.Torso
{
	// Table name: DSDBM_VIRTUAL_PORTABLE_NETWORK_TRUNKED
	public class DSDBM_VIRTUAL_PORTABLE_NETWORK_TRUNKED : DataSchemaItem<DSDBM_VIRTUAL_PORTABLE_NETWORK_TRUNKEDRow>
	{
		// Declare DataSchemaItem fields
		public readonly Types.IdbField DSDBM_SELECTOR_SETTINGS_TYPE_TRUNKED;
		/// <summary>
		/// These IdbFields are bound in the constructor and read by
		/// DSDBM_VIRTUAL_PORTABLE_NETWORK_TRUNKEDRow through Parent. The row class surfaces the
		/// selector type, operation and assignment columns as enums cast from their stored
		/// integers.
		/// </summary>
		public readonly Types.IdbField DSDBM_16WAY_SELECTOR_OPERATION_TRUNKED;
		public readonly Types.IdbField DSDBM_3WAY_SELECTOR_OPERATION_TRUNKED;
		public readonly Types.IdbField DSDBM_3WAY_SELECTOR_ASSIGNMENT_TRUNKED;
		public readonly Types.IdbField DSDBM_16WAY_SELECTOR_ASSIGNMENT_TRUNKED;
		public readonly Types.IdbField DSDBM_MPT_DMR_NETWORK_ID_TRUNKED;
		public readonly Types.IdbField DSDBM_MPT_DMR_16_WAY_SELECTOR_TYPE_TRUNKED;
		/// <summary>
		/// A, B and C are three separate string columns, each with its own field and property; they
		/// are not held as one list.
		/// </summary>
		public readonly Types.IdbField DSDBM_3WAY_TRUNKED_VALUE_A;
		public readonly Types.IdbField DSDBM_3WAY_TRUNKED_VALUE_B;
		public readonly Types.IdbField DSDBM_3WAY_TRUNKED_VALUE_C;

		// Constructor
		public DSDBM_VIRTUAL_PORTABLE_NETWORK_TRUNKED(Types.IdbPartition partition)
			: base(2009, partition)
		{
			// Fetch DataSchemaItem fields
			DSDBM_SELECTOR_SETTINGS_TYPE_TRUNKED = GetField("DSDBM_SELECTOR_SETTINGS_TYPE_TRUNKED");
			// Every member is bound by its column name string. Because the members are readonly,
			// this constructor is the only place they can be set, and the row properties call
			// through them with no null check.
			DSDBM_16WAY_SELECTOR_OPERATION_TRUNKED = GetField("DSDBM_16WAY_SELECTOR_OPERATION_TRUNKED");
			DSDBM_3WAY_SELECTOR_OPERATION_TRUNKED = GetField("DSDBM_3WAY_SELECTOR_OPERATION_TRUNKED");
			DSDBM_3WAY_SELECTOR_ASSIGNMENT_TRUNKED = GetField("DSDBM_3WAY_SELECTOR_ASSIGNMENT_TRUNKED");
			DSDBM_16WAY_SELECTOR_ASSIGNMENT_TRUNKED = GetField("DSDBM_16WAY_SELECTOR_ASSIGNMENT_TRUNKED");
			DSDBM_MPT_DMR_NETWORK_ID_TRUNKED = GetField("DSDBM_MPT_DMR_NETWORK_ID_TRUNKED");
			DSDBM_MPT_DMR_16_WAY_SELECTOR_TYPE_TRUNKED = GetField("DSDBM_MPT_DMR_16_WAY_SELECTOR_TYPE_TRUNKED");
			DSDBM_3WAY_TRUNKED_VALUE_A = GetField("DSDBM_3WAY_TRUNKED_VALUE_A");
			DSDBM_3WAY_TRUNKED_VALUE_B = GetField("DSDBM_3WAY_TRUNKED_VALUE_B");
			DSDBM_3WAY_TRUNKED_VALUE_C = GetField("DSDBM_3WAY_TRUNKED_VALUE_C");
		}
	}
}
