/*
 * Pairs the call-set member item with the call-ID item by passing fixed item and field identifiers
 * and two flags to the shared parent-child base constructor.
 */
using Types;

namespace XpaCore.CommonTier.ForeignKeyRelationships
{
    public class CallListForeignKeyRelationship
        : ParentChildForeignKeyRelationship
    {
        public CallListForeignKeyRelationship() : 
            base(XpaDbItem.PsCallsetmember, DbItemFieldUiid.CallsetmemberBelongstocallset, DbItemFieldUiid.CallsetmemberVFieldLabel, false,
                XpaDbItem.PsCallid, DbItemFieldUiid.CallidCallId, DbItemFieldUiid.CallidVFieldLabel, DbItemFieldUiid.CallidMemberSetId, true)
        {
        }
    }
}
