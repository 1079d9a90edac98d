/*
 * Item numbers and field UIIDs for the foreign-key joins, as plain constants: changing a value
 * here changes which table or field a join reads.
 */
namespace Types
{
    /// <summary>
    /// Item numbers of the tables that 034's foreign-key relationships join (values as the tiers'
    /// ForeignKeyRelationship calls and the data schema give them).
    /// </summary>
    public static class XpaDbItem
    {
        public const int PsScanGroup = 1016;
        /// <summary>
        /// 1119 and 1123 equal XpaCore.Xpadbm_t's XPADBM_VIRTUAL_ZONE and XPADBM_ZONE_CHANNEL, but
        /// the two definitions are separate, so editing one leaves the other as it was.
        /// </summary>
        public const int XPADBM_VIRTUAL_ZONE = 1119;
        public const int XPADBM_ZONE_CHANNEL = 1123;
        public const int PsTalkgroups = 201;
        public const int PsTalkgroupid = 202;
        public const int PsCallsetmember = 203;
        public const int PsCallid = 204;
        public const int PsStatuslist = 207;
        public const int PsStatusid = 1203;
    }

    /// <summary>
    /// Field UIIDs of those tables.
    /// </summary>
    public static class DbItemFieldUiid
    {
        /// <summary>
        /// ZoneZoneId is "ZoneId", while ZoneIdZoneId and ScanGroupZoneId are "ZoneID"; they differ
        /// only in case, so an ordinal, case-sensitive match treats them as different fields.
        /// </summary>
        public const string ZoneZoneId = "ZoneId";
        public const string ZoneZoneLabel = "ZoneLabel";
        public const string ZoneIdZoneId = "ZoneID";
        public const string ScanGroupZoneId = "ZoneID";
        /// <summary>
        /// Has the same string as XpaCore's DSDBM_GROUP_GROUP_NUMBER_UI constants in
        /// dsdbm_scan_groups_all and dsdbm_group.
        /// </summary>
        public const string ScanGroupGroupNumberUi = "DSDBM_GROUP_GROUP_NUMBER_UI";
        public const string ScanGroupGroupLabel = "GroupLabel";
        public const string ChannelChannelNumber = "DSDBM_CHANNEL_CHANNEL_NUMBER";
        public const string ChannelUserLabel = "ChannelLabel";
        public const string TalkgroupsTalkgroupsets = "DSDBM_TALKGROUP_SET_ID";
        public const string TalkgroupsSetLabel = "DSDBM_TALKGROUP_SET_VFIELD_LABEL";
        public const string TalkgroupidTalkGroupId = "DSDBM_TALKGROUP_ID";
        public const string TalkgroupidVirtualLabel = "DSDBM_TALKGROUP_VFIELD_LABEL";
        public const string TalkgroupidMemberSetId = "DSDBM_TALKGROUP_MEMBER_SET_ID";
        public const string CallsetmemberBelongstocallset = "DSDBM_CALLLIST_SET_ID";
        public const string CallsetmemberVFieldLabel = "DSDBM_CALL_LIST_VFIELD_LABEL";
        public const string CallidCallId = "DSDBM_CALL_ID";
        public const string CallidVFieldLabel = "DSDBM_CALLID_VFIELD_LABEL";
        public const string CallidMemberSetId = "DSDBM_CALLID_MEMBER_SET_ID";
        public const string StatuslistStatuslistSetId = "DSDBM_STATUSLIST_SET_ID";
        public const string StatuslistVirtualLabel = "DSDBM_STATUS_LIST_VFIELD_LABEL";
        public const string StatusidStatusId = "DSDBM_STATUS_ID";
        public const string StatusidVirtualLabel = "DSDBM_STATUSID_VFIELD_LABEL";
        public const string StatusidMember = "DSDBM_STATUSID_MEMBER_SET_ID";
        public const string ParametersAcrossZoneChannelDialling = "DSDBM_ACROSS_ZONE_CHANNEL_DIALLING";
        /// <summary>
        /// These three UIIDs are short names like "EmCalloutType", not DSDBM_ strings like most of
        /// the entries above.
        /// </summary>
        public const string EmergencyCalloutCalloutTypeUiid = "EmCalloutType";
        public const string EmergencyCalloutCalloutNumberUiid = "EmCalloutNumber";
        public const string EmergencyCalloutRepeatIntervalUiid = "EmCalloutRepeatInterval";
    }
}
