namespace XpaGlobals
{
    /// <summary>
    /// The schema items this tier's classes name. Each takes the number of the item that holds the
    /// fields read from it: the item of the data schema (021) (the lists, their virtual member
    /// items and the tables the members stand in), or the item this tier's other classes read the
    /// same field from.
    /// </summary>
    public enum XpaPublicTable
    {
        DSDBM_CHANNELS = Garteno.DataSchema.dsdbm_items_main.DSDBM_CHANNEL,
        DSDBM_CHANNEL_PROFILES = Garteno.DataSchema.dsdbm_items_main.DSDBM_APCO_NETWORK,
        /// <summary>The menu structure, an item of the control head partition.</summary>
        DSDBM_CLIENT_HW_MENUS = Garteno.DataSchema.dsdbm_items_head.DSDBM_MENU_STRUCTURE,
        DSDBM_CONTACTS = Garteno.DataSchema.dsdbm_items_main.DSDBM_APCO_PHONE_CALLSTRING,
        DSDBM_CONTROL_CHANNELS = Garteno.DataSchema.dsdbm_items_main.DSDBM_APCO_TRUNKED_CONTROL_CHANNELS,
        DSDBM_CONTROL_CHANNEL_LIST = Garteno.DataSchema.dsdbm_items_main.DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LISTS,
        DSDBM_CONTROL_CHANNEL_LISTS = Garteno.DataSchema.dsdbm_items_main.DSDBM_APCO_TRUNKED_SETUP,
        DSDBM_CONTROL_CHANNEL_LIST_ID = Garteno.DataSchema.dsdbm_items_main.DSDBM_APCO_VIRTUAL_TRUNKED_CONTROL_CHANNELS,
        DSDBM_MESSAGE_FAST = Garteno.DataSchema.dsdbm_items_main.DSDBM_APCO_MESSAGEID,
        DSDBM_MESSAGE_LISTS = Garteno.DataSchema.dsdbm_items_main.DSDBM_APCO_MESSAGELIST_SET,
        DSDBM_MESSAGE_LIST_MEMBERS = Garteno.DataSchema.dsdbm_items_main.DSDBM_APCO_VIRTUAL_MESSAGEID,
        DSDBM_PHONE_CALL_LIST = Garteno.DataSchema.dsdbm_items_main.DSDBM_APCO_PHONE_CALLLIST_SET,
        DSDBM_PHONE_CALL_LIST_MEMBERS = Garteno.DataSchema.dsdbm_items_main.DSDBM_APCO_VIRTUAL_PHONE_CALLLIST,
        /// <summary>The item of the global scanning threshold, which modPostAddProcessing reads as DSDBM_DEFAULT_SCAN_THRESHOLD.</summary>
        DSDBM_RADIO = XpaCore.dsdbm_items_main.DSDBM_DEFAULT_SCAN_THRESHOLD,
        /// <summary>The user interface settings, which hold the enhanced terminal flag.</summary>
        DSDBM_SIGNALING_SYSTEM_INFO = Garteno.DataSchema.dsdbm_items_main.DSDBM_UI,
        DSDBM_SITES = Garteno.DataSchema.dsdbm_items_main.DSDBM_APCO_VIRTUAL_SITELIST,
        DSDBM_SITE_LIST = Garteno.DataSchema.dsdbm_items_main.DSDBM_APCO_SITELIST_SET,
        DSDBM_SITE_LIST_MEMBERS = Garteno.DataSchema.dsdbm_items_main.DSDBM_APCO_SITEID,
        DSDBM_STATUS_FAST = Garteno.DataSchema.dsdbm_items_main.DSDBM_STATUSID,
        DSDBM_STATUS_LIST = Garteno.DataSchema.dsdbm_items_main.DSDBM_STATUSLIST_SET,
        DSDBM_STATUS_LIST_MEMBERS = Garteno.DataSchema.dsdbm_items_main.DSDBM_VIRTUAL_STATUSID,
        DSDBM_TALKGROUPS = Garteno.DataSchema.dsdbm_items_main.DSDBM_VIRTUAL_TALKGROUP,
        DSDBM_TALKGROUP_LIST = Garteno.DataSchema.dsdbm_items_main.DSDBM_TALKGROUP_SET,
        DSDBM_TALKGROUP_LISTS = Garteno.DataSchema.dsdbm_items_main.DSDBM_CALLLIST_SET,
        DSDBM_TALKGROUP_LIST_MEMBERS = Garteno.DataSchema.dsdbm_items_main.DSDBM_VIRTUAL_CALLLIST,
        DSDBM_TALKGROUP_PROFILES = Garteno.DataSchema.dsdbm_items_main.DSDBM_TALKGROUP,
        DSDBM_UNITS = Garteno.DataSchema.dsdbm_items_main.DSDBM_CALLID,
        /// <summary>The user interface settings of the control head, which hold the field of this name.</summary>
        DSDBM_VOICE_ANNUNCIATION = Garteno.DataSchema.dsdbm_items_head.DSDBM_UI,
        /// <summary>The scan groups as the screens show them.</summary>
        DSDBM_ZONES = Garteno.DataSchema.dsdbm_items_main.DSDBM_SCAN_GROUPS_ALL,
        DSDBM_ZONE_CHANNELS = Garteno.DataSchema.dsdbm_items_main.DSDBM_CHANNELS_IN_ZONE,
        DSDBM_ZONE_LIST = Garteno.DataSchema.dsdbm_items_main.DSDBM_ZONES,
    }

    /// <summary>
    /// Items named apart from the tables above.
    /// </summary>
    public enum XpaPublicConstant
    {
        /// <summary>The scan groups as stored.</summary>
        DSDBM_ZONES_RAW = Garteno.DataSchema.dsdbm_items_main.DSDBM_GROUP,
    }

    /// <summary>
    /// Record numbers.
    /// </summary>
    public static class XpaGlobalField
    {
        public const int DSDBM_FIRST_RECORD = 1;
    }

    /// <summary>
    /// Field names, as the schema names them.
    /// </summary>
    public static class clsXpaUiId
    {
        public const string s_ControlChannelSubListId = "DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LIST_ID";
        public const string s_EnhancedTerminalName = "DSDBM_ENHANCED_TERMINAL";
        public const string s_GlobalScanningThresholdName = "DSDBM_GLOBAL_SCANNING_THRESHOLD";
        public const string s_NetworkIdTrackerName = "NetworkIDTracker";
        public const string s_ScanningThresholdName = "DSDBM_SCANNING_THRESHOLD";
        public const string s_ScanningThresholdUseGlobalName = "DSDBM_SCANNING_THRESHOLD_USE_GLOBAL";
    }
}

namespace Tx9400
{
    /// <summary>
    /// Field ids, as the data provider finds them ("item.field").
    /// </summary>
    internal static class Partitions
    {
        internal static class Channels
        {
            /// <summary>The band of the radio, in the specifications item.</summary>
            public const string band = "34.Band";
        }
    }

    /// <summary>
    /// The mapping IDs of this tier's derived fields (1500 to 1999), on which TransformToUI and
    /// TransformFromUI dispatch.
    /// </summary>
    internal enum dsdbm_fields_main
    {
        DSDBM_DEFAULT_CHANNEL_IS_BIRDIE_CHANNEL = 1501,
    }
}
