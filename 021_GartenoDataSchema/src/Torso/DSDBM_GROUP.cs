/*
 * Maps the group table's columns to IdbField handles held on the schema item, which
 * DSDBM_GROUPRow, named as the type argument, reads and writes per record. The constructor
 * resolves each handle once by its column name, so later access repeats no lookup, and the
 * readonly fields cannot be rebound afterwards. Column names come in two styles: short descriptive
 * strings such as "GroupAlias", and strings identical to the member name such as
 * "DSDBM_GROUP_LABEL_REF". The member name alone therefore does not tell which column a handle
 * binds.
 */
using Types;
namespace Garteno.DataSchema.Torso {
	public class DSDBM_GROUP :
		DataSchemaItem<Garteno.DataSchema.Torso.DSDBM_GROUPRow> {
		/// <summary>
		/// C# finishes base(16, partition) before this body runs, so every GetField call below is
		/// made on a fully constructed base.
		/// </summary>
		public DSDBM_GROUP(IdbPartition partition) : base(16, partition) {
			// Member and column names differ here: DSDBM_GROUP_ALIAS binds "GroupAlias" and
			// DSDBM_GROUP_ID binds "GroupIdentity". Renaming a member leaves the lookup alone, but
			// changing a string changes which column is looked up.
			DSDBM_GROUP_ALIAS = GetField("GroupAlias");
			DSDBM_GROUP_ID = GetField("GroupIdentity");
			DSDBM_GROUP_TYPE = GetField("GroupType");
			DSDBM_GROUP_OFF_HOOK_SCANNING = GetField("OffHookScan");
			DSDBM_GROUP_POST_TX_HOLD_TIME = GetField("PostTxGroupHoldTime");
			DSDBM_GROUP_PRE_TX_HOLD_TIME = GetField("PreTxGroupHoldTime");
			DSDBM_GROUP_SCAN_TYPE = GetField("ScanType");
			DSDBM_GROUP_PRIORITY_SCANNING = GetField("PriorityScan");
			DSDBM_GROUP_DUAL_PRIORITY_SCANNING = GetField("DualPriorityScan");
			DSDBM_GROUP_SCANNING_TX_CHANNEL_SELECT = GetField("ScanTxChannelSelect");
			DSDBM_GROUP_SCANNING_DEFAULT_TX_CHANNEL = GetField("ScanDefaultTxChannel");
			DSDBM_GROUP_STOP_SCAN_ON_PTT_RELEASE = GetField("StopScanOnPTT");
			DSDBM_GROUP_INCL_CURRENT_CHANNEL_IN_SCAN = GetField("ScanInclCurrentChan");
			DSDBM_GROUP_SCAN_GROUP_DISPLAY_INDICATOR = GetField("ScanGroupDisplayIndicator");
			DSDBM_GROUP_NON_PRIORITY_SUBAUD_SCAN = GetField("SubaudScanNonPriority");
			DSDBM_GROUP_PRIORITY_SUBAUD_SCAN = GetField("SubaudScanPriority");
			DSDBM_GROUP_BUSY_PRIORITY_TIME = GetField("BusyPrioritySampleTime");
			DSDBM_GROUP_CAPTURED_CHANNEL_PRIORITY_TIME = GetField("CapturedChanPriSampleTime");
			DSDBM_GROUP_NONCAPTURED_PRIORITY_SAMPLE_TIME = GetField("NonCapturedChanPriSampleTime");
			DSDBM_GROUP_VOTING_PTT_RELEASE_REVOTE = GetField("RevoteOnPTTRelease");
			DSDBM_GROUP_VOTING_LEAD_IN_DELAY = GetField("GroupVotingLeadinDelay");
			// "ReVoteInterval" is looked up for a member named with REVOTE_TIME, so search by the
			// string, not the member name, when tracing this value to storage.
			DSDBM_GROUP_VOTING_REVOTE_TIME = GetField("ReVoteInterval");
			DSDBM_GROUP_PRIORITY_ONE_CHANNEL = GetField("Priority1Channel");
			DSDBM_GROUP_PRIORITY_TWO_CHANNEL = GetField("Priority2Channel");
			DSDBM_GROUP_SCAN_PRESET_TX_CHANNEL = GetField("ScanPresetTxChannel");
			DSDBM_GROUP_SLEEP_TIME = GetField("GroupSleepTime");
			DSDBM_GROUP_FIRST_GROUP_MEMBER = GetField("FirstGroupMember");
			// The priority 1 member binds "NuisanceDeletePriorityChannels", with no digit, while
			// the priority 2 member on the next line binds "NuisanceDeletePriority2Channels". The
			// two strings differ only by that digit, so compare them closely when editing either
			// one.
			DSDBM_NUISANCE_DELETE_PRIORITY_1_CHANNEL = GetField("NuisanceDeletePriorityChannels");
			DSDBM_NUISANCE_DELETE_PRIORITY_2_CHANNEL = GetField("NuisanceDeletePriority2Channels");
			DSDBM_GROUP_RESUME_SCANNING_WHEN_PLACED_ON_HOOK = GetField("ResumeScanWhenPutOnHook");
			// DSDBM_GROUP_VOTE_GROUP_DISPLAY_INDICATOR binds the column "GroupVote", not a name
			// containing DisplayIndicator.
			DSDBM_GROUP_VOTE_GROUP_DISPLAY_INDICATOR = GetField("GroupVote");
			// From here most column strings match the member names exactly; the exceptions are
			// short names assigned further down, such as "PermanentDeleteP2Channel" and "ZoneID".
			DSDBM_GROUP_HOME_SIGNALLING_SYSTEM_REF = GetField("DSDBM_GROUP_HOME_SIGNALLING_SYSTEM_REF");
			DSDBM_GROUP_LABEL_REF = GetField("DSDBM_GROUP_LABEL_REF");
			DSDBM_GROUP_GROUP_NUMBER = GetField("DSDBM_GROUP_GROUP_NUMBER");
			DSDBM_GROUP_ZONE_LABEL_REF = GetField("DSDBM_GROUP_ZONE_LABEL_REF");
			DSDBM_GROUP_VOTING_FAST_VOTE_ENABLED = GetField("DSDBM_GROUP_VOTING_FAST_VOTE_ENABLED");
			DSDBM_GROUP_VOTING_FAST_VOTE_THRESHOLD = GetField("DSDBM_GROUP_VOTING_FAST_VOTE_THRESHOLD");
			DSDBM_PROG_GROUP_ENABLED = GetField("DSDBM_PROG_GROUP_ENABLED");
			DSDBM_GROUP_STARTING_MEMBER_BLOCK = GetField("DSDBM_GROUP_STARTING_MEMBER_BLOCK");
			DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM = GetField("DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM");
			DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM_LENGTH = GetField("DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM_LENGTH");
			DSDBM_GROUP_VOTE_GROUP_INTERFERENCE_MONITORING = GetField("DSDBM_GROUP_VOTE_GROUP_INTERFERENCE_MONITORING");
			// DSDBM_P2_PERMANENT_DELETE and the three members after it go back to short column
			// names.
			DSDBM_P2_PERMANENT_DELETE = GetField("PermanentDeleteP2Channel");
			DSDBM_USER_CREATED_INZONE_SCAN_GROUP = GetField("UserCreatedInZoneScanGroup");
			DSDBM_MULTI_SYSTEM_SCAN_ENABLE = GetField("MultiSystemScanEnable");
			DSDBM_MAX_GROUP_MEMBERS_ALLOWED = GetField("MaxGroupMembers");
			DSDBM_GROUP_DISABLE_DEFERRED_CALLING = GetField("DSDBM_GROUP_DISABLE_DEFERRED_CALLING");
			DSDBM_SCANNING_THRESHOLD = GetField("DSDBM_SCANNING_THRESHOLD");
			DSDBM_SCANNING_THRESHOLD_USE_GLOBAL = GetField("DSDBM_SCANNING_THRESHOLD_USE_GLOBAL");
			DSDBM_GROUP_OFF_HOOK_SUSPEND_DURATION = GetField("DSDBM_GROUP_OFF_HOOK_SUSPEND_DURATION");
			DSDBM_ALLOW_EDIT_TRUNKED_CHANNELS = GetField("DSDBM_ALLOW_EDIT_TRUNKED_CHANNELS");
			DSDBM_GROUP_GROUP_NUMBER_UI = GetField("DSDBM_GROUP_GROUP_NUMBER_UI");
			// The DSDBM_16_ members bind short names: "ZoneID", "GroupIDTracker", "GroupLabel" and
			// the UI strings below. The numeric part of the member name appears in none of these
			// strings.
			DSDBM_16_ZONE_ID = GetField("ZoneID");
			DSDBM_16_GROUP_IDTRACKER = GetField("GroupIDTracker");
			DSDBM_16_GROUP_LABEL = GetField("GroupLabel");
			// The priority 1, priority 2 and scan preset transmit channels each have three related
			// handles: the channel column bound near the top, a ZONE_ID column and a UI column.
			// They are separate IdbField objects, and this class does nothing to keep their values
			// consistent.
			DSDBM_PRIORITY_1CHANNEL_ZONE_ID = GetField("DSDBM_PRIORITY_1CHANNEL_ZONE_ID");
			DSDBM_16_PRIORITY_1CHANNEL_UI = GetField("Priority1ChannelUI");
			DSDBM_PRIORITY_2CHANNEL_ZONE_ID = GetField("DSDBM_PRIORITY_2CHANNEL_ZONE_ID");
			DSDBM_16_PRIORITY_2CHANNEL_UI = GetField("Priority2ChannelUI");
			DSDBM_SCAN_PRESET_TX_CHANNEL_ZONE_ID = GetField("DSDBM_SCAN_PRESET_TX_CHANNEL_ZONE_ID");
			DSDBM_16_SCAN_PRESET_TX_CHANNEL_UI = GetField("ScanPresetTxChannelUI");
		}

		#region Fields
#pragma warning disable 1591
		/// <summary>
		/// Declared in the same order the constructor assigns them. Being readonly, each handle is
		/// fixed once construction ends, so every row sees the same IdbField for a given column.
		/// </summary>
		public readonly IdbField DSDBM_GROUP_ALIAS;
		public readonly IdbField DSDBM_GROUP_ID;
		public readonly IdbField DSDBM_GROUP_TYPE;
		public readonly IdbField DSDBM_GROUP_OFF_HOOK_SCANNING;
		public readonly IdbField DSDBM_GROUP_POST_TX_HOLD_TIME;
		public readonly IdbField DSDBM_GROUP_PRE_TX_HOLD_TIME;
		public readonly IdbField DSDBM_GROUP_SCAN_TYPE;
		public readonly IdbField DSDBM_GROUP_PRIORITY_SCANNING;
		public readonly IdbField DSDBM_GROUP_DUAL_PRIORITY_SCANNING;
		public readonly IdbField DSDBM_GROUP_SCANNING_TX_CHANNEL_SELECT;
		public readonly IdbField DSDBM_GROUP_SCANNING_DEFAULT_TX_CHANNEL;
		public readonly IdbField DSDBM_GROUP_STOP_SCAN_ON_PTT_RELEASE;
		public readonly IdbField DSDBM_GROUP_INCL_CURRENT_CHANNEL_IN_SCAN;
		public readonly IdbField DSDBM_GROUP_SCAN_GROUP_DISPLAY_INDICATOR;
		public readonly IdbField DSDBM_GROUP_NON_PRIORITY_SUBAUD_SCAN;
		public readonly IdbField DSDBM_GROUP_PRIORITY_SUBAUD_SCAN;
		public readonly IdbField DSDBM_GROUP_BUSY_PRIORITY_TIME;
		public readonly IdbField DSDBM_GROUP_CAPTURED_CHANNEL_PRIORITY_TIME;
		public readonly IdbField DSDBM_GROUP_NONCAPTURED_PRIORITY_SAMPLE_TIME;
		public readonly IdbField DSDBM_GROUP_VOTING_PTT_RELEASE_REVOTE;
		public readonly IdbField DSDBM_GROUP_VOTING_LEAD_IN_DELAY;
		public readonly IdbField DSDBM_GROUP_VOTING_REVOTE_TIME;
		public readonly IdbField DSDBM_GROUP_PRIORITY_ONE_CHANNEL;
		public readonly IdbField DSDBM_GROUP_PRIORITY_TWO_CHANNEL;
		public readonly IdbField DSDBM_GROUP_SCAN_PRESET_TX_CHANNEL;
		public readonly IdbField DSDBM_GROUP_SLEEP_TIME;
		public readonly IdbField DSDBM_GROUP_FIRST_GROUP_MEMBER;
		public readonly IdbField DSDBM_NUISANCE_DELETE_PRIORITY_1_CHANNEL;
		public readonly IdbField DSDBM_NUISANCE_DELETE_PRIORITY_2_CHANNEL;
		public readonly IdbField DSDBM_GROUP_RESUME_SCANNING_WHEN_PLACED_ON_HOOK;
		public readonly IdbField DSDBM_GROUP_VOTE_GROUP_DISPLAY_INDICATOR;
		public readonly IdbField DSDBM_GROUP_HOME_SIGNALLING_SYSTEM_REF;
		public readonly IdbField DSDBM_GROUP_LABEL_REF;
		public readonly IdbField DSDBM_GROUP_GROUP_NUMBER;
		public readonly IdbField DSDBM_GROUP_ZONE_LABEL_REF;
		public readonly IdbField DSDBM_GROUP_VOTING_FAST_VOTE_ENABLED;
		public readonly IdbField DSDBM_GROUP_VOTING_FAST_VOTE_THRESHOLD;
		public readonly IdbField DSDBM_PROG_GROUP_ENABLED;
		public readonly IdbField DSDBM_GROUP_STARTING_MEMBER_BLOCK;
		public readonly IdbField DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM;
		public readonly IdbField DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM_LENGTH;
		public readonly IdbField DSDBM_GROUP_VOTE_GROUP_INTERFERENCE_MONITORING;
		public readonly IdbField DSDBM_P2_PERMANENT_DELETE;
		public readonly IdbField DSDBM_USER_CREATED_INZONE_SCAN_GROUP;
		public readonly IdbField DSDBM_MULTI_SYSTEM_SCAN_ENABLE;
		public readonly IdbField DSDBM_MAX_GROUP_MEMBERS_ALLOWED;
		public readonly IdbField DSDBM_GROUP_DISABLE_DEFERRED_CALLING;
		public readonly IdbField DSDBM_SCANNING_THRESHOLD;
		public readonly IdbField DSDBM_SCANNING_THRESHOLD_USE_GLOBAL;
		public readonly IdbField DSDBM_GROUP_OFF_HOOK_SUSPEND_DURATION;
		public readonly IdbField DSDBM_ALLOW_EDIT_TRUNKED_CHANNELS;
		public readonly IdbField DSDBM_GROUP_GROUP_NUMBER_UI;
		public readonly IdbField DSDBM_16_ZONE_ID;
		public readonly IdbField DSDBM_16_GROUP_IDTRACKER;
		public readonly IdbField DSDBM_16_GROUP_LABEL;
		public readonly IdbField DSDBM_PRIORITY_1CHANNEL_ZONE_ID;
		public readonly IdbField DSDBM_16_PRIORITY_1CHANNEL_UI;
		public readonly IdbField DSDBM_PRIORITY_2CHANNEL_ZONE_ID;
		public readonly IdbField DSDBM_16_PRIORITY_2CHANNEL_UI;
		public readonly IdbField DSDBM_SCAN_PRESET_TX_CHANNEL_ZONE_ID;
		public readonly IdbField DSDBM_16_SCAN_PRESET_TX_CHANNEL_UI;
#pragma warning restore 1591
		#endregion Fields

	}
}
