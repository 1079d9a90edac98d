Option Strict On
Option Explicit On

Imports Types
Imports XpaCore.CommonTier
Imports XpaCore

Public Class ThreeWaySelector
    Inherits T8200.cls3WaySelector

    Public Function GetThreeWayScanningZoneRelationship() As ForeignKeyRelationship
        Dim filter As Func(Of Iprovider, Integer, Boolean) = AddressOf IsZoneWithScanGroups

        ' Only zones for which IsZoneWithScanGroups returns True are offered.
        Return New ForeignKeyRelationship(1119, "ZoneId", "ZoneLabel", True, filter)
    End Function

    Private Shared Function IsZoneWithScanGroups(providerParam As Iprovider, zoneRecordNumber As Integer) As Boolean
        Dim zoneId As Integer = providerParam.Items(DB1119_ZONE_TX_PROFILES).Fields("ZoneId").ValueLong(zoneRecordNumber)

        Return gobjLocalTier.Zones.DoesZoneHaveScanGroups(providerParam, zoneId, True)
    End Function

    Public Function GetThreeWayScanningGroupRelationship() As ForeignKeyRelationship
        Dim filter As Func(Of Iprovider, Integer, Boolean) = AddressOf IsSelectableScanGroup

        ' Only groups that pass IsSelectableScanGroup are offered.
        Return New ForeignKeyRelationship(1016, "DSDBM_GROUP_GROUP_NUMBER_UI", "GroupLabel", True, filter)
    End Function

    Private Shared Function IsSelectableScanGroup(providerParam As Iprovider, recordNumber As Integer) As Boolean

        ' The selected zone is always read from record 1, so the groups offered follow whichever
        ' zone is stored there.
        Dim selectedZone As Integer = providerParam.Items(DB220_3WAY_SCANNING).Fields("DSDBM_3WAY_SCANNING_ZONEID").ValueLong(1)

        Dim scanGroup As IdbItem = providerParam.Items(DB1016_SCAN_LIST)
        Dim scanGroupZoneId As Integer = scanGroup.Fields("ZoneId").ValueLong(recordNumber)
        Dim scanType As Integer = scanGroup.Fields("ScanType").ValueLong(recordNumber)
        ' Groups from other zones are excluded, and so are dynamic scan groups even in the
        ' selected zone.
        If scanGroupZoneId <> selectedZone OrElse (scanType = cpscan_scanType_t.cpscan_SCANTYPE_DYNAMIC) Then
            Return False
        Else
            Return True
        End If
    End Function

End Class
