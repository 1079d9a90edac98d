/*
 * Binds twenty-four named fields of one stored schema item to readonly IdbField handles, so
 * callers can use each field through a member instead of a string. The constructor hands 220 and
 * the partition to DataSchemaItem, then looks up each field by its exact name through GetField.
 * Each handle is set once here and never reassigned, so the bound fields stay fixed for the
 * object's lifetime.
 */
using Types;

namespace Garteno.DataSchema.Torso
{
	/// <summary>
	/// Its generic argument is DSDBM_PORTABLERow. Beyond that, this class adds only the field
	/// handles and their lookup to DataSchemaItem.
	/// </summary>
	public class DSDBM_PORTABLE : DataSchemaItem<DSDBM_PORTABLERow>
	{
		public readonly IdbField DSDBM_SELECTOR_SETTINGS_TYPE;
		public readonly IdbField DSDBM_16WAY_SELECTOR_OPERATION;
		public readonly IdbField DSDBM_3WAY_SELECTOR_OPERATION;
		public readonly IdbField DSDBM_3WAY_SELECTOR_ZONE_ASSIGNMENT;
		/// <summary>
		/// The combined DSDBM_3WAY_SWITCH_VALUES field and the per-position _A, _B and _C fields
		/// below are separate handles, and nothing here keeps their stored values consistent.
		/// </summary>
		public readonly IdbField DSDBM_3WAY_SWITCH_VALUES;
		public readonly IdbField DSDBM_3WAY_SELECTOR_ASSIGNMENT;
		public readonly IdbField DSDBM_16WAY_SELECTOR_ASSIGNMENT;
		public readonly IdbField DSDBM_3WAY_SWITCH_ENABLED_STATE;
		public readonly IdbField DSDBM_3WAY_SCANNING_GROUP;
		public readonly IdbField DSDBM_MPT_DMR_NETWORK_ID;
		public readonly IdbField DSDBM_MPT_DMR_16_WAY_SELECTOR_TYPE;
		public readonly IdbField DSDBM_3WAY_SWITCH_VALUE_A;
		public readonly IdbField DSDBM_3WAY_SWITCH_VALUE_B;
		public readonly IdbField DSDBM_3WAY_SWITCH_VALUE_C;
		public readonly IdbField DSDBM_3WAY_SWITCH_ENABLED_STATE_A;
		public readonly IdbField DSDBM_3WAY_SWITCH_ENABLED_STATE_B;
		public readonly IdbField DSDBM_3WAY_SWITCH_ENABLED_STATE_C;
		public readonly IdbField DSDBM_3WAY_SCANNING_ZONEID;
		public readonly IdbField DSDBM_3WAY_SCANNING_GROUP_NUMBER;
		public readonly IdbField DSDBM_3WAY_SELECTOR_ASSIGNMENT_VIRTUAL;
		public readonly IdbField DSDBM_16WAY_SELECTOR_ASSIGNMENT_VIRTUAL;
		public readonly IdbField DSDBM_3WAY_TRUNKED_VALUE_A;
		public readonly IdbField DSDBM_3WAY_TRUNKED_VALUE_B;
		public readonly IdbField DSDBM_3WAY_TRUNKED_VALUE_C;

		/// <summary>
		/// Every handle must be assigned here because readonly fields can only be set in a
		/// constructor. The base constructor runs first, so GetField is called after the base is
		/// built with the partition.
		/// </summary>
		public DSDBM_PORTABLE ( IdbPartition partition ) : base ( 220, partition )
		{
			// The string passed to GetField, not the C# member name, selects the stored field.
			// Renaming a member leaves the binding alone, but changing the string changes which
			// field is bound.
			DSDBM_SELECTOR_SETTINGS_TYPE = GetField ( "DSDBM_SELECTOR_SETTINGS_TYPE" );
			DSDBM_16WAY_SELECTOR_OPERATION = GetField ( "DSDBM_16WAY_SELECTOR_OPERATION" );
			DSDBM_3WAY_SELECTOR_OPERATION = GetField ( "DSDBM_3WAY_SELECTOR_OPERATION" );
			DSDBM_3WAY_SELECTOR_ZONE_ASSIGNMENT = GetField ( "DSDBM_3WAY_SELECTOR_ZONE_ASSIGNMENT" );
			DSDBM_3WAY_SWITCH_VALUES = GetField ( "DSDBM_3WAY_SWITCH_VALUES" );
			DSDBM_3WAY_SELECTOR_ASSIGNMENT = GetField ( "DSDBM_3WAY_SELECTOR_ASSIGNMENT" );
			DSDBM_16WAY_SELECTOR_ASSIGNMENT = GetField ( "DSDBM_16WAY_SELECTOR_ASSIGNMENT" );
			DSDBM_3WAY_SWITCH_ENABLED_STATE = GetField ( "DSDBM_3WAY_SWITCH_ENABLED_STATE" );
			DSDBM_3WAY_SCANNING_GROUP = GetField ( "DSDBM_3WAY_SCANNING_GROUP" );
			DSDBM_MPT_DMR_NETWORK_ID = GetField ( "DSDBM_MPT_DMR_NETWORK_ID" );
			DSDBM_MPT_DMR_16_WAY_SELECTOR_TYPE = GetField ( "DSDBM_MPT_DMR_16_WAY_SELECTOR_TYPE" );
			DSDBM_3WAY_SWITCH_VALUE_A = GetField ( "DSDBM_3WAY_SWITCH_VALUE_A" );
			DSDBM_3WAY_SWITCH_VALUE_B = GetField ( "DSDBM_3WAY_SWITCH_VALUE_B" );
			DSDBM_3WAY_SWITCH_VALUE_C = GetField ( "DSDBM_3WAY_SWITCH_VALUE_C" );
			DSDBM_3WAY_SWITCH_ENABLED_STATE_A = GetField ( "DSDBM_3WAY_SWITCH_ENABLED_STATE_A" );
			DSDBM_3WAY_SWITCH_ENABLED_STATE_B = GetField ( "DSDBM_3WAY_SWITCH_ENABLED_STATE_B" );
			DSDBM_3WAY_SWITCH_ENABLED_STATE_C = GetField ( "DSDBM_3WAY_SWITCH_ENABLED_STATE_C" );
			DSDBM_3WAY_SCANNING_ZONEID = GetField ( "DSDBM_3WAY_SCANNING_ZONEID" );
			DSDBM_3WAY_SCANNING_GROUP_NUMBER = GetField ( "DSDBM_3WAY_SCANNING_GROUP_NUMBER" );
			DSDBM_3WAY_SELECTOR_ASSIGNMENT_VIRTUAL = GetField ( "DSDBM_3WAY_SELECTOR_ASSIGNMENT_VIRTUAL" );
			DSDBM_16WAY_SELECTOR_ASSIGNMENT_VIRTUAL = GetField ( "DSDBM_16WAY_SELECTOR_ASSIGNMENT_VIRTUAL" );
			DSDBM_3WAY_TRUNKED_VALUE_A = GetField ( "DSDBM_3WAY_TRUNKED_VALUE_A" );
			DSDBM_3WAY_TRUNKED_VALUE_B = GetField ( "DSDBM_3WAY_TRUNKED_VALUE_B" );
			DSDBM_3WAY_TRUNKED_VALUE_C = GetField ( "DSDBM_3WAY_TRUNKED_VALUE_C" );
		}
	}
}
