/*
 * Pairs the status-list item with the status-ID item by passing fixed item and field identifiers
 * and two flags to the shared parent-child base constructor.
 */
using Types;

namespace XpaCore.CommonTier.ForeignKeyRelationships
{
    public class StatusListForeignKeyRelationship
        : ParentChildForeignKeyRelationship
    {
        public StatusListForeignKeyRelationship() : 
            base(XpaDbItem.PsStatuslist, DbItemFieldUiid.StatuslistStatuslistSetId, DbItemFieldUiid.StatuslistVirtualLabel, false,
                XpaDbItem.PsStatusid, DbItemFieldUiid.StatusidStatusId, DbItemFieldUiid.StatusidVirtualLabel, DbItemFieldUiid.StatusidMember, true)
        {
        }
    }
}
