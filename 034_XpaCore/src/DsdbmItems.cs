/*
 * Gives the importers and tiers names for schema items and fields. Items appear either as typed
 * dsdbm_items_main values or as plain ints, and fields as strings. The typed address-book items
 * carry the same numbers as Constants.DsIndex, so the two lists have to change together. Numbers
 * from 20001 up are taken in sequence across both classes, from 20001 in Constants to 20014 in
 * Main, which makes 20015 the next one unused.
 */
namespace XpaCore
{
    /// <summary>
    /// Schema names of the common tier and the tiers: items (their numbers, as dsdbm_items_main where
    /// the importers take one) and field UIIDs. Item numbers are those of the data schema, or of the item
    /// other code reads the same fields from; names no schema item holds are numbered from 20001.
    /// </summary>
    public static class DsdbmItems
    {
        /// <summary>
        /// 180, 181, 183, 35, 20002 and 20003 match the values of the Constants.DsIndex fields of
        /// the same names.
        /// </summary>
        public const dsdbm_items_main DSDBM_ADDRESS_BOOK = (dsdbm_items_main)180;
        public const dsdbm_items_main DSDBM_ADDRESS_BOOK_MPT = (dsdbm_items_main)181;
        /// <summary>
        /// Carries the same value as DSDBM_ADDRESS_BOOK_MPT (181), so the two compare equal, and a
        /// switch on dsdbm_items_main cannot have a case label for each.
        /// </summary>
        public const dsdbm_items_main DSDBM_ADDRESS_BOOK_MPT_ENTRY = (dsdbm_items_main)181;
        public const dsdbm_items_main DSDBM_ADDRESS_BOOK_ROLES = (dsdbm_items_main)183;
        public const dsdbm_items_main DSDBM_CUSTOMER_DATA = (dsdbm_items_main)35;
        public const dsdbm_items_main DSDBM_ADDRESS_BOOK_CONVENTIONAL_ANALOG_REF = (dsdbm_items_main)20002;
        public const dsdbm_items_main DSDBM_ADDRESS_BOOK_CONVENTIONAL_P25_AND_ANALOG_ENTRY = (dsdbm_items_main)20003;

        /// <summary>
        /// Each field string is its own constant name spelled out, so the text a caller stores or
        /// compares is exactly the name; renaming the constant without the string, or the string
        /// without the constant, separates the two.
        /// </summary>
        public const string DSDBM_ADDRESS_BOOK_IMPORT_FILENAME = "DSDBM_ADDRESS_BOOK_IMPORT_FILENAME";
        public const string DSDBM_CURRENT_ADDRESS_BOOK_ENTRY_NR = "DSDBM_CURRENT_ADDRESS_BOOK_ENTRY_NR";
        public const string DSDBM_ADDRESS_BOOK_LABEL_VIRTUAL = "DSDBM_ADDRESS_BOOK_LABEL_VIRTUAL";
        public const string DSDBM_ADDRESS_BOOK_ENTRY_ID = "DSDBM_ADDRESS_BOOK_ENTRY_ID";
        public const string DSDBM_ADDRESS_BOOK_ENTRY_ROLE_ID = "DSDBM_ADDRESS_BOOK_ENTRY_ROLE_ID";
        public const string DSDBM_ADDRESS_BOOK_MPT_ENTRY_ID = "DSDBM_ADDRESS_BOOK_MPT_ENTRY_ID";
        public const string DSDBM_ADDRESS_BOOK_MPT_ENTRY_NETWORK_ID = "DSDBM_ADDRESS_BOOK_MPT_ENTRY_NETWORK_ID";
        public const string DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_ID = "DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_ID";
        public const string DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_TYPE = "DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_TYPE";
        public const string DSDBM_ADDRESS_BOOK_P25_AND_CONV_CHANNEL_REF = "DSDBM_ADDRESS_BOOK_P25_AND_CONV_CHANNEL_REF";
        public const string DSDBM_ADDRESS_BOOK_ROLE_ID = "DSDBM_ADDRESS_BOOK_ROLE_ID";
        public const string DSDBM_ADDRESS_BOOK_ROLE_LABEL_VIRTUAL = "DSDBM_ADDRESS_BOOK_ROLE_LABEL_VIRTUAL";
        public const string DSDBM_GLOBAL_PRESET_ADDRESS_BOOK_ENTRY_ID = "DSDBM_GLOBAL_PRESET_ADDRESS_BOOK_ENTRY_ID";
        public const string DSDBM_CUSTOMER_DATA_VIRTUAL_ADDRESS_BOOK_VERSION = "DSDBM_CUSTOMER_DATA_VIRTUAL_ADDRESS_BOOK_VERSION";

        /// <summary>
        /// From here on the item numbers are untyped ints, so a caller needing a dsdbm_items_main
        /// must cast them itself.
        /// </summary>
        public const int ALPHA_LABELS = 73;
        public const int GLOBAL_LIST_DEFAULTS = 79;
        public const int NAT_LIST_SET = 91;
        public const int NAT_LIST_MEMBER_SET = 92;
        public const int NAT_LIST_MEMBER_VSET = 1401;
        public const int IP_FILTER_SET = 236;
        /// <summary>
        /// 200 is also Constants.DsIndex.NETWORK.
        /// </summary>
        public const int NETWORK_PARAMETERS = 200;
        public const int CURRENT_NAT_LIST = 1107;
        public const int DsdbmRadioSettings = 148;
        public const int DsdbmGpsSettings = 20002;
        public const int DsdbmKeySettings = 69;
        public const int DsdbmMptParameters = 125;
        /// <summary>
        /// The assigned numbers 20005 to 20010 continue from the 20004 taken in Constants.DsIndex.
        /// </summary>
        public const int DsdbmProfileGps = 20005;
        public const int DsdbmPreMptMenuTabsHead = 20006;
        public const int DsdbmPreMptMenuGpsEdit = 20007;
        public const int DsdbmMenuTabsHead = 20008;
        public const int DsdbmMenuSettingsEdit = 20009;
        public const int DsdbmWifiTop = 20010;

        /// <summary>
        /// Nested, so callers write DsdbmItems.Main.&lt;name&gt;; it holds the assigned numbers
        /// 20011 to 20014.
        /// </summary>
        public static class Main
        {
            public const int DSDBM_VIRTUAL_MATRIX_ASSIGNMENT = 2005;
            public const int DSDBM_LOCAL_TALKGROUP = 20011;
            public const int DSDBM_DMR_CURRENT_WORKGROUP_MATRIX_ASSIGNMENT = 20012;
            public const int DSDBM_DMR_STARTUP = 20013;
            /// <summary>
            /// The schema item is 2005 and this one takes the next assigned number, 20014, so the
            /// two never compare equal.
            /// </summary>
            public const int DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_RAW = 20014;
        }
    }
}
