/*
 * Wraps the function-key table, built from 1099, in ten named fields that the constructor binds.
 * Each row casts the stored integers to enums on every get and back to int on every set. Rows also
 * expose derived views: whether the key is blank, a one-based key number, and a pair of new
 * FunctionKeyAction objects for the primary and long-press actions. AllActions on the item
 * flattens those pairs across all rows, so an action always reflects the row's current stored
 * values.
 */
using XpaCore;
using System.Collections.Generic;
using System.Linq;
using Types;

namespace Garteno.DataSchema.Torso
{

	/// <summary>
	/// User Interface of function key.
	/// </summary>
	public class DSDBM_FUNCTION_KEYS_UI
		:
		DataSchemaItem<DSDBM_FUNCTION_KEYS_UIRow>
	{
		public readonly IdbField DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION;
		public readonly IdbField DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION;
		public readonly IdbField DSDBM_KEY_ID;
		public readonly IdbField DSDBM_KEY_TYPE;
		public readonly IdbField DSDBM_PRIMARY_ACTION;
		public readonly IdbField DSDBM_LONGPRESS_ACTION;
		public readonly IdbField DSDBM_PRIMARY_ACTION_PARAMETER_1;
		public readonly IdbField DSDBM_PRIMARY_ACTION_PARAMETER_2;
		public readonly IdbField DSDBM_LONGPRESS_ACTION_PARAMETER_1;
		public readonly IdbField DSDBM_LONGPRESS_ACTION_PARAMETER_2;

		/// <summary>
		/// Each field is found by a name equal to its member name. Row properties dereference these
		/// fields, so they must be bound here before any row is read.
		/// </summary>
		public DSDBM_FUNCTION_KEYS_UI(Types.IdbPartition partition)
			: base(1099,partition)
		{
			this.DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION = GetField("DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION");
			this.DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION = GetField("DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION");
			this.DSDBM_KEY_ID = GetField("DSDBM_KEY_ID");
			this.DSDBM_KEY_TYPE = GetField("DSDBM_KEY_TYPE");
			this.DSDBM_PRIMARY_ACTION = GetField("DSDBM_PRIMARY_ACTION");
			this.DSDBM_LONGPRESS_ACTION = GetField("DSDBM_LONGPRESS_ACTION");
			this.DSDBM_PRIMARY_ACTION_PARAMETER_1 = GetField("DSDBM_PRIMARY_ACTION_PARAMETER_1");
			this.DSDBM_PRIMARY_ACTION_PARAMETER_2 = GetField("DSDBM_PRIMARY_ACTION_PARAMETER_2");
			this.DSDBM_LONGPRESS_ACTION_PARAMETER_1 = GetField("DSDBM_LONGPRESS_ACTION_PARAMETER_1");
			this.DSDBM_LONGPRESS_ACTION_PARAMETER_2 = GetField("DSDBM_LONGPRESS_ACTION_PARAMETER_2");
		}

		/// <summary>
		/// Lazily concatenates each row's pair in row order, primary before long-press, and re-runs
		/// on every enumeration. Blank rows still contribute their two actions, so three rows
		/// always yield six actions.
		/// </summary>
		public IEnumerable<FunctionKeyAction> AllActions
		{
			get
			{
				return this.SelectMany(r => r.Actions);
			}
		}

	}

	public class DSDBM_FUNCTION_KEYS_UIRow : Row<DSDBM_FUNCTION_KEYS_UI>
	{
		public dsdbm_enable_t DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION
		{
			// The cast does not check that the stored integer is a defined enum member, so unknown
			// values pass through unchanged.
			get { return (dsdbm_enable_t)Parent.DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		public int DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION
		{
			get { return Parent.DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION.set_ValueLongUnsafe(RecordNumber, value); }
		}

		/// <summary>
		/// KeyNumber adds one to this stored value.
		/// </summary>
		public rdclcm_uiRequestSource_t DSDBM_KEY_ID
		{
			get { return (rdclcm_uiRequestSource_t)Parent.DSDBM_KEY_ID.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_KEY_ID.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		public rdclcm_uiOpMode_t DSDBM_KEY_TYPE
		{
			get { return (rdclcm_uiOpMode_t)Parent.DSDBM_KEY_TYPE.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_KEY_TYPE.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		public pcapps_functionKey_t DSDBM_PRIMARY_ACTION
		{
			get { return (pcapps_functionKey_t)Parent.DSDBM_PRIMARY_ACTION.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_PRIMARY_ACTION.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		public pcapps_functionKey_t DSDBM_LONGPRESS_ACTION
		{
			get { return (pcapps_functionKey_t)Parent.DSDBM_LONGPRESS_ACTION.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_LONGPRESS_ACTION.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		public string DSDBM_PRIMARY_ACTION_PARAMETER_1
		{
			get { return Parent.DSDBM_PRIMARY_ACTION_PARAMETER_1.get_ValueStringUnsafe(RecordNumber); }
			set { Parent.DSDBM_PRIMARY_ACTION_PARAMETER_1.set_ValueStringUnsafe(RecordNumber, value); }
		}

		public int DSDBM_PRIMARY_ACTION_PARAMETER_2
		{
			get { return Parent.DSDBM_PRIMARY_ACTION_PARAMETER_2.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_PRIMARY_ACTION_PARAMETER_2.set_ValueLongUnsafe(RecordNumber, value); }
		}

		public string DSDBM_LONGPRESS_ACTION_PARAMETER_1
		{
			get { return Parent.DSDBM_LONGPRESS_ACTION_PARAMETER_1.get_ValueStringUnsafe(RecordNumber); }
			set { Parent.DSDBM_LONGPRESS_ACTION_PARAMETER_1.set_ValueStringUnsafe(RecordNumber, value); }
		}

		public int DSDBM_LONGPRESS_ACTION_PARAMETER_2
		{
			get { return Parent.DSDBM_LONGPRESS_ACTION_PARAMETER_2.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_LONGPRESS_ACTION_PARAMETER_2.set_ValueLongUnsafe(RecordNumber, value); }
		}

		/// <summary>
		/// True only when the key type is DSDBM_UIOM_MPT. Any other stored value, including one not
		/// defined in the enum, counts as the other case.
		/// </summary>
		public bool IsMptOrDmrTrunked
		{
			get { return DSDBM_KEY_TYPE == rdclcm_uiOpMode_t.DSDBM_UIOM_MPT; }
		}

		/// <summary>
		/// This is the exact negation, so every row falls in exactly one of the two cases.
		/// </summary>
		public bool IsConventionalOrP25
		{
			get { return !IsMptOrDmrTrunked; }
		}

		/// <summary>
		/// Only the two action enums are compared; the parameter fields are ignored, so a row
		/// holding leftover parameters still counts as blank.
		/// </summary>
		public bool IsBlank
		{
			get
			{
				return pcapps_functionKey_t.PCAPPS_FK_NONE == DSDBM_PRIMARY_ACTION
					   && pcapps_functionKey_t.PCAPPS_FK_NONE == DSDBM_LONGPRESS_ACTION;
			}
		}

		/// <summary>
		/// A stored key id of 0 gives key number 1, and 4 gives 5.
		/// </summary>
		public int KeyNumber
		{
			get
			{
				return (int)DSDBM_KEY_ID + 1;
			}
		}

		/// <summary>
		/// Builds a new two-element array on each access, primary first and long-press second;
		/// AllActions relies on this order.
		/// </summary>
		public IEnumerable<FunctionKeyAction> Actions
		{
			get
			{
				return new[] { PrimaryAction, LongPressAction };
			}
		}

		/// <summary>
		/// Creates a new object on every access and passes false. LongPressAction passes true,
		/// which is the only difference between the two.
		/// </summary>
		public FunctionKeyAction PrimaryAction
		{
			get
			{
				return new FunctionKeyAction(this, false);
			}
		}

		public FunctionKeyAction LongPressAction
		{
			get
			{
				return new FunctionKeyAction(this, true);
			}
		}

	}
}
