/*
 * Builds foreign-key relationships for a record of a configurable item that holds a zone ID and a
 * type: one from the record to zones, and one to the channels and scan groups inside a zone. The
 * type decides, through the two supplied predicates, whether channels, scan groups or both may
 * appear, and optional selectors filter further. GetZoneRelationship offers only zones for which
 * GetChannelOrGroupRelationship finds some item. That method combines a zone-channel and a
 * zone-scangroup child relationship. The overloads taking a provider and record number read the
 * zone ID or type from the configured item and fields, then call the int overloads.
 */
using System;
using System.Linq;
using Garteno.DataSchema;
using Types;

namespace XpaCore.CommonTier.ForeignKeyRelationships
{
    public class ZoneGroupOrChannelForeignKeyRelationship
    {
        private int _uiItemId;
        private string _uiZoneIdUiid;
        private string _uiTypeUiid;
        /// <summary>
        /// Predicates on the type value read from a record; they decide whether the zone's
        /// channels, its scan groups, or both may be offered.
        /// </summary>
        private Func<int, bool> _isChannelType;
        private Func<int, bool> _isGroupType;
        /// <summary>
        /// Optional extra per-record filters; when null, only the matching type predicate decides.
        /// </summary>
        private Func<Iprovider, int, bool> _channelSelector;
        private Func<Iprovider, int, bool> _groupSelector;

        public ZoneGroupOrChannelForeignKeyRelationship(int uiItemId, string uiZoneIdUiid, string uiTypeUiid, Func<int, bool> isChannelType, Func<int, bool> isGroupType, Func<Iprovider, int, bool> channelSelector = null, Func<Iprovider, int, bool> groupSelector = null)
        {
            _uiItemId = uiItemId;
            _uiZoneIdUiid = uiZoneIdUiid;
            _uiTypeUiid = uiTypeUiid;
            _isChannelType = isChannelType;
            _isGroupType = isGroupType;
            _channelSelector = channelSelector;
            _groupSelector = groupSelector;
        }

        public IForeignKeyRelationship GetZoneRelationship(Iprovider provider, int recordNumber)
        {
            var type = provider.Items[_uiItemId].Fields[_uiTypeUiid].get_ValueLong(recordNumber);
            return GetZoneRelationship(type);
        }

        public IForeignKeyRelationship GetZoneRelationship(int type)
        {
            // For each zone record r, reads that zone's ID and keeps the zone only if the
            // channel-or-group relationship for it yields any item, so zones holding nothing of
            // the wanted type are dropped.
            Func<Iprovider, int, bool> selector = (p, r) =>
            {
                int zoneId = p.Items[(int)XpaDbItem.XPADBM_VIRTUAL_ZONE].Fields[DbItemFieldUiid.ZoneZoneId].get_ValueLong(r);
                return GetChannelOrGroupRelationship(zoneId, type).GetItems(p).Any();
            };

            return new ForeignKeyRelationship((int)XpaDbItem.XPADBM_VIRTUAL_ZONE, DbItemFieldUiid.ZoneZoneId, DbItemFieldUiid.ZoneZoneLabel, true, selector);
        }

        public IForeignKeyRelationship GetChannelOrGroupRelationship(Iprovider provider, int recordNumber)
        {
            var zoneId = provider.Items[_uiItemId].Fields[_uiZoneIdUiid].get_ValueLong(recordNumber);
            return GetChannelOrGroupRelationship(zoneId, provider, recordNumber);
        }

        public IForeignKeyRelationship GetChannelOrGroupRelationship(int zoneId, Iprovider provider, int recordNumber)
        {
            var type = provider.Items[_uiItemId].Fields[_uiTypeUiid].get_ValueLong(recordNumber);
            return GetChannelOrGroupRelationship(zoneId, type);
        }

        public IForeignKeyRelationship GetChannelOrGroupRelationship(int zoneId, int type)
        {
            Func<Iprovider, int, bool> channelSelector = (p, r) =>
            {
                // The type is fixed by the closure, so if _isChannelType(type) is false every
                // channel is rejected and only scan groups can appear.
                return _channelSelector != null ? _isChannelType(type) && _channelSelector(p, r) : _isChannelType(type);
            };

            Func<Iprovider, int, bool> groupSelector = (p, r) =>
            {
                return _groupSelector != null ? _isGroupType(type) && _groupSelector(p, r) : _isGroupType(type);
            };

            // Merges the two child relationships for zoneId; for example, a type that matches only
            // the group predicate yields just that zone's scan groups.
            var relationship = new CombinedForeignKeyRelationship();
            relationship.AddRelationship(new ZoneChannelForeignKeyRelationship(channelSelector).GetChildRelationship(zoneId));
            relationship.AddRelationship(new ZoneScangroupForeignKeyRelationship(groupSelector).GetChildRelationship(zoneId));
            return relationship;
        }
    }
}
