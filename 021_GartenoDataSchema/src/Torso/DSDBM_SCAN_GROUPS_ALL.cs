/*
 * Describes one schema item whose rows are typed as DSDBM_SCAN_GROUPS_ALLRow, and exposes one
 * IdbField handle for each named entry of that item. The constructor passes the number 1016 and
 * the given IdbPartition to DataSchemaItem first, then resolves every handle by a string key
 * through the inherited GetField. Every handle is a readonly field, so it is fixed once the
 * constructor finishes and no other state is kept here. Reading or writing values through these
 * handles is left to the base class and the row type.
 */
using Garteno.DataSchema.Torso;
using Types;

namespace Garteno.DataSchema.Torso
{
    /// <summary>
    /// The generic argument ties this item to its row type, so the base class works with
    /// DSDBM_SCAN_GROUPS_ALLRow values for this item.
    /// </summary>
    public class DSDBM_SCAN_GROUPS_ALL : DataSchemaItem<DSDBM_SCAN_GROUPS_ALLRow>
    {
        #region Enums

        #endregion Enums

        #region Constants

        #endregion Constants

        #region Fields

        /// <summary>
        /// Each of these readonly fields is set in the constructor below and nowhere else. A new
        /// field must also get its GetField call there, or it stays null for the object's whole
        /// life.
        /// </summary>
        public readonly IdbField DSDBM_1016_GROUP_ALIAS;
        public readonly IdbField DSDBM_ZONE_ID;
        public readonly IdbField DSDBM_GROUP_IDENTITY;
        public readonly IdbField DSDBM_GROUP_IDTRACKER;
        public readonly IdbField DSDBM_GROUP_LABEL;
        public readonly IdbField DSDBM_1016_GROUP_TYPE;
        public readonly IdbField DSDBM_OFF_HOOK_SCAN;
        public readonly IdbField DSDBM_NUISANCE_DELETE;
        public readonly IdbField DSDBM_POST_TX_GROUP_HOLD_TIME;
        public readonly IdbField DSDBM_PRE_TX_GROUP_HOLD_TIME;
        public readonly IdbField DSDBM_SCAN_TYPE;
        public readonly IdbField DSDBM_PRIORITY_SCAN;
        public readonly IdbField DSDBM_DUAL_PRIORITY_SCAN;
        public readonly IdbField DSDBM_SCAN_TX_CHANNEL_SELECT;
        public readonly IdbField DSDBM_SCAN_DEFAULT_TX_CHANNEL;
        public readonly IdbField DSDBM_STOP_SCAN_ON_PTT;
        public readonly IdbField DSDBM_SCAN_INCL_CURRENT_CHAN;
        public readonly IdbField DSDBM_SCAN_GROUP_DISPLAY_INDICATOR;
        public readonly IdbField DSDBM_SUBAUD_SCAN_NON_PRIORITY;
        public readonly IdbField DSDBM_SUBAUD_SCAN_PRIORITY;
        public readonly IdbField DSDBM_BUSY_PRIORITY_SAMPLE_TIME;
        public readonly IdbField DSDBM_CAPTURED_CHAN_PRI_SAMPLE_TIME;
        public readonly IdbField DSDBM_NON_CAPTURED_CHAN_PRI_SAMPLE_TIME;
        public readonly IdbField DSDBM_REVOTE_ON_PTTRELEASE;
        public readonly IdbField DSDBM_VOTE_WITH_SIGNALLING;
        public readonly IdbField DSDBM_GROUP_VOTING_LEADIN_DELAY;
        public readonly IdbField DSDBM_RE_VOTE_INTERVAL;
        /// <summary>
        /// The priority 1 channel has three handles: the channel itself, its zone id and a UI
        /// variant. Priority 2 on the following lines uses the same three.
        /// </summary>
        public readonly IdbField DSDBM_PRIORITY_1CHANNEL;
        public readonly IdbField DSDBM_PRIORITY_1CHANNEL_ZONE_ID;
        public readonly IdbField DSDBM_PRIORITY_1CHANNEL_UI;
        public readonly IdbField DSDBM_PRIORITY_2CHANNEL;
        public readonly IdbField DSDBM_PRIORITY_2CHANNEL_ZONE_ID;
        public readonly IdbField DSDBM_PRIORITY_2CHANNEL_UI;
        /// <summary>
        /// The preset transmit channel uses the same pattern as the priority channels and adds a
        /// fourth handle, the _NR entry.
        /// </summary>
        public readonly IdbField DSDBM_SCAN_PRESET_TX_CHANNEL;
        public readonly IdbField DSDBM_SCAN_PRESET_TX_CHANNEL_ZONE_ID;
        public readonly IdbField DSDBM_SCAN_PRESET_TX_CHANNEL_NR;
        public readonly IdbField DSDBM_SCAN_PRESET_TX_CHANNEL_UI;
        public readonly IdbField DSDBM_1016_GROUP_SLEEP_TIME;
        public readonly IdbField DSDBM_FIRST_GROUP_MEMBER;
        public readonly IdbField DSDBM_HIDE_GROUP;
        /// <summary>
        /// The field name says PRIORITY_1, but its key is "NuisanceDeletePriorityChannels" with no
        /// digit. A search for a Priority1 key will not find it.
        /// </summary>
        public readonly IdbField DSDBM_NUISANCE_DELETE_PRIORITY_1_CHANNEL_UI;
        public readonly IdbField DSDBM_NUISANCE_DELETE_PRIORITY_2_CHANNEL_UI;
        public readonly IdbField DSDBM_RESUME_SCAN_WHEN_PUT_ON_HOOK;
        public readonly IdbField DSDBM_GROUP_VOTE;
        public readonly IdbField DSDBM_GROUP_GROUP_NUMBER;
        public readonly IdbField DSDBM_GROUP_GROUP_NUMBER_UI;
        public readonly IdbField DSDBM_GROUP_VOTING_FAST_VOTE_ENABLED;
        public readonly IdbField DSDBM_GROUP_VOTING_FAST_VOTE_THRESHOLD;
        public readonly IdbField DSDBM_PROG_GROUP_ENABLED;
        public readonly IdbField DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM;
        public readonly IdbField DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM_LENGTH;
        public readonly IdbField DSDBM_GROUP_VOTE_GROUP_INTERFERENCE_MONITORING;
        public readonly IdbField DSDBM_P2_PERMANENT_DELETE_UI;
        public readonly IdbField DSDBM_USER_CREATED_INZONE_SCAN_GROUP_UI;
        public readonly IdbField DSDBM_MULTI_SYSTEM_SCAN_ENABLE_UI;
        public readonly IdbField DSDBM_MAX_GROUP_MEMBERS_ALLOWED_UI;
        public readonly IdbField DSDBM_GROUP_DISABLE_DEFERRED_CALLING;
        public readonly IdbField DSDBM_SCANNING_THRESHOLD;
        public readonly IdbField DSDBM_SCANNING_THRESHOLD_USE_GLOBAL;
        public readonly IdbField DSDBM_GROUP_OFF_HOOK_SUSPEND_DURATION;
        public readonly IdbField DSDBM_ALLOW_EDIT_TRUNKED_CHANNELS;
        #endregion Fields

        #region Structs

        #endregion Structs

        #region Members

        #endregion Members

        #region Methods

        /// <summary>
        /// The base constructor runs before any GetField call, so every lookup goes through a base
        /// already bound to the given partition and to 1016. Each handle's value is whatever
        /// GetField returns for its key.
        /// </summary>
        public DSDBM_SCAN_GROUPS_ALL(IdbPartition partition)
            : base(1016, partition)
        {
            // The key strings, not the C# field names, decide which entry each handle resolves to.
            // For example, DSDBM_1016_GROUP_ALIAS is looked up as "GroupAlias". Renaming a field
            // leaves its lookup unchanged. Editing a key string changes which entry is looked up.
            DSDBM_1016_GROUP_ALIAS = GetField("GroupAlias");
            DSDBM_ZONE_ID = GetField("ZoneID");
            DSDBM_GROUP_IDENTITY = GetField("GroupIdentity");
            DSDBM_GROUP_IDTRACKER = GetField("GroupIDTracker");
            DSDBM_GROUP_LABEL = GetField("GroupLabel");
            DSDBM_1016_GROUP_TYPE = GetField("GroupType");
            DSDBM_OFF_HOOK_SCAN = GetField("OffHookScan");
            DSDBM_NUISANCE_DELETE = GetField("NuisanceDelete");
            DSDBM_POST_TX_GROUP_HOLD_TIME = GetField("PostTxGroupHoldTime");
            DSDBM_PRE_TX_GROUP_HOLD_TIME = GetField("PreTxGroupHoldTime");
            DSDBM_SCAN_TYPE = GetField("ScanType");
            DSDBM_PRIORITY_SCAN = GetField("PriorityScan");
            DSDBM_DUAL_PRIORITY_SCAN = GetField("DualPriorityScan");
            DSDBM_SCAN_TX_CHANNEL_SELECT = GetField("ScanTxChannelSelect");
            DSDBM_SCAN_DEFAULT_TX_CHANNEL = GetField("ScanDefaultTxChannel");
            DSDBM_STOP_SCAN_ON_PTT = GetField("StopScanOnPTT");
            DSDBM_SCAN_INCL_CURRENT_CHAN = GetField("ScanInclCurrentChan");
            DSDBM_SCAN_GROUP_DISPLAY_INDICATOR = GetField("ScanGroupDisplayIndicator");
            DSDBM_SUBAUD_SCAN_NON_PRIORITY = GetField("SubaudScanNonPriority");
            DSDBM_SUBAUD_SCAN_PRIORITY = GetField("SubaudScanPriority");
            DSDBM_BUSY_PRIORITY_SAMPLE_TIME = GetField("BusyPrioritySampleTime");
            DSDBM_CAPTURED_CHAN_PRI_SAMPLE_TIME = GetField("CapturedChanPriSampleTime");
            DSDBM_NON_CAPTURED_CHAN_PRI_SAMPLE_TIME = GetField("NonCapturedChanPriSampleTime");
            DSDBM_REVOTE_ON_PTTRELEASE = GetField("RevoteOnPTTRelease");
            DSDBM_VOTE_WITH_SIGNALLING = GetField("VoteWithSignalling");
            DSDBM_GROUP_VOTING_LEADIN_DELAY = GetField("GroupVotingLeadinDelay");
            DSDBM_RE_VOTE_INTERVAL = GetField("ReVoteInterval");
            DSDBM_PRIORITY_1CHANNEL = GetField("Priority1Channel");
            // This key repeats the field's own name, "DSDBM_PRIORITY_1CHANNEL_ZONE_ID", while its
            // neighbours use short names such as "Priority1Channel". Both key styles appear in
            // this constructor and each key must be kept exactly as written.
            DSDBM_PRIORITY_1CHANNEL_ZONE_ID = GetField("DSDBM_PRIORITY_1CHANNEL_ZONE_ID");
            DSDBM_PRIORITY_1CHANNEL_UI = GetField("Priority1ChannelUI");
            DSDBM_PRIORITY_2CHANNEL = GetField("Priority2Channel");
            DSDBM_PRIORITY_2CHANNEL_ZONE_ID = GetField("DSDBM_PRIORITY_2CHANNEL_ZONE_ID");
            DSDBM_PRIORITY_2CHANNEL_UI = GetField("Priority2ChannelUI");
            DSDBM_SCAN_PRESET_TX_CHANNEL = GetField("ScanPresetTxChannel");
            DSDBM_SCAN_PRESET_TX_CHANNEL_ZONE_ID = GetField("DSDBM_SCAN_PRESET_TX_CHANNEL_ZONE_ID");
            // Like the zone id above, the _NR handle uses the full field name as its key. The base
            // and UI handles of the same channel use "ScanPresetTxChannel" and
            // "ScanPresetTxChannelUI".
            DSDBM_SCAN_PRESET_TX_CHANNEL_NR = GetField("DSDBM_SCAN_PRESET_TX_CHANNEL_NR");
            DSDBM_SCAN_PRESET_TX_CHANNEL_UI = GetField("ScanPresetTxChannelUI");
            DSDBM_1016_GROUP_SLEEP_TIME = GetField("GroupSleepTime");
            DSDBM_FIRST_GROUP_MEMBER = GetField("FirstGroupMember");
            DSDBM_HIDE_GROUP = GetField("HideGroup");
            DSDBM_NUISANCE_DELETE_PRIORITY_1_CHANNEL_UI = GetField("NuisanceDeletePriorityChannels");
            // The priority 2 key does include its digit, "NuisanceDeletePriority2Channels", unlike
            // the key for priority 1 just above.
            DSDBM_NUISANCE_DELETE_PRIORITY_2_CHANNEL_UI = GetField("NuisanceDeletePriority2Channels");
            DSDBM_RESUME_SCAN_WHEN_PUT_ON_HOOK = GetField("ResumeScanWhenPutOnHook");
            DSDBM_GROUP_VOTE = GetField("GroupVote");
            // From here to the fast-vote and preamble entries, each key equals the field name in
            // full, the DSDBM_ form.
            DSDBM_GROUP_GROUP_NUMBER = GetField("DSDBM_GROUP_GROUP_NUMBER");
            DSDBM_GROUP_GROUP_NUMBER_UI = GetField("DSDBM_GROUP_GROUP_NUMBER_UI");
            DSDBM_GROUP_VOTING_FAST_VOTE_ENABLED = GetField("DSDBM_GROUP_VOTING_FAST_VOTE_ENABLED");
            DSDBM_GROUP_VOTING_FAST_VOTE_THRESHOLD = GetField("DSDBM_GROUP_VOTING_FAST_VOTE_THRESHOLD");
            DSDBM_PROG_GROUP_ENABLED = GetField("DSDBM_PROG_GROUP_ENABLED");
            DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM = GetField("DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM");
            DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM_LENGTH = GetField("DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM_LENGTH");
            DSDBM_GROUP_VOTE_GROUP_INTERFERENCE_MONITORING = GetField("DSDBM_GROUP_VOTE_GROUP_INTERFERENCE_MONITORING");
            // The field name puts P2 first, but the key is "PermanentDeleteP2Channel".
            DSDBM_P2_PERMANENT_DELETE_UI = GetField("PermanentDeleteP2Channel");
            DSDBM_USER_CREATED_INZONE_SCAN_GROUP_UI = GetField("UserCreatedInZoneScanGroup");
            DSDBM_MULTI_SYSTEM_SCAN_ENABLE_UI = GetField("MultiSystemScanEnable");
            // The field name ends in _ALLOWED_UI, but the key is just "MaxGroupMembers".
            DSDBM_MAX_GROUP_MEMBERS_ALLOWED_UI = GetField("MaxGroupMembers");
            DSDBM_GROUP_DISABLE_DEFERRED_CALLING = GetField("DSDBM_GROUP_DISABLE_DEFERRED_CALLING");
            DSDBM_SCANNING_THRESHOLD = GetField("DSDBM_SCANNING_THRESHOLD");
            DSDBM_SCANNING_THRESHOLD_USE_GLOBAL = GetField("DSDBM_SCANNING_THRESHOLD_USE_GLOBAL");
            DSDBM_GROUP_OFF_HOOK_SUSPEND_DURATION = GetField("DSDBM_GROUP_OFF_HOOK_SUSPEND_DURATION");
            // This is the final lookup, and the constructor ends here. Any handle that is declared
            // above but missing from this list keeps its default null.
            DSDBM_ALLOW_EDIT_TRUNKED_CHANNELS = GetField("DSDBM_ALLOW_EDIT_TRUNKED_CHANNELS");
        }   //  Method

        #endregion Methods
    }   //  Class

}   //  NameSpace
