/*
 * Relates virtual zone records to scan-group records, with the scan group's zone-ID field on the
 * child side, by passing fixed item and field identifiers to the parent-child base.
 */
using System;
using Types;

namespace XpaCore.CommonTier.ForeignKeyRelationships
{
    public class ZoneScangroupForeignKeyRelationship
        : ParentChildForeignKeyRelationship
    {
        /// <summary>
        /// This overload also hands a caller's record filter to the base;
        /// ZoneGroupOrChannelForeignKeyRelationship uses it to gate scan groups by a record's type.
        /// </summary>
        public ZoneScangroupForeignKeyRelationship(Func<Iprovider, int, bool> _groupSelector) : 
            base(XpaDbItem.XPADBM_VIRTUAL_ZONE, DbItemFieldUiid.ZoneZoneId, DbItemFieldUiid.ZoneZoneLabel, true,
                XpaDbItem.PsScanGroup, DbItemFieldUiid.ScanGroupGroupNumberUi,DbItemFieldUiid.ScanGroupGroupLabel, DbItemFieldUiid.ScanGroupZoneId, true, _groupSelector)
        {
        }

        public ZoneScangroupForeignKeyRelationship() :
            base(XpaDbItem.XPADBM_VIRTUAL_ZONE, DbItemFieldUiid.ZoneZoneId, DbItemFieldUiid.ZoneZoneLabel, true,
                XpaDbItem.PsScanGroup, DbItemFieldUiid.ScanGroupGroupNumberUi, DbItemFieldUiid.ScanGroupGroupLabel, DbItemFieldUiid.ScanGroupZoneId, true)
        {
        }
    }
}
