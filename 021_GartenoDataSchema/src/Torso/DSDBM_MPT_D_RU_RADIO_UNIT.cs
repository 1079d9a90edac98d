/*
 * Maps one radio-unit table into typed C# access in two layers. DSDBM_MPT_D_RU_RADIO_UNIT resolves
 * each column once in its constructor, by exact name through GetField, and keeps the IdbField
 * handles in readonly fields. DSDBM_MPT_D_RU_RADIO_UNITRow holds no column data of its own: every
 * property reads or writes through its Parent's handle at its own RecordNumber. Many row objects
 * can therefore share the same handles and differ only by record number. Integer columns pass
 * straight through, text columns use the string accessors, and enum-typed columns are cast to and
 * from int on each access.
 */
using Garteno.DataSchema;
using Types;

namespace Garteno.DataSchema.Torso
{
    public class DSDBM_MPT_D_RU_RADIO_UNIT : DataSchemaItem<DSDBM_MPT_D_RU_RADIO_UNITRow>
    {
        #region Construction & Destruction

        /// <summary>
        /// The table ID is passed as a fixed number; it must match the table whose
        /// field names follow, or GetField below resolves names against the wrong table.
        /// </summary>
        public DSDBM_MPT_D_RU_RADIO_UNIT ( IdbPartition partition )
            : base ( 120, partition )
        {
            // Each lookup string is identical to the name of the field it fills, and the row
            // properties below depend on these fields being set. A column added to the row class
            // needs both a field and a lookup here.
            DSDBM_MPT_RADIO_UNIT_ID = GetField ( "DSDBM_MPT_RADIO_UNIT_ID" );
            DSDBM_MPT_ALIAS = GetField ( "DSDBM_MPT_ALIAS" );
            DSDBM_MPT_RADIO_ALIAS_USER_CONFIGURABLE = GetField ( "DSDBM_MPT_RADIO_ALIAS_USER_CONFIGURABLE" );
            DSDBM_MPT_INDIVIDUAL_CALL_MIN = GetField ( "DSDBM_MPT_INDIVIDUAL_CALL_MIN" );
            DSDBM_MPT_INDIVIDUAL_CALL_MAX = GetField ( "DSDBM_MPT_INDIVIDUAL_CALL_MAX" );
            DSDBM_MPT_GROUP_CALL_MIN = GetField ( "DSDBM_MPT_GROUP_CALL_MIN" );
            DSDBM_MPT_GROUP_CALL_MAX = GetField ( "DSDBM_MPT_GROUP_CALL_MAX" );
            DSDBM_MPT_RADIO_UNIT_CONTROL_CATEGORY = GetField ( "DSDBM_MPT_RADIO_UNIT_CONTROL_CATEGORY" );
            DSDBM_MPT_USER_GROUP_SELECT = GetField ( "DSDBM_MPT_USER_GROUP_SELECT" );
            DSDBM_MPT_HOME_ZONE = GetField ( "DSDBM_MPT_HOME_ZONE" );
            DSDBM_MPT_UNIT_ID_NETWORK_ID = GetField ( "DSDBM_MPT_UNIT_ID_NETWORK_ID" );
            DSDBM_MPT_USER_GROUP_EDIT = GetField ( "DSDBM_MPT_USER_GROUP_EDIT" );
            DSDBM_MPT_HOMEZONE_TYPE_USER_SELECTABLE = GetField ( "DSDBM_MPT_HOMEZONE_TYPE_USER_SELECTABLE" );
            DSDBM_MPT_SUBSCRIBE_NEW_ENTRIES = GetField ( "DSDBM_MPT_SUBSCRIBE_NEW_ENTRIES" );
            DSDBM_MPT_USER_GROUP_OVERRIDE = GetField ( "DSDBM_MPT_USER_GROUP_OVERRIDE" );
            DSDBM_MPT_HOMEGROUP_TOGGLE_LEAVES_CURRENT_GROUP_SUBSCRIBED = GetField ( "DSDBM_MPT_HOMEGROUP_TOGGLE_LEAVES_CURRENT_GROUP_SUBSCRIBED" );
            // The _UI columns are looked up separately from their plain counterparts, for example
            // DSDBM_MPT_RADIO_UNIT_ID and DSDBM_MPT_RADIO_UNIT_ID_UI. Both handles exist side by
            // side, and this class never derives one from the other.
            DSDBM_MPT_RADIO_UNIT_ID_UI = GetField ( "DSDBM_MPT_RADIO_UNIT_ID_UI" );
            DSDBM_MPT_INDIVIDUAL_CALL_MIN_UI = GetField ( "DSDBM_MPT_INDIVIDUAL_CALL_MIN_UI" );
            DSDBM_MPT_INDIVIDUAL_CALL_MAX_UI = GetField ( "DSDBM_MPT_INDIVIDUAL_CALL_MAX_UI" );
            DSDBM_MPT_GROUP_CALL_MIN_UI = GetField ( "DSDBM_MPT_GROUP_CALL_MIN_UI" );
            DSDBM_MPT_GROUP_CALL_MAX_UI = GetField ( "DSDBM_MPT_GROUP_CALL_MAX_UI" );
            DSDBM_ANN_LEAD = GetField ( "DSDBM_ANN_LEAD" );
            DSDBM_ANN_PREFIX = GetField ( "DSDBM_ANN_PREFIX" );
            DSDBM_ANN_FLEET = GetField ( "DSDBM_ANN_FLEET" );
            DSDBM_ANN_UIID = GetField ( "DSDBM_ANN_UIID" );
            DSDBM_DMR_STARTUP_ZONE_NAME = GetField ( "DSDBM_DMR_STARTUP_ZONE_NAME" );
            DSDBM_DMR_STARTUP_WORKGROUP_NAME = GetField ( "DSDBM_DMR_STARTUP_WORKGROUP_NAME" );
            DSDBM_DMR_STARTUP_GROUP_SUBSCRIBED = GetField ( "DSDBM_DMR_STARTUP_GROUP_SUBSCRIBED" );
            DSDBM_DMR_HOME_ZONE_NAME = GetField ( "DSDBM_DMR_HOME_ZONE_NAME" );
            DSDBM_DMR_HOME_WORKGROUP_NAME = GetField ( "DSDBM_DMR_HOME_WORKGROUP_NAME" );
            DSDBM_DMR_HOME_GROUP_SUBSCRIBED = GetField ( "DSDBM_DMR_HOME_GROUP_SUBSCRIBED" );
        }

        #endregion Construction & Destruction

        /// <summary>
        /// Readonly and assigned once in the constructor, so a handle never changes after
        /// construction. One handle serves every record of the table; the row picks the record by
        /// passing its RecordNumber on each get or set.
        /// </summary>
        public readonly IdbField DSDBM_MPT_RADIO_UNIT_ID;
        public readonly IdbField DSDBM_MPT_ALIAS;
        public readonly IdbField DSDBM_MPT_RADIO_ALIAS_USER_CONFIGURABLE;
        public readonly IdbField DSDBM_MPT_INDIVIDUAL_CALL_MIN;
        public readonly IdbField DSDBM_MPT_INDIVIDUAL_CALL_MAX;
        public readonly IdbField DSDBM_MPT_GROUP_CALL_MIN;
        public readonly IdbField DSDBM_MPT_GROUP_CALL_MAX;
        public readonly IdbField DSDBM_MPT_RADIO_UNIT_CONTROL_CATEGORY;
        public readonly IdbField DSDBM_MPT_USER_GROUP_SELECT;
        public readonly IdbField DSDBM_MPT_HOME_ZONE;
        public readonly IdbField DSDBM_MPT_UNIT_ID_NETWORK_ID;
        public readonly IdbField DSDBM_MPT_USER_GROUP_EDIT;
        public readonly IdbField DSDBM_MPT_HOMEZONE_TYPE_USER_SELECTABLE;
        public readonly IdbField DSDBM_MPT_SUBSCRIBE_NEW_ENTRIES;
        public readonly IdbField DSDBM_MPT_USER_GROUP_OVERRIDE;
        public readonly IdbField DSDBM_MPT_HOMEGROUP_TOGGLE_LEAVES_CURRENT_GROUP_SUBSCRIBED;
        public readonly IdbField DSDBM_MPT_RADIO_UNIT_ID_UI;
        public readonly IdbField DSDBM_MPT_INDIVIDUAL_CALL_MIN_UI;
        public readonly IdbField DSDBM_MPT_INDIVIDUAL_CALL_MAX_UI;
        public readonly IdbField DSDBM_MPT_GROUP_CALL_MIN_UI;
        public readonly IdbField DSDBM_MPT_GROUP_CALL_MAX_UI;
        public readonly IdbField DSDBM_ANN_LEAD;
        public readonly IdbField DSDBM_ANN_PREFIX;
        public readonly IdbField DSDBM_ANN_FLEET;
        public readonly IdbField DSDBM_ANN_UIID;
        public readonly IdbField DSDBM_DMR_STARTUP_ZONE_NAME;
        public readonly IdbField DSDBM_DMR_STARTUP_WORKGROUP_NAME;
        public readonly IdbField DSDBM_DMR_STARTUP_GROUP_SUBSCRIBED;
        public readonly IdbField DSDBM_DMR_HOME_ZONE_NAME;
        public readonly IdbField DSDBM_DMR_HOME_WORKGROUP_NAME;
        public readonly IdbField DSDBM_DMR_HOME_GROUP_SUBSCRIBED;
    }

    //---------------------------------------------------------------------------

    ///<summary>
    ///Represents a row in the MPT Radio Unit table.
    /// Describes one Radio Unit.
    ///</summary>
    public class DSDBM_MPT_D_RU_RADIO_UNITRow : Row<DSDBM_MPT_D_RU_RADIO_UNIT>
    {
        //---------------------------------------------------------------------------

        ///<summary>
        ///MPT Radio Unit ID (Index 05 in MZP)
        ///</summary>
        public int DSDBM_MPT_RADIO_UNIT_ID
        {
            // The row caches nothing itself. Each get and set goes through Parent, the schema
            // item, and its handle for this column, with RecordNumber choosing the record, so
            // every read goes back to the handle at the moment of the call.
            get { return Parent.DSDBM_MPT_RADIO_UNIT_ID.get_ValueLongUnsafe ( RecordNumber ); }
            set { Parent.DSDBM_MPT_RADIO_UNIT_ID.set_ValueLongUnsafe ( RecordNumber, value ); }
        }

        ///<summary>
        ///(Unicode) (Option 77) Description
        ///</summary>
        public string DSDBM_MPT_ALIAS
        {
            // Text columns use the string accessor pair rather than the integer one. What comes
            // back for a record whose text is empty or unset is decided by get_ValueStringUnsafe,
            // not by this property.
            get { return Parent.DSDBM_MPT_ALIAS.get_ValueStringUnsafe ( RecordNumber ); }
            set { Parent.DSDBM_MPT_ALIAS.set_ValueStringUnsafe ( RecordNumber, value ); }
        }

        ///<summary>
        ///User can edit the description. (Option 77) [Optional]
        ///</summary>
        public dsdbm_enable_t DSDBM_MPT_RADIO_ALIAS_USER_CONFIGURABLE
        {
            // The stored integer is cast to dsdbm_enable_t on read, and the enum's numeric value
            // is cast back on write. A C# enum cast does not check its input, so a stored number
            // with no named member comes back as an unnamed enum value rather than an error.
            // Writing any enum value stores its underlying number unchanged, so a read after a
            // write returns the same member.
            get { return (dsdbm_enable_t) Parent.DSDBM_MPT_RADIO_ALIAS_USER_CONFIGURABLE.get_ValueLongUnsafe ( RecordNumber ); }
            set { Parent.DSDBM_MPT_RADIO_ALIAS_USER_CONFIGURABLE.set_ValueLongUnsafe ( RecordNumber, ( int ) value ); }
        }

        ///<summary>
        ///Individual call minimum ID. (Options 4,5) [Optional]
        ///</summary>
        public int DSDBM_MPT_INDIVIDUAL_CALL_MIN
        {
            // The four call-range properties are separate integer columns. Nothing here checks a
            // minimum against its maximum, so any ordering between them has to be kept by the
            // caller.
            get { return Parent.DSDBM_MPT_INDIVIDUAL_CALL_MIN.get_ValueLongUnsafe ( RecordNumber ); }
            set { Parent.DSDBM_MPT_INDIVIDUAL_CALL_MIN.set_ValueLongUnsafe ( RecordNumber, value ); }
        }

        ///<summary>
        ///Individual call maximum ID. (Options 4,5) [Optional]
        ///</summary>
        public int DSDBM_MPT_INDIVIDUAL_CALL_MAX
        {
            get { return Parent.DSDBM_MPT_INDIVIDUAL_CALL_MAX.get_ValueLongUnsafe ( RecordNumber ); }
            set { Parent.DSDBM_MPT_INDIVIDUAL_CALL_MAX.set_ValueLongUnsafe ( RecordNumber, value ); }
        }

        ///<summary>
        ///Group call minimum ID. (Options 4,5) [Optional]
        ///</summary>
        public int DSDBM_MPT_GROUP_CALL_MIN
        {
            get { return Parent.DSDBM_MPT_GROUP_CALL_MIN.get_ValueLongUnsafe ( RecordNumber ); }
            set { Parent.DSDBM_MPT_GROUP_CALL_MIN.set_ValueLongUnsafe ( RecordNumber, value ); }
        }

        ///<summary>
        ///Group call maximum ID. (Options 4,5) [Optional]
        ///</summary>
        public int DSDBM_MPT_GROUP_CALL_MAX
        {
            get { return Parent.DSDBM_MPT_GROUP_CALL_MAX.get_ValueLongUnsafe ( RecordNumber ); }
            set { Parent.DSDBM_MPT_GROUP_CALL_MAX.set_ValueLongUnsafe ( RecordNumber, value ); }
        }

        ///<summary>
        ///Priority of controlled radio. (Option 53) [Optional]
        ///</summary>
        public dsdbm_controlCategory_t DSDBM_MPT_RADIO_UNIT_CONTROL_CATEGORY
        {
            // Follows the same cast pattern as the enable flags, but with dsdbm_controlCategory_t.
            // The integer written is whatever numeric value that enum member carries.
            get { return (dsdbm_controlCategory_t) Parent.DSDBM_MPT_RADIO_UNIT_CONTROL_CATEGORY.get_ValueLongUnsafe ( RecordNumber ); }
            set { Parent.DSDBM_MPT_RADIO_UNIT_CONTROL_CATEGORY.set_ValueLongUnsafe ( RecordNumber, ( int ) value ); }
        }

        ///<summary>
        ///User can select groups dynamically. (Option 61)
        ///</summary>
        public dsdbm_enable_t DSDBM_MPT_USER_GROUP_SELECT
        {
            // Flags like this one share dsdbm_enable_t, so the same member can be assigned to any
            // of them, yet each setter writes only its own column.
            get { return (dsdbm_enable_t) Parent.DSDBM_MPT_USER_GROUP_SELECT.get_ValueLongUnsafe ( RecordNumber ); }
            set { Parent.DSDBM_MPT_USER_GROUP_SELECT.set_ValueLongUnsafe ( RecordNumber, ( int ) value ); }
        }

        ///<summary>
        ///Home zone. (Option 2) [Optional]
        ///</summary>
        public int DSDBM_MPT_HOME_ZONE
        {
            // This home zone is a plain integer column, while the DMR home zone further down is
            // held by name as text. The two are separate columns, and this class does not keep
            // them in step.
            get { return Parent.DSDBM_MPT_HOME_ZONE.get_ValueLongUnsafe ( RecordNumber ); }
            set { Parent.DSDBM_MPT_HOME_ZONE.set_ValueLongUnsafe ( RecordNumber, value ); }
        }

        ///<summary>
        ///Network ID. (Option 3) [Optional]
        ///</summary>
        public int DSDBM_MPT_UNIT_ID_NETWORK_ID
        {
            get { return Parent.DSDBM_MPT_UNIT_ID_NETWORK_ID.get_ValueLongUnsafe ( RecordNumber ); }
            set { Parent.DSDBM_MPT_UNIT_ID_NETWORK_ID.set_ValueLongUnsafe ( RecordNumber, value ); }
        }

        ///<summary>
        ///User can reallocate subscribed group IDs. (Option 75) [Optional]
        ///</summary>
        public dsdbm_enable_t DSDBM_MPT_USER_GROUP_EDIT
        {
            get { return (dsdbm_enable_t) Parent.DSDBM_MPT_USER_GROUP_EDIT.get_ValueLongUnsafe ( RecordNumber ); }
            set { Parent.DSDBM_MPT_USER_GROUP_EDIT.set_ValueLongUnsafe ( RecordNumber, ( int ) value ); }
        }

        ///<summary>
        ///User can select a zone other than Startup Zones. (Option 59) [Optional]
        ///</summary>
        public dsdbm_enable_t DSDBM_MPT_HOMEZONE_TYPE_USER_SELECTABLE
        {
            get { return (dsdbm_enable_t) Parent.DSDBM_MPT_HOMEZONE_TYPE_USER_SELECTABLE.get_ValueLongUnsafe ( RecordNumber ); }
            set { Parent.DSDBM_MPT_HOMEZONE_TYPE_USER_SELECTABLE.set_ValueLongUnsafe ( RecordNumber, ( int ) value ); }
        }

        ///<summary>
        ///Radio adds new group entries to currently subscribed list. (Option 58) [Optional]
        ///</summary>
        public dsdbm_enable_t DSDBM_MPT_SUBSCRIBE_NEW_ENTRIES
        {
            get { return (dsdbm_enable_t) Parent.DSDBM_MPT_SUBSCRIBE_NEW_ENTRIES.get_ValueLongUnsafe ( RecordNumber ); }
            set { Parent.DSDBM_MPT_SUBSCRIBE_NEW_ENTRIES.set_ValueLongUnsafe ( RecordNumber, ( int ) value ); }
        }

        ///<summary>
        ///Zone and Workgroup setting. (Option 72) [Optional]
        ///</summary>
        public dsdbm_enable_t DSDBM_MPT_USER_GROUP_OVERRIDE
        {
            get { return (dsdbm_enable_t) Parent.DSDBM_MPT_USER_GROUP_OVERRIDE.get_ValueLongUnsafe ( RecordNumber ); }
            set { Parent.DSDBM_MPT_USER_GROUP_OVERRIDE.set_ValueLongUnsafe ( RecordNumber, ( int ) value ); }
        }

        ///<summary>
        ///Toggle Home leaves current group subscribed. (Option 122) [Optional]
        ///</summary>
        public dsdbm_enable_t DSDBM_MPT_HOMEGROUP_TOGGLE_LEAVES_CURRENT_GROUP_SUBSCRIBED
        {
            // The long column name is resolved once in the constructor. The property only has to
            // name the matching field on Parent, not repeat the lookup string.
            get { return (dsdbm_enable_t) Parent.DSDBM_MPT_HOMEGROUP_TOGGLE_LEAVES_CURRENT_GROUP_SUBSCRIBED.get_ValueLongUnsafe ( RecordNumber ); }
            set { Parent.DSDBM_MPT_HOMEGROUP_TOGGLE_LEAVES_CURRENT_GROUP_SUBSCRIBED.set_ValueLongUnsafe ( RecordNumber, ( int ) value ); }
        }

        ///<summary>
        ///MPT Unit ID ( 0...16777215 ). [RESERVED]
        ///</summary>
        public int DSDBM_MPT_RADIO_UNIT_ID_UI
        {
            // The documented range 0...16777215 is 0x000000 to 0xFFFFFF, or 24 bits, which fits
            // within the int this property uses, so no value in that range overflows. The property
            // itself does not reject values outside it.
            get { return Parent.DSDBM_MPT_RADIO_UNIT_ID_UI.get_ValueLongUnsafe ( RecordNumber ); }
            set { Parent.DSDBM_MPT_RADIO_UNIT_ID_UI.set_ValueLongUnsafe ( RecordNumber, value ); }
        }

        ///<summary>
        ///Individual call minimum ID ( 0...16777215 ). [RESERVED]
        ///</summary>
        public int DSDBM_MPT_INDIVIDUAL_CALL_MIN_UI
        {
            get { return Parent.DSDBM_MPT_INDIVIDUAL_CALL_MIN_UI.get_ValueLongUnsafe ( RecordNumber ); }
            set { Parent.DSDBM_MPT_INDIVIDUAL_CALL_MIN_UI.set_ValueLongUnsafe ( RecordNumber, value ); }
        }

        ///<summary>
        ///Individual call maximum ID ( 0...16777215 ). [RESERVED]
        ///</summary>
        public int DSDBM_MPT_INDIVIDUAL_CALL_MAX_UI
        {
            get { return Parent.DSDBM_MPT_INDIVIDUAL_CALL_MAX_UI.get_ValueLongUnsafe ( RecordNumber ); }
            set { Parent.DSDBM_MPT_INDIVIDUAL_CALL_MAX_UI.set_ValueLongUnsafe ( RecordNumber, value ); }
        }

        ///<summary>
        ///Group call minimum ID ( 0...16777215 ). [RESERVED]
        ///</summary>
        public int DSDBM_MPT_GROUP_CALL_MIN_UI
        {
            get { return Parent.DSDBM_MPT_GROUP_CALL_MIN_UI.get_ValueLongUnsafe ( RecordNumber ); }
            set { Parent.DSDBM_MPT_GROUP_CALL_MIN_UI.set_ValueLongUnsafe ( RecordNumber, value ); }
        }

        ///<summary>
        ///Group call maximum ID ( 0...16777215 ). [RESERVED]
        ///</summary>
        public int DSDBM_MPT_GROUP_CALL_MAX_UI
        {
            get { return Parent.DSDBM_MPT_GROUP_CALL_MAX_UI.get_ValueLongUnsafe ( RecordNumber ); }
            // Like the other _UI properties, this is a separate column from
            // DSDBM_MPT_GROUP_CALL_MAX. Its setter writes only its own column, so the plain
            // maximum is not updated by it.
            set { Parent.DSDBM_MPT_GROUP_CALL_MAX_UI.set_ValueLongUnsafe ( RecordNumber, value ); }
        }

        ///<summary>
        ///Leading portion of Usable Identifier ( 0...255 ).
        ///</summary>
        public int DSDBM_ANN_LEAD
        {
            // The Usable Identifier is split over three columns: this integer lead (0...255), a
            // text prefix and a text fleet. Each is read and written on its own, and this class
            // never combines them, so a caller changing the identifier has to set all three.
            get { return Parent.DSDBM_ANN_LEAD.get_ValueLongUnsafe ( RecordNumber ); }
            set { Parent.DSDBM_ANN_LEAD.set_ValueLongUnsafe ( RecordNumber, value ); }
        }

        ///<summary>
        ///String portion of Usable Identifier.
        ///</summary>
        public string DSDBM_ANN_PREFIX
        {
            get { return Parent.DSDBM_ANN_PREFIX.get_ValueStringUnsafe ( RecordNumber ); }
            set { Parent.DSDBM_ANN_PREFIX.set_ValueStringUnsafe ( RecordNumber, value ); }
        }

        ///<summary>
        ///Trailing portion of Usable Identifier ( 0...4095 ).
        ///</summary>
        public string DSDBM_ANN_FLEET
        {
            // Although documented with a numeric range, this column goes through the string
            // accessors. Callers pass and receive the fleet as text, and no range is checked here.
            get { return Parent.DSDBM_ANN_FLEET.get_ValueStringUnsafe ( RecordNumber ); }
            set { Parent.DSDBM_ANN_FLEET.set_ValueStringUnsafe ( RecordNumber, value ); }
        }

        ///<summary>
        ///Universal Usable Identifier ( 0...16777215 ) or (0x00000000...0x00ffffff). [RESERVED]
        ///</summary>
        public int DSDBM_ANN_UIID
        {
            // Held separately from the lead, prefix and fleet columns. Nothing in this class
            // derives it from them or them from it.
            get { return Parent.DSDBM_ANN_UIID.get_ValueLongUnsafe ( RecordNumber ); }
            set { Parent.DSDBM_ANN_UIID.set_ValueLongUnsafe ( RecordNumber, value ); }
        }

        ///<summary>
        ///Startup Zone. [Optional]
        ///</summary>
        public string DSDBM_DMR_STARTUP_ZONE_NAME
        {
            // The startup zone and workgroup are stored by name as text, not as numeric
            // references, so whatever string is written is kept as it is.
            get { return Parent.DSDBM_DMR_STARTUP_ZONE_NAME.get_ValueStringUnsafe ( RecordNumber ); }
            set { Parent.DSDBM_DMR_STARTUP_ZONE_NAME.set_ValueStringUnsafe ( RecordNumber, value ); }
        }

        ///<summary>
        ///Startup WorkgroupGroup. [Optional]
        ///</summary>
        public string DSDBM_DMR_STARTUP_WORKGROUP_NAME
        {
            get { return Parent.DSDBM_DMR_STARTUP_WORKGROUP_NAME.get_ValueStringUnsafe ( RecordNumber ); }
            set { Parent.DSDBM_DMR_STARTUP_WORKGROUP_NAME.set_ValueStringUnsafe ( RecordNumber, value ); }
        }

        ///<summary>
        ///Startup group subscribed.
        ///</summary>
        public dsdbm_mptGroupIsSubscribed_t DSDBM_DMR_STARTUP_GROUP_SUBSCRIBED
        {
            // Uses dsdbm_mptGroupIsSubscribed_t rather than dsdbm_enable_t, with the same
            // unchecked int-to-enum cast on read and enum-to-int cast on write.
            get { return (dsdbm_mptGroupIsSubscribed_t) Parent.DSDBM_DMR_STARTUP_GROUP_SUBSCRIBED.get_ValueLongUnsafe ( RecordNumber ); }
            set { Parent.DSDBM_DMR_STARTUP_GROUP_SUBSCRIBED.set_ValueLongUnsafe ( RecordNumber, ( int ) value ); }
        }

        ///<summary>
        ///Home Zone. [Optional]
        ///</summary>
        public string DSDBM_DMR_HOME_ZONE_NAME
        {
            // The home zone and workgroup names mirror the startup pair above but are separate
            // columns, so startup and home settings can differ per record.
            get { return Parent.DSDBM_DMR_HOME_ZONE_NAME.get_ValueStringUnsafe ( RecordNumber ); }
            set { Parent.DSDBM_DMR_HOME_ZONE_NAME.set_ValueStringUnsafe ( RecordNumber, value ); }
        }

        ///<summary>
        ///Home WorkgroupGroup. [Optional]
        ///</summary>
        public string DSDBM_DMR_HOME_WORKGROUP_NAME
        {
            get { return Parent.DSDBM_DMR_HOME_WORKGROUP_NAME.get_ValueStringUnsafe ( RecordNumber ); }
            set { Parent.DSDBM_DMR_HOME_WORKGROUP_NAME.set_ValueStringUnsafe ( RecordNumber, value ); }
        }

        ///<summary>
        ///Home group subscribed.
        ///</summary>
        public dsdbm_mptGroupIsSubscribed_t DSDBM_DMR_HOME_GROUP_SUBSCRIBED
        {
            // Pairs with DSDBM_DMR_STARTUP_GROUP_SUBSCRIBED and uses the same enum type, so the
            // two can be compared directly as enum values.
            get { return (dsdbm_mptGroupIsSubscribed_t) Parent.DSDBM_DMR_HOME_GROUP_SUBSCRIBED.get_ValueLongUnsafe ( RecordNumber ); }
            set { Parent.DSDBM_DMR_HOME_GROUP_SUBSCRIBED.set_ValueLongUnsafe ( RecordNumber, ( int ) value ); }
        }

    }
}
