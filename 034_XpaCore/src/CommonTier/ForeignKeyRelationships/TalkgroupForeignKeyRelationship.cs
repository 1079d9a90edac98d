/*
 * Pairs the talkgroups item with the talkgroup-ID item by passing fixed item and field identifiers
 * and two flags to the shared parent-child base constructor.
 */
using Types;

namespace XpaCore.CommonTier.ForeignKeyRelationships
{
    public class TalkgroupForeignKeyRelationship : ParentChildForeignKeyRelationship
    {
        public TalkgroupForeignKeyRelationship()
            : base(XpaDbItem.PsTalkgroups, DbItemFieldUiid.TalkgroupsTalkgroupsets, DbItemFieldUiid.TalkgroupsSetLabel, false,
                   XpaDbItem.PsTalkgroupid, DbItemFieldUiid.TalkgroupidTalkGroupId, DbItemFieldUiid.TalkgroupidVirtualLabel, DbItemFieldUiid.TalkgroupidMemberSetId, true)
        {

        }
    }
}
