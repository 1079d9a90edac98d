/*
 * Relates virtual zone records to zone-channel records, with the zone-ID field on the channel
 * side, by passing fixed item and field identifiers to the parent-child base.
 */
using System;
using Types;
using Xpadbm_t = Types.XpaDbItem;
using Uiid = Types.DbItemFieldUiid;

namespace XpaCore.CommonTier.ForeignKeyRelationships
{
    public class ZoneChannelForeignKeyRelationship
        : ParentChildForeignKeyRelationship
    {
        /// <summary>
        /// This overload also hands a caller's record filter to the base;
        /// ZoneGroupOrChannelForeignKeyRelationship uses it to gate channels by a record's type.
        /// </summary>
        public ZoneChannelForeignKeyRelationship(Func<Iprovider, int, bool> _childSelector) :
            base(
                Xpadbm_t.XPADBM_VIRTUAL_ZONE, Uiid.ZoneZoneId, Uiid.ZoneZoneLabel, true,
                Xpadbm_t.XPADBM_ZONE_CHANNEL, Uiid.ChannelChannelNumber, Uiid.ChannelUserLabel, Uiid.ZoneIdZoneId, true, _childSelector)
        {
        }

        public ZoneChannelForeignKeyRelationship() :
            base(
                Xpadbm_t.XPADBM_VIRTUAL_ZONE, Uiid.ZoneZoneId, Uiid.ZoneZoneLabel, true,
                Xpadbm_t.XPADBM_ZONE_CHANNEL, Uiid.ChannelChannelNumber, Uiid.ChannelUserLabel, Uiid.ZoneIdZoneId, true)
        {
        }
    }
}
