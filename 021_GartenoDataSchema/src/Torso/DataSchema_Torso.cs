/*
 * Typed access to records in a partitioned data store. Each schema-item class passes a numeric
 * item id and a partition to its base constructor, then looks up every column by its name string
 * and keeps the result in a readonly IdbField handle. Each matching Row class has one property per
 * column, and each property reads or writes that column at the row's own RecordNumber through its
 * Parent's handle. Enum-typed columns are stored as Int32 and cast in both directions. The row
 * objects hold no column values themselves, so every property get or set goes through to the field
 * store.
 */
using System; 
using Types;

namespace Garteno.DataSchema.Torso
{
/********************* Classes ***********************/
/* CLASS NAME : DSDBM_GLOBAL_PRESETS_VIRTUAL */
public class DSDBM_GLOBAL_PRESETS_VIRTUALRow : Row<DSDBM_GLOBAL_PRESETS_VIRTUAL>
{
	/// <summary>
	/// The column is held as a 32-bit integer. The getter casts it to
	/// pscmgp_globalPresetsChannelType_t without any check, so a stored number that matches no
	/// named member comes back as that bare number. The setter writes the enum's numeric value back
	/// as Int32.
	/// </summary>
	public pscmgp_globalPresetsChannelType_t DSDBM_GLOBAL_PRESET_CHANNEL_TYPE
	{
		// The same Parent column serves every row. RecordNumber alone picks which record this row
		// instance reads.
		get { return (pscmgp_globalPresetsChannelType_t)this.Parent.DSDBM_GLOBAL_PRESET_CHANNEL_TYPE.get_ValueLongUnsafe(RecordNumber); }
		set { this.Parent.DSDBM_GLOBAL_PRESET_CHANNEL_TYPE.set_ValueLongUnsafe(RecordNumber, (Int32)value); }
	}
	/// <summary>
	/// A plain Int32 column. The value passes through unchanged in both directions, and no range
	/// check happens here.
	/// </summary>
	public Int32 DSDBM_GLOBAL_PRESET_DEFAULT_CHANNEL
	{
		get { return (this.Parent.DSDBM_GLOBAL_PRESET_DEFAULT_CHANNEL.get_ValueLongUnsafe(RecordNumber)); }
		set { this.Parent.DSDBM_GLOBAL_PRESET_DEFAULT_CHANNEL.set_ValueLongUnsafe(RecordNumber,value); }
	}
	/// <summary>
	/// This uses a different enum type (the pscvgp prefix) from the channel type above. Values of
	/// the two are not interchangeable without an explicit cast, even though both are stored as
	/// Int32.
	/// </summary>
	public pscvgp_globalPresetsSignallingType_t DSDBM_GLOBAL_PRESET_SIGNALLING_TYPE
	{
		get { return (pscvgp_globalPresetsSignallingType_t)this.Parent.DSDBM_GLOBAL_PRESET_SIGNALLING_TYPE.get_ValueLongUnsafe(RecordNumber); }
		set { this.Parent.DSDBM_GLOBAL_PRESET_SIGNALLING_TYPE.set_ValueLongUnsafe(RecordNumber, (Int32)value); }
	}
	/// <summary>
	/// Holds a numeric id only. Nothing in this row checks that the id exists anywhere else.
	/// </summary>
	public Int32 DSDBM_GLOBAL_PRESET_REF_ITEM_ID
	{
		get { return (this.Parent.DSDBM_GLOBAL_PRESET_REF_ITEM_ID.get_ValueLongUnsafe(RecordNumber)); }
		set { this.Parent.DSDBM_GLOBAL_PRESET_REF_ITEM_ID.set_ValueLongUnsafe(RecordNumber,value); }
	}
	/// <summary>
	/// This Int32 column and DSDBM_GLOBAL_PRESET_STATUS_VALUE_VIRTUAL below are separate columns.
	/// Writing one does not change the other in this class.
	/// </summary>
	public Int32 DSDBM_GLOBAL_PRESET_STATUS_VALUE
	{
		get { return (this.Parent.DSDBM_GLOBAL_PRESET_STATUS_VALUE.get_ValueLongUnsafe(RecordNumber)); }
		set { this.Parent.DSDBM_GLOBAL_PRESET_STATUS_VALUE.set_ValueLongUnsafe(RecordNumber,value); }
	}
	public Int32 DSDBM_GLOBAL_PRESET_ADDRESS_BOOK_ENTRY_ID
	{
		get { return (this.Parent.DSDBM_GLOBAL_PRESET_ADDRESS_BOOK_ENTRY_ID.get_ValueLongUnsafe(RecordNumber)); }
		set { this.Parent.DSDBM_GLOBAL_PRESET_ADDRESS_BOOK_ENTRY_ID.set_ValueLongUnsafe(RecordNumber,value); }
	}
	public Int32 DSDBM_GLOBAL_PRESET_NETWORK_ID
	{
		get { return (this.Parent.DSDBM_GLOBAL_PRESET_NETWORK_ID.get_ValueLongUnsafe(RecordNumber)); }
		set { this.Parent.DSDBM_GLOBAL_PRESET_NETWORK_ID.set_ValueLongUnsafe(RecordNumber,value); }
	}
	/// <summary>
	/// No clamping is done. A negative or very large Int32 is stored exactly as given.
	/// </summary>
	public Int32 DSDBM_GLOBAL_PRESET_ZONE
	{
		get { return (this.Parent.DSDBM_GLOBAL_PRESET_ZONE.get_ValueLongUnsafe(RecordNumber)); }
		set { this.Parent.DSDBM_GLOBAL_PRESET_ZONE.set_ValueLongUnsafe(RecordNumber,value); }
	}
	/// <summary>
	/// A string column read with get_ValueStringUnsafe rather than the Long accessor. The property
	/// type must stay String to match that call.
	/// </summary>
	public String DSDBM_GLOBAL_PRESET_STATUS_VALUE_VIRTUAL
	{
		get { return (this.Parent.DSDBM_GLOBAL_PRESET_STATUS_VALUE_VIRTUAL.get_ValueStringUnsafe(RecordNumber)); }
		set { this.Parent.DSDBM_GLOBAL_PRESET_STATUS_VALUE_VIRTUAL.set_ValueStringUnsafe(RecordNumber,value); }
	}
	public Int32 DSDBM_GLOBAL_PRESET_CHAN_GROUP
	{
		get { return (this.Parent.DSDBM_GLOBAL_PRESET_CHAN_GROUP.get_ValueLongUnsafe(RecordNumber)); }
		set { this.Parent.DSDBM_GLOBAL_PRESET_CHAN_GROUP.set_ValueLongUnsafe(RecordNumber,value); }
	}
	/// <summary>
	/// All string columns from here down follow one pattern. The value goes straight to or from the
	/// field at RecordNumber, and this class adds no trimming, length limit or null handling.
	/// </summary>
	public String DSDBM_GLOBAL_PRESET_CALL_SEQUENCE
	{
		get { return (this.Parent.DSDBM_GLOBAL_PRESET_CALL_SEQUENCE.get_ValueStringUnsafe(RecordNumber)); }
		set { this.Parent.DSDBM_GLOBAL_PRESET_CALL_SEQUENCE.set_ValueStringUnsafe(RecordNumber,value); }
	}
	public String DSDBM_GLOBAL_PRESET_REPEATER_BURST
	{
		get { return (this.Parent.DSDBM_GLOBAL_PRESET_REPEATER_BURST.get_ValueStringUnsafe(RecordNumber)); }
		set { this.Parent.DSDBM_GLOBAL_PRESET_REPEATER_BURST.set_ValueStringUnsafe(RecordNumber,value); }
	}
	public String DSDBM_GLOBAL_PRESET_CALLER_ID_BURST
	{
		get { return (this.Parent.DSDBM_GLOBAL_PRESET_CALLER_ID_BURST.get_ValueStringUnsafe(RecordNumber)); }
		set { this.Parent.DSDBM_GLOBAL_PRESET_CALLER_ID_BURST.set_ValueStringUnsafe(RecordNumber,value); }
	}
	public String DSDBM_GLOBAL_PRESET_TX_CALL_BURST
	{
		get { return (this.Parent.DSDBM_GLOBAL_PRESET_TX_CALL_BURST.get_ValueStringUnsafe(RecordNumber)); }
		set { this.Parent.DSDBM_GLOBAL_PRESET_TX_CALL_BURST.set_ValueStringUnsafe(RecordNumber,value); }
	}
	public String DSDBM_GLOBAL_PRESET_STATUS_BURST
	{
		get { return (this.Parent.DSDBM_GLOBAL_PRESET_STATUS_BURST.get_ValueStringUnsafe(RecordNumber)); }
		set { this.Parent.DSDBM_GLOBAL_PRESET_STATUS_BURST.set_ValueStringUnsafe(RecordNumber,value); }
	}
	/// <summary>
	/// Line capture, patch sequence and line release are three separate string columns. Setting one
	/// leaves the others untouched.
	/// </summary>
	public String DSDBM_GLOBAL_PRESET_LINE_CAPTURE
	{
		get { return (this.Parent.DSDBM_GLOBAL_PRESET_LINE_CAPTURE.get_ValueStringUnsafe(RecordNumber)); }
		set { this.Parent.DSDBM_GLOBAL_PRESET_LINE_CAPTURE.set_ValueStringUnsafe(RecordNumber,value); }
	}
	public String DSDBM_GLOBAL_PRESET_PATCH_SEQUENCE
	{
		get { return (this.Parent.DSDBM_GLOBAL_PRESET_PATCH_SEQUENCE.get_ValueStringUnsafe(RecordNumber)); }
		set { this.Parent.DSDBM_GLOBAL_PRESET_PATCH_SEQUENCE.set_ValueStringUnsafe(RecordNumber,value); }
	}
	public String DSDBM_GLOBAL_PRESET_LINE_RELEASE
	{
		get { return (this.Parent.DSDBM_GLOBAL_PRESET_LINE_RELEASE.get_ValueStringUnsafe(RecordNumber)); }
		set { this.Parent.DSDBM_GLOBAL_PRESET_LINE_RELEASE.set_ValueStringUnsafe(RecordNumber,value); }
	}
	/// <summary>
	/// This is the last column of the row. The row's property list is the full set of columns it
	/// exposes for the parent item.
	/// </summary>
	public String DSDBM_GLOBAL_PRESET_DTMF_SEQUENCE
	{
		get { return (this.Parent.DSDBM_GLOBAL_PRESET_DTMF_SEQUENCE.get_ValueStringUnsafe(RecordNumber)); }
		set { this.Parent.DSDBM_GLOBAL_PRESET_DTMF_SEQUENCE.set_ValueStringUnsafe(RecordNumber,value); }
	}
}//class DSDBM_GLOBAL_PRESETS_VIRTUALRow


/* CLASS NAME : DSDBM_CUSTOMER_DATA */
public class DSDBM_CUSTOMER_DATA : DataSchemaItem<DSDBM_CUSTOMER_DATARow>
{
	/// <summary>
	/// Each handle is resolved once in the constructor and shared by every row of this item. Row
	/// properties reach it through Parent.
	/// </summary>
	public readonly IdbField DSDBM_CUSTOMER_DATA_TYPE;
	public readonly IdbField DSDBM_CUSTOMER_DATA_LABEL;
	public readonly IdbField DSDBM_CUSTOMER_DATA_VALUE;

	/// <summary>
	/// Passes schema item id 35 with the partition to the base. Only after that are the columns
	/// resolved, because GetField is a member the base provides for this item.
	/// </summary>
	public DSDBM_CUSTOMER_DATA(IdbPartition partition) :
		base(35, partition) /*base(schemaItemId, partition) */
	{
		// Each name string must match the column name exactly. A mismatch is not caught by the
		// compiler, since the lookup is by string.
		DSDBM_CUSTOMER_DATA_TYPE = GetField("DSDBM_CUSTOMER_DATA_TYPE");
		DSDBM_CUSTOMER_DATA_LABEL = GetField("DSDBM_CUSTOMER_DATA_LABEL");
		DSDBM_CUSTOMER_DATA_VALUE = GetField("DSDBM_CUSTOMER_DATA_VALUE");
	}

}//class DSDBM_CUSTOMER_DATA

/* CLASS NAME : DSDBM_CUSTOMER_DATARow */
public class DSDBM_CUSTOMER_DATARow : Row<DSDBM_CUSTOMER_DATA>
{
	/// <summary>
	/// The stored Int32 is cast to dsdbm_customerData_t without validation. The setter stores the
	/// enum's numeric value.
	/// </summary>
	public dsdbm_customerData_t DSDBM_CUSTOMER_DATA_TYPE
	{
		get { return (dsdbm_customerData_t)this.Parent.DSDBM_CUSTOMER_DATA_TYPE.get_ValueLongUnsafe(RecordNumber); }
		set { this.Parent.DSDBM_CUSTOMER_DATA_TYPE.set_ValueLongUnsafe(RecordNumber, (Int32)value); }
	}
	/// <summary>
	/// The label and the value are separate string columns of the same record. Nothing here keeps
	/// them in step when only one is written.
	/// </summary>
	public String DSDBM_CUSTOMER_DATA_LABEL
	{
		get { return (this.Parent.DSDBM_CUSTOMER_DATA_LABEL.get_ValueStringUnsafe(RecordNumber)); }
		set { this.Parent.DSDBM_CUSTOMER_DATA_LABEL.set_ValueStringUnsafe(RecordNumber,value); }
	}
	public String DSDBM_CUSTOMER_DATA_VALUE
	{
		get { return (this.Parent.DSDBM_CUSTOMER_DATA_VALUE.get_ValueStringUnsafe(RecordNumber)); }
		set { this.Parent.DSDBM_CUSTOMER_DATA_VALUE.set_ValueStringUnsafe(RecordNumber,value); }
	}
}//class DSDBM_CUSTOMER_DATARow


/* CLASS NAME : DSDBM_VIRTUAL_FIXED_CUSTOMER_DATA */
public class DSDBM_VIRTUAL_FIXED_CUSTOMER_DATA : DataSchemaItem<DSDBM_VIRTUAL_FIXED_CUSTOMER_DATARow>
{
	/// <summary>
	/// There are four column handles, and the row class reads all four as strings.
	/// </summary>
	public readonly IdbField DSDBM_CUSTOMER_DATA_VIRTUAL_UNIT_ID;
	public readonly IdbField DSDBM_CUSTOMER_DATA_VIRTUAL_ADDRESS_BOOK_VERSION;
	public readonly IdbField DSDBM_CUSTOMER_DATA_VIRTUAL_CHANNEL_TABLE_VERSION;
	public readonly IdbField DSDBM_CUSTOMER_DATA_VIRTUAL_PLATFORM_PROFILE_VERSION;

	/// <summary>
	/// Item id 1035 is 1000 above the 35 used by DSDBM_CUSTOMER_DATA. The column names differ
	/// between the two, so their rows are not interchangeable.
	/// </summary>
	public DSDBM_VIRTUAL_FIXED_CUSTOMER_DATA(IdbPartition partition) :
		base(1035, partition) /*base(schemaItemId, partition) */
	{
		// The field names carry a VIRTUAL infix that the non-virtual customer data columns lack.
		// The lookup strings must use these exact names.
		DSDBM_CUSTOMER_DATA_VIRTUAL_UNIT_ID = GetField("DSDBM_CUSTOMER_DATA_VIRTUAL_UNIT_ID");
		DSDBM_CUSTOMER_DATA_VIRTUAL_ADDRESS_BOOK_VERSION = GetField("DSDBM_CUSTOMER_DATA_VIRTUAL_ADDRESS_BOOK_VERSION");
		DSDBM_CUSTOMER_DATA_VIRTUAL_CHANNEL_TABLE_VERSION = GetField("DSDBM_CUSTOMER_DATA_VIRTUAL_CHANNEL_TABLE_VERSION");
		DSDBM_CUSTOMER_DATA_VIRTUAL_PLATFORM_PROFILE_VERSION = GetField("DSDBM_CUSTOMER_DATA_VIRTUAL_PLATFORM_PROFILE_VERSION");
	}

}//class DSDBM_VIRTUAL_FIXED_CUSTOMER_DATA

/* CLASS NAME : DSDBM_VIRTUAL_FIXED_CUSTOMER_DATARow */
public class DSDBM_VIRTUAL_FIXED_CUSTOMER_DATARow : Row<DSDBM_VIRTUAL_FIXED_CUSTOMER_DATA>
{
	/// <summary>
	/// The unit id is held as a string, not a number. Leading zeros or letters survive a round trip
	/// unchanged.
	/// </summary>
	public String DSDBM_CUSTOMER_DATA_VIRTUAL_UNIT_ID
	{
		get { return (this.Parent.DSDBM_CUSTOMER_DATA_VIRTUAL_UNIT_ID.get_ValueStringUnsafe(RecordNumber)); }
		set { this.Parent.DSDBM_CUSTOMER_DATA_VIRTUAL_UNIT_ID.set_ValueStringUnsafe(RecordNumber,value); }
	}
	/// <summary>
	/// Version values are strings, so any ordering must parse them first. Under ordinal comparison
	/// "10" sorts before "9".
	/// </summary>
	public String DSDBM_CUSTOMER_DATA_VIRTUAL_ADDRESS_BOOK_VERSION
	{
		get { return (this.Parent.DSDBM_CUSTOMER_DATA_VIRTUAL_ADDRESS_BOOK_VERSION.get_ValueStringUnsafe(RecordNumber)); }
		set { this.Parent.DSDBM_CUSTOMER_DATA_VIRTUAL_ADDRESS_BOOK_VERSION.set_ValueStringUnsafe(RecordNumber,value); }
	}
	public String DSDBM_CUSTOMER_DATA_VIRTUAL_CHANNEL_TABLE_VERSION
	{
		get { return (this.Parent.DSDBM_CUSTOMER_DATA_VIRTUAL_CHANNEL_TABLE_VERSION.get_ValueStringUnsafe(RecordNumber)); }
		set { this.Parent.DSDBM_CUSTOMER_DATA_VIRTUAL_CHANNEL_TABLE_VERSION.set_ValueStringUnsafe(RecordNumber,value); }
	}
	public String DSDBM_CUSTOMER_DATA_VIRTUAL_PLATFORM_PROFILE_VERSION
	{
		get { return (this.Parent.DSDBM_CUSTOMER_DATA_VIRTUAL_PLATFORM_PROFILE_VERSION.get_ValueStringUnsafe(RecordNumber)); }
		set { this.Parent.DSDBM_CUSTOMER_DATA_VIRTUAL_PLATFORM_PROFILE_VERSION.set_ValueStringUnsafe(RecordNumber,value); }
	}
}//class DSDBM_VIRTUAL_FIXED_CUSTOMER_DATARow


/* CLASS NAME : DSDBM_FN_KEY_EMERGENCY_DURESS_TIMING */
public class DSDBM_FN_KEY_EMERGENCY_DURESS_TIMING : DataSchemaItem<DSDBM_FN_KEY_EMERGENCY_DURESS_TIMINGRow>
{
	/// <summary>
	/// There are three hold-time columns, one per key action. They are resolved independently, so
	/// each can be read or written alone.
	/// </summary>
	public readonly IdbField DSDBM_EMERGENCY_KEY_HOLD_TIME;
	public readonly IdbField DSDBM_DURESS_KEY_HOLD_TIME;
	public readonly IdbField DSDBM_CANCEL_CALL_KEY_HOLD_TIME;

	/// <summary>
	/// Item id 11 with the partition goes to the base before the three lookups below.
	/// </summary>
	public DSDBM_FN_KEY_EMERGENCY_DURESS_TIMING(IdbPartition partition) :
		base(11, partition) /*base(schemaItemId, partition) */
	{
		DSDBM_EMERGENCY_KEY_HOLD_TIME = GetField("DSDBM_EMERGENCY_KEY_HOLD_TIME");
		DSDBM_DURESS_KEY_HOLD_TIME = GetField("DSDBM_DURESS_KEY_HOLD_TIME");
		DSDBM_CANCEL_CALL_KEY_HOLD_TIME = GetField("DSDBM_CANCEL_CALL_KEY_HOLD_TIME");
	}

}//class DSDBM_FN_KEY_EMERGENCY_DURESS_TIMING

/* CLASS NAME : DSDBM_FN_KEY_EMERGENCY_DURESS_TIMINGRow */
public class DSDBM_FN_KEY_EMERGENCY_DURESS_TIMINGRow : Row<DSDBM_FN_KEY_EMERGENCY_DURESS_TIMING>
{
	/// <summary>
	/// A hold time is a plain Int32. Zero or negative values are written as given, and any limit
	/// must be enforced by the caller.
	/// </summary>
	public Int32 DSDBM_EMERGENCY_KEY_HOLD_TIME
	{
		get { return (this.Parent.DSDBM_EMERGENCY_KEY_HOLD_TIME.get_ValueLongUnsafe(RecordNumber)); }
		set { this.Parent.DSDBM_EMERGENCY_KEY_HOLD_TIME.set_ValueLongUnsafe(RecordNumber,value); }
	}
	public Int32 DSDBM_DURESS_KEY_HOLD_TIME
	{
		get { return (this.Parent.DSDBM_DURESS_KEY_HOLD_TIME.get_ValueLongUnsafe(RecordNumber)); }
		set { this.Parent.DSDBM_DURESS_KEY_HOLD_TIME.set_ValueLongUnsafe(RecordNumber,value); }
	}
	/// <summary>
	/// The cancel-call hold time is independent of the emergency and duress times. Changing one
	/// leaves the other two as they were.
	/// </summary>
	public Int32 DSDBM_CANCEL_CALL_KEY_HOLD_TIME
	{
		get { return (this.Parent.DSDBM_CANCEL_CALL_KEY_HOLD_TIME.get_ValueLongUnsafe(RecordNumber)); }
		set { this.Parent.DSDBM_CANCEL_CALL_KEY_HOLD_TIME.set_ValueLongUnsafe(RecordNumber,value); }
	}
}//class DSDBM_FN_KEY_EMERGENCY_DURESS_TIMINGRow


/* CLASS NAME : DSDBM_DATA_ACQUISITION_PROFILES */
public class DSDBM_DATA_ACQUISITION_PROFILES : DataSchemaItem<DSDBM_DATA_ACQUISITION_PROFILESRow>
{
	/// <summary>
	/// The profile keeps both a numeric label pointer and a virtual string label as distinct
	/// columns.
	/// </summary>
	public readonly IdbField DSDBM_DATA_ACQUISITION_PROFILE_ID;
	public readonly IdbField DSDBM_DATA_ACQUISITION_PROFILE_LABEL_POINTER;
	public readonly IdbField DSDBM_DATA_ACQUISITION_PROFILE_SUPPRESSION_TIME;
	public readonly IdbField DSDBM_DATA_ACQUISITION_PROFILE_LABEL_VIRTUAL;

	/// <summary>
	/// Item id 196. The two data acquisition tables after this one use 197 and 198.
	/// </summary>
	public DSDBM_DATA_ACQUISITION_PROFILES(IdbPartition partition) :
		base(196, partition) /*base(schemaItemId, partition) */
	{
		DSDBM_DATA_ACQUISITION_PROFILE_ID = GetField("DSDBM_DATA_ACQUISITION_PROFILE_ID");
		DSDBM_DATA_ACQUISITION_PROFILE_LABEL_POINTER = GetField("DSDBM_DATA_ACQUISITION_PROFILE_LABEL_POINTER");
		DSDBM_DATA_ACQUISITION_PROFILE_SUPPRESSION_TIME = GetField("DSDBM_DATA_ACQUISITION_PROFILE_SUPPRESSION_TIME");
		DSDBM_DATA_ACQUISITION_PROFILE_LABEL_VIRTUAL = GetField("DSDBM_DATA_ACQUISITION_PROFILE_LABEL_VIRTUAL");
	}

}//class DSDBM_DATA_ACQUISITION_PROFILES

/* CLASS NAME : DSDBM_DATA_ACQUISITION_PROFILESRow */
public class DSDBM_DATA_ACQUISITION_PROFILESRow : Row<DSDBM_DATA_ACQUISITION_PROFILES>
{
	/// <summary>
	/// The profile id is stored as Int32. Nothing in this row prevents two records from holding the
	/// same id.
	/// </summary>
	public Int32 DSDBM_DATA_ACQUISITION_PROFILE_ID
	{
		get { return (this.Parent.DSDBM_DATA_ACQUISITION_PROFILE_ID.get_ValueLongUnsafe(RecordNumber)); }
		set { this.Parent.DSDBM_DATA_ACQUISITION_PROFILE_ID.set_ValueLongUnsafe(RecordNumber,value); }
	}
	/// <summary>
	/// Only the number is stored. Following it to any label is left to the caller.
	/// </summary>
	public Int32 DSDBM_DATA_ACQUISITION_PROFILE_LABEL_POINTER
	{
		get { return (this.Parent.DSDBM_DATA_ACQUISITION_PROFILE_LABEL_POINTER.get_ValueLongUnsafe(RecordNumber)); }
		set { this.Parent.DSDBM_DATA_ACQUISITION_PROFILE_LABEL_POINTER.set_ValueLongUnsafe(RecordNumber,value); }
	}
	/// <summary>
	/// The suppression time passes through unchanged, with no unit conversion or bounds check in
	/// this accessor.
	/// </summary>
	public Int32 DSDBM_DATA_ACQUISITION_PROFILE_SUPPRESSION_TIME
	{
		get { return (this.Parent.DSDBM_DATA_ACQUISITION_PROFILE_SUPPRESSION_TIME.get_ValueLongUnsafe(RecordNumber)); }
		set { this.Parent.DSDBM_DATA_ACQUISITION_PROFILE_SUPPRESSION_TIME.set_ValueLongUnsafe(RecordNumber,value); }
	}
	/// <summary>
	/// This string column is separate from the label pointer above. Writing it does not update the
	/// pointer, and writing the pointer does not update it.
	/// </summary>
	public String DSDBM_DATA_ACQUISITION_PROFILE_LABEL_VIRTUAL
	{
		get { return (this.Parent.DSDBM_DATA_ACQUISITION_PROFILE_LABEL_VIRTUAL.get_ValueStringUnsafe(RecordNumber)); }
		set { this.Parent.DSDBM_DATA_ACQUISITION_PROFILE_LABEL_VIRTUAL.set_ValueStringUnsafe(RecordNumber,value); }
	}
}//class DSDBM_DATA_ACQUISITION_PROFILESRow


/* CLASS NAME : DSDBM_DATA_ACQUISITION_INPUT_CONFIGURATION */
public class DSDBM_DATA_ACQUISITION_INPUT_CONFIGURATION : DataSchemaItem<DSDBM_DATA_ACQUISITION_INPUT_CONFIGURATIONRow>
{
	/// <summary>
	/// There are five column handles. The profile id column lets input records be grouped under a
	/// profile by value.
	/// </summary>
	public readonly IdbField DSDBM_DATA_ACQUISITION_INPUT_PROFILE_ID;
	public readonly IdbField DSDBM_DATA_ACQUISITION_INPUT;
	public readonly IdbField DSDBM_DATA_ACQUISITION_INPUT_ACTIVE_STATE_CODE;
	public readonly IdbField DSDBM_DATA_ACQUISITION_INPUT_INACTIVE_STATE_CODE;
	public readonly IdbField DSDBM_DATA_ACQUISITION_INPUT_IS_TRIGGER;

	/// <summary>
	/// Item id 197 goes to the base before the five column lookups.
	/// </summary>
	public DSDBM_DATA_ACQUISITION_INPUT_CONFIGURATION(IdbPartition partition) :
		base(197, partition) /*base(schemaItemId, partition) */
	{
		DSDBM_DATA_ACQUISITION_INPUT_PROFILE_ID = GetField("DSDBM_DATA_ACQUISITION_INPUT_PROFILE_ID");
		DSDBM_DATA_ACQUISITION_INPUT = GetField("DSDBM_DATA_ACQUISITION_INPUT");
		DSDBM_DATA_ACQUISITION_INPUT_ACTIVE_STATE_CODE = GetField("DSDBM_DATA_ACQUISITION_INPUT_ACTIVE_STATE_CODE");
		DSDBM_DATA_ACQUISITION_INPUT_INACTIVE_STATE_CODE = GetField("DSDBM_DATA_ACQUISITION_INPUT_INACTIVE_STATE_CODE");
		DSDBM_DATA_ACQUISITION_INPUT_IS_TRIGGER = GetField("DSDBM_DATA_ACQUISITION_INPUT_IS_TRIGGER");
	}

}//class DSDBM_DATA_ACQUISITION_INPUT_CONFIGURATION

/* CLASS NAME : DSDBM_DATA_ACQUISITION_INPUT_CONFIGURATIONRow */
public class DSDBM_DATA_ACQUISITION_INPUT_CONFIGURATIONRow : Row<DSDBM_DATA_ACQUISITION_INPUT_CONFIGURATION>
{
	/// <summary>
	/// A plain Int32 link value. No lookup or validation against the profiles table happens here.
	/// </summary>
	public Int32 DSDBM_DATA_ACQUISITION_INPUT_PROFILE_ID
	{
		get { return (this.Parent.DSDBM_DATA_ACQUISITION_INPUT_PROFILE_ID.get_ValueLongUnsafe(RecordNumber)); }
		set { this.Parent.DSDBM_DATA_ACQUISITION_INPUT_PROFILE_ID.set_ValueLongUnsafe(RecordNumber,value); }
	}
	/// <summary>
	/// The input selector is stored as Int32 and cast to dsdbm_dataAcquisitionInput_t without a
	/// range check.
	/// </summary>
	public dsdbm_dataAcquisitionInput_t DSDBM_DATA_ACQUISITION_INPUT
	{
		get { return (dsdbm_dataAcquisitionInput_t)this.Parent.DSDBM_DATA_ACQUISITION_INPUT.get_ValueLongUnsafe(RecordNumber); }
		set { this.Parent.DSDBM_DATA_ACQUISITION_INPUT.set_ValueLongUnsafe(RecordNumber, (Int32)value); }
	}
	/// <summary>
	/// The active and inactive state codes are separate Int32 columns. The same number may be
	/// stored in both.
	/// </summary>
	public Int32 DSDBM_DATA_ACQUISITION_INPUT_ACTIVE_STATE_CODE
	{
		get { return (this.Parent.DSDBM_DATA_ACQUISITION_INPUT_ACTIVE_STATE_CODE.get_ValueLongUnsafe(RecordNumber)); }
		set { this.Parent.DSDBM_DATA_ACQUISITION_INPUT_ACTIVE_STATE_CODE.set_ValueLongUnsafe(RecordNumber,value); }
	}
	public Int32 DSDBM_DATA_ACQUISITION_INPUT_INACTIVE_STATE_CODE
	{
		get { return (this.Parent.DSDBM_DATA_ACQUISITION_INPUT_INACTIVE_STATE_CODE.get_ValueLongUnsafe(RecordNumber)); }
		set { this.Parent.DSDBM_DATA_ACQUISITION_INPUT_INACTIVE_STATE_CODE.set_ValueLongUnsafe(RecordNumber,value); }
	}
	/// <summary>
	/// This is a yes/no enum rather than bool. Any stored Int32 is cast to dsdbm_yesNo_t, including
	/// numbers outside its named members.
	/// </summary>
	public dsdbm_yesNo_t DSDBM_DATA_ACQUISITION_INPUT_IS_TRIGGER
	{
		get { return (dsdbm_yesNo_t)this.Parent.DSDBM_DATA_ACQUISITION_INPUT_IS_TRIGGER.get_ValueLongUnsafe(RecordNumber); }
		set { this.Parent.DSDBM_DATA_ACQUISITION_INPUT_IS_TRIGGER.set_ValueLongUnsafe(RecordNumber, (Int32)value); }
	}
}//class DSDBM_DATA_ACQUISITION_INPUT_CONFIGURATIONRow


/* CLASS NAME : DSDBM_DATA_ACQUISITION_INPUT_STATE_CODES */
public class DSDBM_DATA_ACQUISITION_INPUT_STATE_CODES : DataSchemaItem<DSDBM_DATA_ACQUISITION_INPUT_STATE_CODESRow>
{
	/// <summary>
	/// There are two columns: a numeric code id and its text description.
	/// </summary>
	public readonly IdbField DSDBM_DATA_ACQUISITION_INPUT_STATE_CODE_ID;
	public readonly IdbField DSDBM_DATA_ACQUISITION_INPUT_STATE_CODE_DESCRIPTION;

	/// <summary>
	/// Item id 198 goes to the base. This is the smallest item here, with two lookups.
	/// </summary>
	public DSDBM_DATA_ACQUISITION_INPUT_STATE_CODES(IdbPartition partition) :
		base(198, partition) /*base(schemaItemId, partition) */
	{
		DSDBM_DATA_ACQUISITION_INPUT_STATE_CODE_ID = GetField("DSDBM_DATA_ACQUISITION_INPUT_STATE_CODE_ID");
		DSDBM_DATA_ACQUISITION_INPUT_STATE_CODE_DESCRIPTION = GetField("DSDBM_DATA_ACQUISITION_INPUT_STATE_CODE_DESCRIPTION");
	}

}//class DSDBM_DATA_ACQUISITION_INPUT_STATE_CODES

/* CLASS NAME : DSDBM_DATA_ACQUISITION_INPUT_STATE_CODESRow */
public class DSDBM_DATA_ACQUISITION_INPUT_STATE_CODESRow : Row<DSDBM_DATA_ACQUISITION_INPUT_STATE_CODES>
{
	/// <summary>
	/// The code id is a plain Int32. Duplicate ids are not checked here.
	/// </summary>
	public Int32 DSDBM_DATA_ACQUISITION_INPUT_STATE_CODE_ID
	{
		get { return (this.Parent.DSDBM_DATA_ACQUISITION_INPUT_STATE_CODE_ID.get_ValueLongUnsafe(RecordNumber)); }
		set { this.Parent.DSDBM_DATA_ACQUISITION_INPUT_STATE_CODE_ID.set_ValueLongUnsafe(RecordNumber,value); }
	}
	/// <summary>
	/// The description is a string stored as given. An empty or null value is passed to the field
	/// unchanged.
	/// </summary>
	public String DSDBM_DATA_ACQUISITION_INPUT_STATE_CODE_DESCRIPTION
	{
		get { return (this.Parent.DSDBM_DATA_ACQUISITION_INPUT_STATE_CODE_DESCRIPTION.get_ValueStringUnsafe(RecordNumber)); }
		set { this.Parent.DSDBM_DATA_ACQUISITION_INPUT_STATE_CODE_DESCRIPTION.set_ValueStringUnsafe(RecordNumber,value); }
	}
}//class DSDBM_DATA_ACQUISITION_INPUT_STATE_CODESRow


/* CLASS NAME : DSDBM_DATA_ACQUISITION_INPUT_CONFIGURATION_VIRTUAL */
public class DSDBM_DATA_ACQUISITION_INPUT_CONFIGURATION_VIRTUAL : DataSchemaItem<DSDBM_DATA_ACQUISITION_INPUT_CONFIGURATION_VIRTUALRow>
{
	/// <summary>
	/// These are the same five column names as DSDBM_DATA_ACQUISITION_INPUT_CONFIGURATION. They are
	/// resolved separately, against this item's own id.
	/// </summary>
	public readonly IdbField DSDBM_DATA_ACQUISITION_INPUT_PROFILE_ID;
	public readonly IdbField DSDBM_DATA_ACQUISITION_INPUT;
	public readonly IdbField DSDBM_DATA_ACQUISITION_INPUT_ACTIVE_STATE_CODE;
	public readonly IdbField DSDBM_DATA_ACQUISITION_INPUT_INACTIVE_STATE_CODE;
	public readonly IdbField DSDBM_DATA_ACQUISITION_INPUT_IS_TRIGGER;

	/// <summary>
	/// Item id 1197 is 1000 above the 197 of the non-virtual input configuration. The handles
	/// therefore belong to a different schema item even though the names match.
	/// </summary>
	public DSDBM_DATA_ACQUISITION_INPUT_CONFIGURATION_VIRTUAL(IdbPartition partition) :
		base(1197, partition) /*base(schemaItemId, partition) */
	{
		// These lookup strings are identical to the non-virtual table's. Renaming a column there
		// does not rename it here.
		DSDBM_DATA_ACQUISITION_INPUT_PROFILE_ID = GetField("DSDBM_DATA_ACQUISITION_INPUT_PROFILE_ID");
		DSDBM_DATA_ACQUISITION_INPUT = GetField("DSDBM_DATA_ACQUISITION_INPUT");
		DSDBM_DATA_ACQUISITION_INPUT_ACTIVE_STATE_CODE = GetField("DSDBM_DATA_ACQUISITION_INPUT_ACTIVE_STATE_CODE");
		DSDBM_DATA_ACQUISITION_INPUT_INACTIVE_STATE_CODE = GetField("DSDBM_DATA_ACQUISITION_INPUT_INACTIVE_STATE_CODE");
		DSDBM_DATA_ACQUISITION_INPUT_IS_TRIGGER = GetField("DSDBM_DATA_ACQUISITION_INPUT_IS_TRIGGER");
	}

}//class DSDBM_DATA_ACQUISITION_INPUT_CONFIGURATION_VIRTUAL

/* CLASS NAME : DSDBM_DATA_ACQUISITION_INPUT_CONFIGURATION_VIRTUALRow */
public class DSDBM_DATA_ACQUISITION_INPUT_CONFIGURATION_VIRTUALRow : Row<DSDBM_DATA_ACQUISITION_INPUT_CONFIGURATION_VIRTUAL>
{
	/// <summary>
	/// The property set mirrors the non-virtual row one for one. Code that copies between the two
	/// can map each property by name.
	/// </summary>
	public Int32 DSDBM_DATA_ACQUISITION_INPUT_PROFILE_ID
	{
		get { return (this.Parent.DSDBM_DATA_ACQUISITION_INPUT_PROFILE_ID.get_ValueLongUnsafe(RecordNumber)); }
		set { this.Parent.DSDBM_DATA_ACQUISITION_INPUT_PROFILE_ID.set_ValueLongUnsafe(RecordNumber,value); }
	}
	/// <summary>
	/// The same enum cast applies as in the non-virtual row. No validation is done, and the setter
	/// stores the numeric value.
	/// </summary>
	public dsdbm_dataAcquisitionInput_t DSDBM_DATA_ACQUISITION_INPUT
	{
		get { return (dsdbm_dataAcquisitionInput_t)this.Parent.DSDBM_DATA_ACQUISITION_INPUT.get_ValueLongUnsafe(RecordNumber); }
		set { this.Parent.DSDBM_DATA_ACQUISITION_INPUT.set_ValueLongUnsafe(RecordNumber, (Int32)value); }
	}
	public Int32 DSDBM_DATA_ACQUISITION_INPUT_ACTIVE_STATE_CODE
	{
		get { return (this.Parent.DSDBM_DATA_ACQUISITION_INPUT_ACTIVE_STATE_CODE.get_ValueLongUnsafe(RecordNumber)); }
		set { this.Parent.DSDBM_DATA_ACQUISITION_INPUT_ACTIVE_STATE_CODE.set_ValueLongUnsafe(RecordNumber,value); }
	}
	public Int32 DSDBM_DATA_ACQUISITION_INPUT_INACTIVE_STATE_CODE
	{
		get { return (this.Parent.DSDBM_DATA_ACQUISITION_INPUT_INACTIVE_STATE_CODE.get_ValueLongUnsafe(RecordNumber)); }
		set { this.Parent.DSDBM_DATA_ACQUISITION_INPUT_INACTIVE_STATE_CODE.set_ValueLongUnsafe(RecordNumber,value); }
	}
	/// <summary>
	/// The same yes/no cast applies here. A stored number with no named member is returned as that
	/// bare value.
	/// </summary>
	public dsdbm_yesNo_t DSDBM_DATA_ACQUISITION_INPUT_IS_TRIGGER
	{
		get { return (dsdbm_yesNo_t)this.Parent.DSDBM_DATA_ACQUISITION_INPUT_IS_TRIGGER.get_ValueLongUnsafe(RecordNumber); }
		set { this.Parent.DSDBM_DATA_ACQUISITION_INPUT_IS_TRIGGER.set_ValueLongUnsafe(RecordNumber, (Int32)value); }
	}
}//class DSDBM_DATA_ACQUISITION_INPUT_CONFIGURATION_VIRTUALRow



}
