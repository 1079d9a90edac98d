/*
 * Typed read and write access to records kept in an IdbPartition, grouped into nine pairs of
 * classes. In each pair, a DataSchemaItem subclass passes an integer and the partition to its base
 * constructor and then looks up its IdbField handles by name, once. A matching Row subclass
 * exposes one property per handle and reaches the handles through Parent, addressing its own
 * record with RecordNumber. Rows keep no values of their own, so every get or set goes straight to
 * the field handle. Enum values are stored as integers, text goes through the string accessors,
 * and PIN codes go through the number-list accessors as VLong.
 */
using Types;
using ComVectorLib1;

namespace Garteno.DataSchema.Head
{
#region DSDBM_GPS_DISPLAY_OPTIONS

	/// <summary>
	/// Schema item with a single field. Its rows read and write that field as a uichwm_gpsScroll_t
	/// value.
	/// </summary>
	public class DSDBM_GPS_DISPLAY_OPTIONS : DataSchemaItem<DSDBM_GPS_DISPLAY_OPTIONSRow>
	{
		/// <summary>
		/// The handle is resolved once in the constructor and is readonly after that, so every row
		/// of this item works through this same handle.
		/// </summary>
		public readonly IdbField DSDBM_GPS_DISPLAY_OPTION;

		/// <summary>
		/// Each item in this file passes a different integer to the base constructor: 70, 81, 82,
		/// 83, 85, 86, 87, 89 and 90. Keep that value and the partition together when adding or
		/// copying an item.
		/// </summary>
		public DSDBM_GPS_DISPLAY_OPTIONS(IdbPartition partition) : base(70, partition)
		{
			// The lookup is by name, so the string must match the stored field name exactly.
			// Renaming the C# member is harmless, but changing the string changes which field is
			// bound.
			DSDBM_GPS_DISPLAY_OPTION = GetField("DSDBM_GPS_DISPLAY_OPTION");
		}
	}

	/// <summary>
	/// Row view over one record of DSDBM_GPS_DISPLAY_OPTIONS. The record it reads and writes is
	/// chosen only by RecordNumber.
	/// </summary>
	public class DSDBM_GPS_DISPLAY_OPTIONSRow : Row<DSDBM_GPS_DISPLAY_OPTIONS>
	{
		/// <summary>
		/// The value is stored as an integer and converted to and from the enum on each access.
		/// </summary>
		public uichwm_gpsScroll_t DSDBM_GPS_DISPLAY_OPTION
		{
			// A C# cast from an integer to an enum does not check that the value is defined. A
			// stored 7 with no matching member comes back as (uichwm_gpsScroll_t)7, so callers
			// that switch on the result need a default case.
			get { return (uichwm_gpsScroll_t)Parent.DSDBM_GPS_DISPLAY_OPTION.get_ValueLongUnsafe(RecordNumber); }
			// Writes the enum's numeric value back to the same record. The handle is shared, so
			// the change is visible to any other row object that uses the same RecordNumber.
			set { Parent.DSDBM_GPS_DISPLAY_OPTION.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
	}

#endregion

#region DSDBM_MENU_TITLE_STRINGS

	/// <summary>
	/// Schema item pairing the text of a menu title with an enable flag for a custom title.
	/// </summary>
	public class DSDBM_MENU_TITLE_STRINGS : DataSchemaItem<DSDBM_MENU_TITLE_STRINGSRow>
	{
		public readonly IdbField DSDBM_MENU_TITLE_STRINGS_STRING;
		public readonly IdbField DSDBM_CUSTOM_MENU_TITLE_STRING_DEFINED;

		/// <summary>
		/// Both handles are looked up before the constructor returns, so rows can read either field
		/// as soon as the item exists.
		/// </summary>
		public DSDBM_MENU_TITLE_STRINGS(IdbPartition partition) : base(81, partition)
		{
			DSDBM_MENU_TITLE_STRINGS_STRING = GetField("DSDBM_MENU_TITLE_STRINGS_STRING");
			DSDBM_CUSTOM_MENU_TITLE_STRING_DEFINED = GetField("DSDBM_CUSTOM_MENU_TITLE_STRING_DEFINED");
		}
	}

	/// <summary>
	/// The text and the flag are separate fields. Setting the string leaves
	/// DSDBM_CUSTOM_MENU_TITLE_STRING_DEFINED unchanged, and the reverse is also true, so callers
	/// must update both when both need to change.
	/// </summary>
	public class DSDBM_MENU_TITLE_STRINGSRow : Row<DSDBM_MENU_TITLE_STRINGS>
	{
		public string DSDBM_MENU_TITLE_STRINGS_STRING
		{
			get { return Parent.DSDBM_MENU_TITLE_STRINGS_STRING.get_ValueStringUnsafe(RecordNumber); }
			set { Parent.DSDBM_MENU_TITLE_STRINGS_STRING.set_ValueStringUnsafe(RecordNumber, value); }
		}
		/// <summary>
		/// The flag is an integer cast to dsdbm_enable_t in the same way as the other enable fields
		/// in this file, with no range check.
		/// </summary>
		public dsdbm_enable_t DSDBM_CUSTOM_MENU_TITLE_STRING_DEFINED
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_CUSTOM_MENU_TITLE_STRING_DEFINED.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_CUSTOM_MENU_TITLE_STRING_DEFINED.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
	}

#endregion

#region DSDBM_SOFTKEY_STRINGS

	/// <summary>
	/// Schema item for softkey text. It adds a third field, a uichwm_softKeyStringId_t, alongside
	/// the text and the custom-defined flag.
	/// </summary>
	public class DSDBM_SOFTKEY_STRINGS : DataSchemaItem<DSDBM_SOFTKEY_STRINGSRow>
	{
		public readonly IdbField DSDBM_SOFTKEY_STRINGS_STRING;
		public readonly IdbField DSDBM_CUSTOM_SOFTKEY_STRING_DEFINED;
		public readonly IdbField DSDBM_SOFTKEY_STRING_ID;

		/// <summary>
		/// The three handles are looked up in order of declaration. The order does not matter for
		/// correctness, because each lookup uses only its own name.
		/// </summary>
		public DSDBM_SOFTKEY_STRINGS(IdbPartition partition) : base(82, partition)
		{
			DSDBM_SOFTKEY_STRINGS_STRING = GetField("DSDBM_SOFTKEY_STRINGS_STRING");
			DSDBM_CUSTOM_SOFTKEY_STRING_DEFINED = GetField("DSDBM_CUSTOM_SOFTKEY_STRING_DEFINED");
			DSDBM_SOFTKEY_STRING_ID = GetField("DSDBM_SOFTKEY_STRING_ID");
		}
	}

	/// <summary>
	/// Row view over one softkey record. The three properties read and write independently, and
	/// none of them checks the others.
	/// </summary>
	public class DSDBM_SOFTKEY_STRINGSRow : Row<DSDBM_SOFTKEY_STRINGS>
	{
		public string DSDBM_SOFTKEY_STRINGS_STRING
		{
			get { return Parent.DSDBM_SOFTKEY_STRINGS_STRING.get_ValueStringUnsafe(RecordNumber); }
			set { Parent.DSDBM_SOFTKEY_STRINGS_STRING.set_ValueStringUnsafe(RecordNumber, value); }
		}
		public dsdbm_enable_t DSDBM_CUSTOM_SOFTKEY_STRING_DEFINED
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_CUSTOM_SOFTKEY_STRING_DEFINED.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_CUSTOM_SOFTKEY_STRING_DEFINED.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		/// <summary>
		/// The identifier is kept as an integer in the record and cast to uichwm_softKeyStringId_t
		/// on read. Nothing here ties it to the text stored in the same record.
		/// </summary>
		public uichwm_softKeyStringId_t DSDBM_SOFTKEY_STRING_ID
		{
			get { return (uichwm_softKeyStringId_t)Parent.DSDBM_SOFTKEY_STRING_ID.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_SOFTKEY_STRING_ID.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
	}

#endregion

#region DSDBM_IDLE_DISPLAY_BEHAVIOUR

	/// <summary>
	/// The largest item in this file, with thirteen field handles for idle-display settings. Ten of
	/// its row properties are enums and three are plain integers.
	/// </summary>
	public class DSDBM_IDLE_DISPLAY_BEHAVIOUR : DataSchemaItem<DSDBM_IDLE_DISPLAY_BEHAVIOURRow>
	{
		public readonly IdbField DSDBM_CONV_QUICK_ACCESS_MENU;
		public readonly IdbField DSDBM_CONV_ZONE_LABEL_DISPLAY_IN_IDLE;
		public readonly IdbField DSDBM_CONV_ZONE_ICON_DISPLAY_IN_IDLE;
		public readonly IdbField DSDBM_CONV_RSSI_DISPLAY_IN_IDLE;
		public readonly IdbField DSDBM_CONV_LSK_ACCESS_MENU;
		public readonly IdbField DSDBM_APCO_RSK_ACCESS_MENU;
		public readonly IdbField DSDBM_CONV_CAPTURED_CHANNEL_GROUP_LABEL_DISPLAY;
		/// <summary>
		/// One of the three fields that its row exposes as a raw int, not an enum.
		/// </summary>
		public readonly IdbField DSDBM_HIDE_ICONS_DURATION;
		public readonly IdbField DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE;
		public readonly IdbField DSDBM_IDLE_DISPLAY_CALL_QUEUE;
		public readonly IdbField DSDBM_DISPLAY_LAST_DIALLED_CALL;
		public readonly IdbField DSDBM_LAST_DIALLED_CALL_DISPLAY_TIME;
		public readonly IdbField DSDBM_LAST_DIALLED_CALL_PTT_TAP_TIME;

		/// <summary>
		/// Every one of the thirteen handles must be assigned here, because readonly fields cannot
		/// be set anywhere outside the constructor.
		/// </summary>
		public DSDBM_IDLE_DISPLAY_BEHAVIOUR(IdbPartition partition) : base(83, partition)
		{
			DSDBM_CONV_QUICK_ACCESS_MENU = GetField("DSDBM_CONV_QUICK_ACCESS_MENU");
			DSDBM_CONV_ZONE_LABEL_DISPLAY_IN_IDLE = GetField("DSDBM_CONV_ZONE_LABEL_DISPLAY_IN_IDLE");
			DSDBM_CONV_ZONE_ICON_DISPLAY_IN_IDLE = GetField("DSDBM_CONV_ZONE_ICON_DISPLAY_IN_IDLE");
			DSDBM_CONV_RSSI_DISPLAY_IN_IDLE = GetField("DSDBM_CONV_RSSI_DISPLAY_IN_IDLE");
			DSDBM_CONV_LSK_ACCESS_MENU = GetField("DSDBM_CONV_LSK_ACCESS_MENU");
			DSDBM_APCO_RSK_ACCESS_MENU = GetField("DSDBM_APCO_RSK_ACCESS_MENU");
			DSDBM_CONV_CAPTURED_CHANNEL_GROUP_LABEL_DISPLAY = GetField("DSDBM_CONV_CAPTURED_CHANNEL_GROUP_LABEL_DISPLAY");
			DSDBM_HIDE_ICONS_DURATION = GetField("DSDBM_HIDE_ICONS_DURATION");
			DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE = GetField("DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE");
			DSDBM_IDLE_DISPLAY_CALL_QUEUE = GetField("DSDBM_IDLE_DISPLAY_CALL_QUEUE");
			DSDBM_DISPLAY_LAST_DIALLED_CALL = GetField("DSDBM_DISPLAY_LAST_DIALLED_CALL");
			DSDBM_LAST_DIALLED_CALL_DISPLAY_TIME = GetField("DSDBM_LAST_DIALLED_CALL_DISPLAY_TIME");
			DSDBM_LAST_DIALLED_CALL_PTT_TAP_TIME = GetField("DSDBM_LAST_DIALLED_CALL_PTT_TAP_TIME");
		}
	}

	/// <summary>
	/// Row view over one idle-display record. The int properties pass values through unchanged, and
	/// the enum properties cast in both directions, so no property limits the range of what is
	/// written.
	/// </summary>
	public class DSDBM_IDLE_DISPLAY_BEHAVIOURRow : Row<DSDBM_IDLE_DISPLAY_BEHAVIOUR>
	{
		public uichwm_convQuickAccessMenu_t DSDBM_CONV_QUICK_ACCESS_MENU
		{
			get { return (uichwm_convQuickAccessMenu_t)Parent.DSDBM_CONV_QUICK_ACCESS_MENU.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_CONV_QUICK_ACCESS_MENU.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		public dsdbm_enable_t DSDBM_CONV_ZONE_LABEL_DISPLAY_IN_IDLE
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_CONV_ZONE_LABEL_DISPLAY_IN_IDLE.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_CONV_ZONE_LABEL_DISPLAY_IN_IDLE.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		public dsdbm_enable_t DSDBM_CONV_ZONE_ICON_DISPLAY_IN_IDLE
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_CONV_ZONE_ICON_DISPLAY_IN_IDLE.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_CONV_ZONE_ICON_DISPLAY_IN_IDLE.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		public dsdbm_enable_t DSDBM_CONV_RSSI_DISPLAY_IN_IDLE
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_CONV_RSSI_DISPLAY_IN_IDLE.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_CONV_RSSI_DISPLAY_IN_IDLE.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		public uichwm_convLskAccessMenu_t DSDBM_CONV_LSK_ACCESS_MENU
		{
			get { return (uichwm_convLskAccessMenu_t)Parent.DSDBM_CONV_LSK_ACCESS_MENU.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_CONV_LSK_ACCESS_MENU.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		public uichwm_apcoRskAccessMenu_t DSDBM_APCO_RSK_ACCESS_MENU
		{
			get { return (uichwm_apcoRskAccessMenu_t)Parent.DSDBM_APCO_RSK_ACCESS_MENU.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_APCO_RSK_ACCESS_MENU.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		public dsdbm_enable_t DSDBM_CONV_CAPTURED_CHANNEL_GROUP_LABEL_DISPLAY
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_CONV_CAPTURED_CHANNEL_GROUP_LABEL_DISPLAY.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_CONV_CAPTURED_CHANNEL_GROUP_LABEL_DISPLAY.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		/// <summary>
		/// Stored and returned as a plain integer. This property does no conversion of units and no
		/// clamping, so a negative or very large value is written exactly as given.
		/// </summary>
		public int DSDBM_HIDE_ICONS_DURATION
		{
			get { return Parent.DSDBM_HIDE_ICONS_DURATION.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_HIDE_ICONS_DURATION.set_ValueLongUnsafe(RecordNumber, value); }
		}
		public dsdbm_enable_t DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_CHANNEL_GROUP_NUMBER_DISPLAY_IN_IDLE.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		public dsdbm_enable_t DSDBM_IDLE_DISPLAY_CALL_QUEUE
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_IDLE_DISPLAY_CALL_QUEUE.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_IDLE_DISPLAY_CALL_QUEUE.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		/// <summary>
		/// Stored as an integer and read back as dsdbm_displayLastDialledCall_t.
		/// DSDBM_LAST_DIALLED_CALL_DISPLAY_TIME and DSDBM_LAST_DIALLED_CALL_PTT_TAP_TIME are
		/// separate int fields with their own handles.
		/// </summary>
		public dsdbm_displayLastDialledCall_t DSDBM_DISPLAY_LAST_DIALLED_CALL
		{
			get { return (dsdbm_displayLastDialledCall_t)Parent.DSDBM_DISPLAY_LAST_DIALLED_CALL.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_DISPLAY_LAST_DIALLED_CALL.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		public int DSDBM_LAST_DIALLED_CALL_DISPLAY_TIME
		{
			get { return Parent.DSDBM_LAST_DIALLED_CALL_DISPLAY_TIME.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_LAST_DIALLED_CALL_DISPLAY_TIME.set_ValueLongUnsafe(RecordNumber, value); }
		}
		public int DSDBM_LAST_DIALLED_CALL_PTT_TAP_TIME
		{
			get { return Parent.DSDBM_LAST_DIALLED_CALL_PTT_TAP_TIME.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_LAST_DIALLED_CALL_PTT_TAP_TIME.set_ValueLongUnsafe(RecordNumber, value); }
		}
	}

#endregion

#region DSDBM_DIALLING

	/// <summary>
	/// Schema item with a single field, which its rows read as a uichwm_convDefaultDialling_t.
	/// </summary>
	public class DSDBM_DIALLING : DataSchemaItem<DSDBM_DIALLINGRow>
	{
		public readonly IdbField DSDBM_CONV_DEFAULT_DIALLING;

		public DSDBM_DIALLING(IdbPartition partition) : base(85, partition)
		{
			DSDBM_CONV_DEFAULT_DIALLING = GetField("DSDBM_CONV_DEFAULT_DIALLING");
		}
	}

	/// <summary>
	/// Row view over one dialling record, using the same integer-to-enum pattern as the other
	/// enum-backed properties.
	/// </summary>
	public class DSDBM_DIALLINGRow : Row<DSDBM_DIALLING>
	{
		/// <summary>
		/// An undefined integer stored in this field still comes back as a value of this enum type,
		/// because the cast does not validate it.
		/// </summary>
		public uichwm_convDefaultDialling_t DSDBM_CONV_DEFAULT_DIALLING
		{
			get { return (uichwm_convDefaultDialling_t)Parent.DSDBM_CONV_DEFAULT_DIALLING.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_CONV_DEFAULT_DIALLING.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
	}

#endregion

#region DSDBM_SECURITY_LOCK

	/// <summary>
	/// Schema item with eight fields for the two locks: an enable flag and a VLong code for each,
	/// plus four single pin-entry-key fields.
	/// </summary>
	public class DSDBM_SECURITY_LOCK : DataSchemaItem<DSDBM_SECURITY_LOCKRow>
	{
		public readonly IdbField DSDBM_SECURITY_LOCK_SETTING;
		public readonly IdbField DSDBM_SECURITY_LOCK_PIN_CODE;
		public readonly IdbField DSDBM_TECHNICIAN_ACCESS_LOCK_SETTING;
		public readonly IdbField DSDBM_TECHNICIAN_ACCESS_PIN_CODE;
		public readonly IdbField DSDBM_TECHNICIAN_ACCESS_PIN1;
		public readonly IdbField DSDBM_TECHNICIAN_ACCESS_PIN2;
		public readonly IdbField DSDBM_TECHNICIAN_ACCESS_PIN3;
		public readonly IdbField DSDBM_TECHNICIAN_ACCESS_PIN4;

		/// <summary>
		/// All eight handles are looked up by name here. The four PIN handles differ only in their
		/// numeric suffix, so a typo in one name would bind the wrong field.
		/// </summary>
		public DSDBM_SECURITY_LOCK(IdbPartition partition) : base(86, partition)
		{
			DSDBM_SECURITY_LOCK_SETTING = GetField("DSDBM_SECURITY_LOCK_SETTING");
			DSDBM_SECURITY_LOCK_PIN_CODE = GetField("DSDBM_SECURITY_LOCK_PIN_CODE");
			DSDBM_TECHNICIAN_ACCESS_LOCK_SETTING = GetField("DSDBM_TECHNICIAN_ACCESS_LOCK_SETTING");
			DSDBM_TECHNICIAN_ACCESS_PIN_CODE = GetField("DSDBM_TECHNICIAN_ACCESS_PIN_CODE");
			DSDBM_TECHNICIAN_ACCESS_PIN1 = GetField("DSDBM_TECHNICIAN_ACCESS_PIN1");
			DSDBM_TECHNICIAN_ACCESS_PIN2 = GetField("DSDBM_TECHNICIAN_ACCESS_PIN2");
			DSDBM_TECHNICIAN_ACCESS_PIN3 = GetField("DSDBM_TECHNICIAN_ACCESS_PIN3");
			DSDBM_TECHNICIAN_ACCESS_PIN4 = GetField("DSDBM_TECHNICIAN_ACCESS_PIN4");
		}
	}

	/// <summary>
	/// Row view over one security-lock record. The lock settings, the VLong codes and the four
	/// per-key fields are all stored separately.
	/// </summary>
	public class DSDBM_SECURITY_LOCKRow : Row<DSDBM_SECURITY_LOCK>
	{
		public dsdbm_enable_t DSDBM_SECURITY_LOCK_SETTING
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_SECURITY_LOCK_SETTING.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_SECURITY_LOCK_SETTING.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		/// <summary>
		/// Reads and writes use the number-list accessors, not the long accessors. The value
		/// therefore travels as a VLong, not as an int or an enum.
		/// </summary>
		public VLong DSDBM_SECURITY_LOCK_PIN_CODE
		{
			get { return Parent.DSDBM_SECURITY_LOCK_PIN_CODE.get_ValueNumListUnsafe(RecordNumber); }
			set { Parent.DSDBM_SECURITY_LOCK_PIN_CODE.set_ValueNumListUnsafe(RecordNumber, value); }
		}
		public dsdbm_enable_t DSDBM_TECHNICIAN_ACCESS_LOCK_SETTING
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_TECHNICIAN_ACCESS_LOCK_SETTING.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_TECHNICIAN_ACCESS_LOCK_SETTING.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		public VLong DSDBM_TECHNICIAN_ACCESS_PIN_CODE
		{
			get { return Parent.DSDBM_TECHNICIAN_ACCESS_PIN_CODE.get_ValueNumListUnsafe(RecordNumber); }
			set { Parent.DSDBM_TECHNICIAN_ACCESS_PIN_CODE.set_ValueNumListUnsafe(RecordNumber, value); }
		}
		/// <summary>
		/// Each of PIN1 to PIN4 is its own integer field cast to uichum_pinEntryKey_t. Writing
		/// these does not change DSDBM_TECHNICIAN_ACCESS_PIN_CODE, and writing that VLong does not
		/// change these.
		/// </summary>
		public uichum_pinEntryKey_t DSDBM_TECHNICIAN_ACCESS_PIN1
		{
			get { return (uichum_pinEntryKey_t)Parent.DSDBM_TECHNICIAN_ACCESS_PIN1.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_TECHNICIAN_ACCESS_PIN1.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		public uichum_pinEntryKey_t DSDBM_TECHNICIAN_ACCESS_PIN2
		{
			get { return (uichum_pinEntryKey_t)Parent.DSDBM_TECHNICIAN_ACCESS_PIN2.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_TECHNICIAN_ACCESS_PIN2.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		public uichum_pinEntryKey_t DSDBM_TECHNICIAN_ACCESS_PIN3
		{
			get { return (uichum_pinEntryKey_t)Parent.DSDBM_TECHNICIAN_ACCESS_PIN3.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_TECHNICIAN_ACCESS_PIN3.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		public uichum_pinEntryKey_t DSDBM_TECHNICIAN_ACCESS_PIN4
		{
			get { return (uichum_pinEntryKey_t)Parent.DSDBM_TECHNICIAN_ACCESS_PIN4.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_TECHNICIAN_ACCESS_PIN4.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
	}

#endregion

#region DSDBM_USER_PROGRAMMABILITY_LOCK

	/// <summary>
	/// Schema item pairing an enable flag with a VLong code, in the same layout as the security
	/// lock but with its own fields.
	/// </summary>
	public class DSDBM_USER_PROGRAMMABILITY_LOCK : DataSchemaItem<DSDBM_USER_PROGRAMMABILITY_LOCKRow>
	{
		public readonly IdbField DSDBM_USER_PROGRAMMABILITY_LOCK_SETTING;
		public readonly IdbField DSDBM_USER_PROGRAMMABILITY_LOCK_PIN_CODE;

		public DSDBM_USER_PROGRAMMABILITY_LOCK(IdbPartition partition) : base(87, partition)
		{
			DSDBM_USER_PROGRAMMABILITY_LOCK_SETTING = GetField("DSDBM_USER_PROGRAMMABILITY_LOCK_SETTING");
			DSDBM_USER_PROGRAMMABILITY_LOCK_PIN_CODE = GetField("DSDBM_USER_PROGRAMMABILITY_LOCK_PIN_CODE");
		}
	}

	/// <summary>
	/// Row view over one record of DSDBM_USER_PROGRAMMABILITY_LOCK. The flag and the code are read
	/// and written independently.
	/// </summary>
	public class DSDBM_USER_PROGRAMMABILITY_LOCKRow : Row<DSDBM_USER_PROGRAMMABILITY_LOCK>
	{
		public dsdbm_enable_t DSDBM_USER_PROGRAMMABILITY_LOCK_SETTING
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_USER_PROGRAMMABILITY_LOCK_SETTING.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_USER_PROGRAMMABILITY_LOCK_SETTING.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		/// <summary>
		/// Uses the number-list accessors, like the codes in DSDBM_SECURITY_LOCKRow, so the same
		/// VLong handling applies here.
		/// </summary>
		public VLong DSDBM_USER_PROGRAMMABILITY_LOCK_PIN_CODE
		{
			get { return Parent.DSDBM_USER_PROGRAMMABILITY_LOCK_PIN_CODE.get_ValueNumListUnsafe(RecordNumber); }
			set { Parent.DSDBM_USER_PROGRAMMABILITY_LOCK_PIN_CODE.set_ValueNumListUnsafe(RecordNumber, value); }
		}
	}

#endregion

#region DSDBM_MULTIPLE_REMOTE_DEVICES

	/// <summary>
	/// Schema item with four fields. Three of them are enable flags, and one is a count exposed as
	/// a plain int.
	/// </summary>
	public class DSDBM_MULTIPLE_REMOTE_DEVICES : DataSchemaItem<DSDBM_MULTIPLE_REMOTE_DEVICESRow>
	{
		public readonly IdbField DSDBM_MASTER_CONTROL_HEAD;
		public readonly IdbField DSDBM_NUMBER_OF_TORSOS_IN_SYSTEM;
		public readonly IdbField DSDBM_ROUTE_TX_AUDIO_TO_OTHER_HEADS;
		public readonly IdbField DSDBM_STARTUP_ON_LAST_POWERED_UP_TORSO;

		public DSDBM_MULTIPLE_REMOTE_DEVICES(IdbPartition partition) : base(89, partition)
		{
			DSDBM_MASTER_CONTROL_HEAD = GetField("DSDBM_MASTER_CONTROL_HEAD");
			DSDBM_NUMBER_OF_TORSOS_IN_SYSTEM = GetField("DSDBM_NUMBER_OF_TORSOS_IN_SYSTEM");
			DSDBM_ROUTE_TX_AUDIO_TO_OTHER_HEADS = GetField("DSDBM_ROUTE_TX_AUDIO_TO_OTHER_HEADS");
			DSDBM_STARTUP_ON_LAST_POWERED_UP_TORSO = GetField("DSDBM_STARTUP_ON_LAST_POWERED_UP_TORSO");
		}
	}

	/// <summary>
	/// Row view over one record of DSDBM_MULTIPLE_REMOTE_DEVICES. Each property maps to exactly one
	/// handle on Parent.
	/// </summary>
	public class DSDBM_MULTIPLE_REMOTE_DEVICESRow : Row<DSDBM_MULTIPLE_REMOTE_DEVICES>
	{
		public dsdbm_enable_t DSDBM_MASTER_CONTROL_HEAD
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_MASTER_CONTROL_HEAD.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MASTER_CONTROL_HEAD.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		/// <summary>
		/// The count is written and read as given. The row does not check it against zero, a
		/// negative value or any upper limit.
		/// </summary>
		public int DSDBM_NUMBER_OF_TORSOS_IN_SYSTEM
		{
			get { return Parent.DSDBM_NUMBER_OF_TORSOS_IN_SYSTEM.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_NUMBER_OF_TORSOS_IN_SYSTEM.set_ValueLongUnsafe(RecordNumber, value); }
		}
		public dsdbm_enable_t DSDBM_ROUTE_TX_AUDIO_TO_OTHER_HEADS
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_ROUTE_TX_AUDIO_TO_OTHER_HEADS.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_ROUTE_TX_AUDIO_TO_OTHER_HEADS.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		public dsdbm_enable_t DSDBM_STARTUP_ON_LAST_POWERED_UP_TORSO
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_STARTUP_ON_LAST_POWERED_UP_TORSO.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_STARTUP_ON_LAST_POWERED_UP_TORSO.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
	}

#endregion

#region DSDBM_INFO_STRINGS

	/// <summary>
	/// Schema item for information strings, with two text fields, an enable flag and a
	/// uichwm_infoStringId_t identifier.
	/// </summary>
	public class DSDBM_INFO_STRINGS : DataSchemaItem<DSDBM_INFO_STRINGSRow>
	{
		public readonly IdbField DSDBM_INFO_STRINGS_STRING;
		public readonly IdbField DSDBM_CUSTOM_INFO_STRING_DEFINED;
		public readonly IdbField DSDBM_INFO_STRING_ID;
		public readonly IdbField DSDBM_INFO_STRINGS_CUSTOM_STRING;

		public DSDBM_INFO_STRINGS(IdbPartition partition) : base(90, partition)
		{
			DSDBM_INFO_STRINGS_STRING = GetField("DSDBM_INFO_STRINGS_STRING");
			DSDBM_CUSTOM_INFO_STRING_DEFINED = GetField("DSDBM_CUSTOM_INFO_STRING_DEFINED");
			DSDBM_INFO_STRING_ID = GetField("DSDBM_INFO_STRING_ID");
			DSDBM_INFO_STRINGS_CUSTOM_STRING = GetField("DSDBM_INFO_STRINGS_CUSTOM_STRING");
		}
	}

	/// <summary>
	/// Row view over one information-string record. The four properties share no logic, so each
	/// must be set on its own.
	/// </summary>
	public class DSDBM_INFO_STRINGSRow : Row<DSDBM_INFO_STRINGS>
	{
		public string DSDBM_INFO_STRINGS_STRING
		{
			get { return Parent.DSDBM_INFO_STRINGS_STRING.get_ValueStringUnsafe(RecordNumber); }
			set { Parent.DSDBM_INFO_STRINGS_STRING.set_ValueStringUnsafe(RecordNumber, value); }
		}
		public dsdbm_enable_t DSDBM_CUSTOM_INFO_STRING_DEFINED
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_CUSTOM_INFO_STRING_DEFINED.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_CUSTOM_INFO_STRING_DEFINED.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		public uichwm_infoStringId_t DSDBM_INFO_STRING_ID
		{
			get { return (uichwm_infoStringId_t)Parent.DSDBM_INFO_STRING_ID.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_INFO_STRING_ID.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		/// <summary>
		/// A second string field, separate from DSDBM_INFO_STRINGS_STRING and read through its own
		/// handle. Writing one of them leaves the other as it was.
		/// </summary>
		public string DSDBM_INFO_STRINGS_CUSTOM_STRING
		{
			get { return Parent.DSDBM_INFO_STRINGS_CUSTOM_STRING.get_ValueStringUnsafe(RecordNumber); }
			set { Parent.DSDBM_INFO_STRINGS_CUSTOM_STRING.set_ValueStringUnsafe(RecordNumber, value); }
		}
	}

#endregion
}
