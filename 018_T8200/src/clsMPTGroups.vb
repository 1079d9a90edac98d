Option Strict Off
Option Explicit On
Imports Types
Imports TerminalSupportSoftwareResources

''' <summary>
''' Moves MPT group and scan label network IDs between their stored zero-based form and the
''' one-based form used on the pages, and fills the collection items for the selected network.
''' </summary>
Friend Class clsMPTGroups
    ''' <summary>
    ''' Converts group network IDs to zero-based before writing, then sorts by network so each
    ''' network's rows sit together. For example, network 1 on the page is written as 0. It pairs
    ''' with the increment in OnPostRead, and each extra pass subtracts one more.
    ''' </summary>
    Sub OnPreWrite(ByVal tier As Itier)
        Dim n As Integer
        Dim provider As Iprovider

        'MPT groups and scan labels on DB 
        Dim GroupField(0) As IdbField

        Dim thisGroupItem As IdbItem

        provider = tier.CurrentProvider

        ' When the groups item is absent, nothing is converted or sorted.
        If provider.Items.Exists(DatabaseItem.DSDBM_MPT_GROUPS) Then
            thisGroupItem = provider.Items(DatabaseItem.DSDBM_MPT_GROUPS)

            With thisGroupItem.Fields("DSDBM_MPT_GROUPS_NETWORK_ID")
                For n = 1 To .RecordCount
                    .ValueLong(n) = .ValueLong(n) - 1
                Next n
            End With

            GroupField(0) = thisGroupItem.Fields("DSDBM_MPT_GROUPS_NETWORK_ID")

            thisGroupItem.SortValuesByField(GroupField, -1)
        End If

    End Sub

    ''' <summary>
    ''' Converts group network IDs back to one-based and links groups to scan labels. When there is
    ''' no trunked network it exits early, so the IDs stay as read.
    ''' </summary>
    Sub OnPostRead(ByVal tier As Itier)
        Dim AssignZoneToWorkgroup As Boolean
        Dim n As Integer
        Dim lngNetworkRec As Integer
        Dim lngMPTNetworkID As Integer
        Dim strScanGroupName As String
        Dim thisGroupItem As IdbItem
        Dim lngScanValue As Integer
        Dim provider As Iprovider
        Dim thisGroupsItem As IdbItem
        Dim thisScanGroupItem As IdbItem

        provider = tier.CurrentProvider

        thisGroupItem = provider.Items(DatabaseItem.DSDBM_MPT_GROUPS)
        thisScanGroupItem = provider.Items(DatabaseItem.DSDBM_MPT_SCAN_LABELS)

        If Not gobjLocalTier.MPT.TrunkedNetworkExists(provider) Then
            Exit Sub
        End If

        'Loop through the groups and increment the data, counting from one

        With thisGroupItem.Fields("DSDBM_MPT_GROUPS_NETWORK_ID")
            ' The copy further down filters on these converted values, so this increment must run
            ' before it.
            For n = 1 To .RecordCount
                .ValueLong(n) = .ValueLong(n) + 1
            Next n
        End With

        ' Set the MPT groups and scan labels fields values.
        thisScanGroupItem.EmptyItem(True)

        ' Defaults to zones-to-workgroups, which is what a tier without the zone/workgroup setting
        ' always gets.
        AssignZoneToWorkgroup = True

        'Are we a DMR MPT General Tier T8302.
        'Does the new Zones and Workgroups radio
        'button exists on the General Tier DSDBM_MPT page?
        thisGroupsItem = provider.Items(DatabaseItem.DSDBM_MPT_GENERAL)

        ' The setting exists only on some tiers. A value of 0 keeps zones-to-workgroups, and any
        ' other value turns it off.
        If thisGroupsItem.Fields.Exists("DSDBM_MPT_USE_ZONE_WORKGROUP_UI") Then

            'if DMR radio group button is set to Groups
            'Then rather than assigning zones to workgroups, groups are be assigned to zones
            'Else assign zones to workgroups, as in legacy terminals
            AssignZoneToWorkgroup = (thisGroupsItem.Fields("DSDBM_MPT_USE_ZONE_WORKGROUP_UI").ValueLong(1) = 0)

            'The MPT Groups scan labels names, on the page are populated.
            If thisGroupItem.Fields.Exists("DSDBM_DMR_GROUP_SCAN_GROUP_NAME") Then

                ' This walks every group record across all networks, not just the selected one,
                ' using the already one-based network ID.
                For Each lngNetworkRec In thisGroupItem.RecordNumbers

                    lngMPTNetworkID = thisGroupItem _
                    .Fields("DSDBM_MPT_GROUPS_NETWORK_ID").ValueLong(lngNetworkRec)

                    lngScanValue = thisGroupItem _
                    .Fields("DSDBM_MPT_GROUP_SCAN_GROUP").ValueLong(lngNetworkRec)

                    strScanGroupName = gobjLocalTier.ScanLabels.GetNameFromRaw(provider, lngMPTNetworkID, lngScanValue)

                    thisGroupItem _
                    .Fields("DSDBM_DMR_GROUP_SCAN_GROUP_NAME").ValueString(lngNetworkRec) = strScanGroupName
                Next
            End If
        End If

        'only if assign zones-to-workgroups
        If AssignZoneToWorkgroup Then

            ' After a read, record 1 of the network tracker picks the network whose groups are
            ' shown.
            lngMPTNetworkID = provider.Items(DatabaseItem.DSDBM_MPT_ID).Fields("DSDBM_MPT_NETWORK_IDTRACKER").ValueLong(1)
            'connect the zones to the workgroups
            thisGroupItem _
            .CopyToItemByFilterLong(thisScanGroupItem, "DSDBM_MPT_GROUPS_NETWORK_ID", lngMPTNetworkID)
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the group/scan and scan-label collection items for the newly selected network and
    ''' refreshes their grids.
    ''' </summary>
    Sub OnChangeMPTNetwork(ByVal tier As Itier, ByVal newMPTNetworkID As Integer, ByVal mptNetworkRec As Integer)
        Dim thisProvider As Iprovider
        Dim thisGroupItem As IdbItem
        Dim thisScanGroupItem As IdbItem
        Dim lngMPTNetworkID As Integer

        Dim thisGroupsItem As IdbItem

        thisProvider = tier.CurrentProvider

        ' Set the MPT groups and scan labels fields values.
        thisGroupItem = thisProvider.Items(DatabaseItem.DSDBM_MPT_GROUPS)
        thisScanGroupItem = thisProvider.Items(DatabaseItem.DSDBM_MPT_SCAN_LABELS)

        ' The item is emptied before the copy, so it holds only rows whose network ID equals the
        ' new one.
        thisScanGroupItem.EmptyItem(True)

        Dim assignZoneToWorkgroup As Boolean = True

        'Are we a DMR MPT General Tier T8302.
        'Does the new Zones and Workgroups radio
        'button exists on the General Tier DSDBM_MPT page?
        thisGroupsItem = thisProvider.Items(DatabaseItem.DSDBM_MPT_GENERAL)

        If thisGroupsItem.Fields.Exists("DSDBM_MPT_USE_ZONE_WORKGROUP_UI") Then

            'if DMR radio group button is set to Groups
            'Then rather than assigning zones to workgroups, groups are be assigned to zones
            'Else assign zones to workgroups, as in legacy terminals
            assignZoneToWorkgroup = (thisGroupsItem.Fields("DSDBM_MPT_USE_ZONE_WORKGROUP_UI").ValueLong(1) = 0)

        End If

        ' When groups are assigned to zones, the scan item stays empty after the clear above.
        If assignZoneToWorkgroup Then

            'connect the zones to the workgroups
            thisGroupItem.CopyToItemByFilterLong(thisScanGroupItem, "DSDBM_MPT_GROUPS_NETWORK_ID", newMPTNetworkID)

        End If

        tier.Messenger.RefreshGridByUIID("DSDBM_MPT_GROUP_NUMBER")


        'set the MPT scan group labels fields values
        thisGroupItem = thisProvider.Items(DatabaseItem.DSDBM_MPT_GROUP_SCAN_LABELS)
        thisScanGroupItem = thisProvider.Items(DatabaseItem.DSDBM_MPT_GROUP_SCAN_LABELS_SCAN_ITEM)

        ' Scan group labels are relinked whatever the zone/workgroup setting is.
        thisScanGroupItem.EmptyItem(True)

        'connect the parnters
        thisGroupItem.CopyToItemByFilterLong(thisScanGroupItem, "DSDBM_MPT_GROUP_SCAN_LABELS_NETWORK_ID", newMPTNetworkID)

        tier.Messenger.RefreshGridByUIID("DSDBM_SCAN_GROUP_LABEL")
    End Sub

    ''' <summary>
    ''' Appends MinRecords default label rows for one network, with scan values 1 to MinRecords.
    ''' Each label gets " " and its value added to its starting text. For example, MinRecords 4
    ''' gives labels ending " 1" to " 4". It always returns True.
    ''' </summary>
    Function InitialiseScanGroupLabels(ByVal tier As Itier, ByVal lngMPTNetworkID As Integer) As Boolean
        Dim n As Integer
        Dim thisProvider As Iprovider
        Dim thisScanGroupLabelsItem As IdbItem
        Dim scanGroupsItem As IdbItem
        thisProvider = tier.CurrentProvider

        thisScanGroupLabelsItem = thisProvider.Items(DatabaseItem.DSDBM_MPT_GROUP_SCAN_LABELS)

        InitialiseScanGroupLabels = True

        ' The row count comes from the scan item's MinRecords, not from the labels item.
        For n = 1 To thisProvider.Items(DatabaseItem.DSDBM_MPT_GROUP_SCAN_LABELS_SCAN_ITEM).MinRecords
            thisScanGroupLabelsItem.AddRecord()

            With thisScanGroupLabelsItem.Fields("DSDBM_MPT_GROUP_SCAN_LABELS_NETWORK_ID")
                ' AddRecord appends, so RecordCount addresses the row just added.
                .ValueLong(.RecordCount) = lngMPTNetworkID
            End With

            With thisScanGroupLabelsItem.Fields("DSDBM_MPT_GROUP_SCAN_VALUE")
                .ValueLong(.RecordCount) = n
            End With

            With thisScanGroupLabelsItem.Fields("DSDBM_SCAN_GROUP_LABEL")
                .ValueString(.RecordCount) = .ValueString(.RecordCount) & " " & _
                    thisScanGroupLabelsItem.Fields("DSDBM_MPT_GROUP_SCAN_VALUE").ValueLong(.RecordCount)
            End With
        Next n

    End Function

    ''' <summary>
    ''' Makes network IDs zero-based, sorts, then writes each scan label as a new alpha label
    ''' record. The records are chained into circular rings with zero-based previous and next links.
    ''' </summary>
    Sub OnPreWriteMPTScanLabels(ByVal tier As Itier)
        Dim n As Integer
        Dim retVal As Integer
        Dim thisProvider As Iprovider
        Dim firstEmptyRecord As Integer
        Dim emptyRecord As Integer
        Dim lngBackwardLink As Integer
        Dim thisScanGroupLabelsItem As IdbItem
        Dim thisAlphaLabelItem As IdbItem
        Dim lngForwardLink As Integer
        Dim lngRefItemId As Integer
        Dim intType As Integer

        Dim thisScanGroupItem As IdbItem
        Dim labelNamesElement As IdbField
        Dim labelRefElement As IdbField
        Dim groupNetworkElement As IdbField
        Dim previousElement As IdbField
        Dim nextElement As IdbField
        Dim labelElement As IdbField
        Dim typeElement As IdbField
        Dim refItemElement As IdbField

        Dim GroupField(0) As IdbField

        thisProvider = tier.CurrentProvider

        thisScanGroupLabelsItem = tier.CurrentProvider.Items(DatabaseItem.DSDBM_MPT_GROUP_SCAN_LABELS)
        ' The series test below compares these zero-based values, so this must run before the
        ' loop.
        With thisScanGroupLabelsItem.Fields("DSDBM_MPT_GROUP_SCAN_LABELS_NETWORK_ID")
            For n = 1 To .RecordCount
                .ValueLong(n) = .ValueLong(n) - 1
            Next n
        End With

        thisAlphaLabelItem = thisProvider.Items(DatabaseItem.DSDBM_ALPHA_LABEL_LOCAL)

        With thisProvider.Items(DatabaseItem.DSDBM_MPT_GROUP_SCAN_LABELS)
            labelNamesElement = .Fields("DSDBM_SCAN_GROUP_LABEL")
            labelRefElement = .Fields("DSDBM_MPT_GROUP_SCAN_LABEL_REF")
            groupNetworkElement = .Fields("DSDBM_MPT_GROUP_SCAN_LABELS_NETWORK_ID")
            GroupField(0) = .Fields("DSDBM_MPT_GROUP_SCAN_LABELS_NETWORK_ID")

            ' Sorting must precede the loop, because the refs and rings follow the sorted order.
            .SortValuesByField(GroupField, -1)
        End With

        With thisAlphaLabelItem.Fields
            labelElement = .Item("DSDBM_ALPHA_LABEL_LABEL")
            nextElement = .Item("DSDBM_ALPHA_LABEL_NEXT_ITEM")
            previousElement = .Item("DSDBM_ALPHA_LABEL_PREV_ITEM")
            typeElement = .Item("DSDBM_ALPHA_LABEL_TYPE")
            refItemElement = .Item("DSDBM_ALPHA_LABEL_REF_ITEM_ID")
        End With


        ' -1 means no ring is currently open.
        lngForwardLink = -1
        firstEmptyRecord = -1

        For n = 1 To labelNamesElement.RecordCount

            lngRefItemId = groupNetworkElement.ValueLong(n)
            groupNetworkElement.ValueLong(n) = lngRefItemId

            emptyRecord = thisAlphaLabelItem.AddRecord

            If firstEmptyRecord = -1 Then
                firstEmptyRecord = emptyRecord
            End If

            ' The ref is stored zero-based, and OnPostReadMPTScanLabels adds 1 back.
            labelRefElement.ValueLong(n) = emptyRecord - 1

            'Write the Name and the Type
            labelElement.ValueString(emptyRecord) = labelNamesElement.ValueString(n)
            ' This is the zero-based position in the sorted labels item.
            refItemElement.ValueLong(emptyRecord) = n - 1
            typeElement.ValueLong(emptyRecord) = 24

            ' Links the new record to the previous one in the open ring, storing zero-based
            ' numbers.
            If lngForwardLink <> -1 Then
                previousElement.ValueLong(emptyRecord) = lngForwardLink - 1
                nextElement.ValueLong(lngForwardLink) = emptyRecord - 1
            End If


            ' The last label always closes whatever ring is open. Example with network IDs 0,1,1
            ' and alpha records 1,2,3: record 1 links to itself, and records 2 and 3 form one
            ' ring.
            If n = labelNamesElement.RecordCount Then
                previousElement.ValueLong(firstEmptyRecord) = emptyRecord - 1
                nextElement.ValueLong(emptyRecord) = firstEmptyRecord - 1

            ElseIf groupNetworkElement.ValueLong(n + 1) = lngRefItemId Then
                'Group is in a series
                lngForwardLink = emptyRecord
            Else
                'New group series
                previousElement.ValueLong(firstEmptyRecord) = emptyRecord - 1
                ' Closes the ring back to its first record.
                nextElement.ValueLong(emptyRecord) = firstEmptyRecord - 1
                ' Clearing both markers makes the next label start a fresh ring.
                firstEmptyRecord = -1
                lngForwardLink = -1
            End If
        Next n

    End Sub

    ''' <summary>
    ''' Rebuilds label text from the alpha labels and makes network IDs one-based. If no label rows
    ''' were read, it creates defaults for every network, then shows the labels of tracker record 1.
    ''' </summary>
    Sub OnPostReadMPTScanLabels(ByVal tier As Itier)
        Dim thisProvider As Iprovider
        Dim n As Integer
        Dim thisScanGroupItem As IdbItem
        Dim labelNamesElement As IdbField
        Dim labelRefElement As IdbField
        Dim groupScanNetworkIDElement As IdbField
        Dim mptNetworkID As Integer
        Dim thisGroupItem As IdbItem
        Dim thisScanGroupLabelsItem As IdbItem
        Dim groupNamesElement As IdbField

        If Not gobjLocalTier.MPT.TrunkedNetworkExists(tier.CurrentProvider) Then
            Exit Sub
        End If

        thisProvider = tier.CurrentProvider

        mptNetworkID = thisProvider.Items(DatabaseItem.DSDBM_MPT_ID).Fields("DSDBM_MPT_NETWORK_IDTRACKER").ValueLong(1)

        labelNamesElement = thisProvider.Items(DatabaseItem.DSDBM_ALPHA_LABEL_LOCAL).Fields("DSDBM_ALPHA_LABEL_LABEL")

        thisScanGroupLabelsItem = thisProvider.Items(DatabaseItem.DSDBM_MPT_GROUP_SCAN_LABELS)

        With thisScanGroupLabelsItem
            labelRefElement = .Fields("DSDBM_MPT_GROUP_SCAN_LABEL_REF")
            groupNamesElement = .Fields("DSDBM_SCAN_GROUP_LABEL")
            groupScanNetworkIDElement = .Fields("DSDBM_MPT_GROUP_SCAN_LABELS_NETWORK_ID")

            For n = 1 To .RecordCount
                ' The stored ref is zero-based, so adding 1 gives the alpha record number.
                groupNamesElement.ValueString(n) = labelNamesElement.ValueString(labelRefElement.ValueLong(n) + 1)
                groupScanNetworkIDElement.ValueLong(n) = groupScanNetworkIDElement.ValueLong(n) + 1
            Next n
        End With

        thisScanGroupItem = tier.CurrentProvider.Items(DatabaseItem.DSDBM_MPT_GROUP_SCAN_LABELS_SCAN_ITEM)
        thisGroupItem = tier.CurrentProvider.Items(DatabaseItem.DSDBM_MPT_GROUP_SCAN_LABELS)

        ' Defaults are added only when no label rows were read. Because they are added after the
        ' increment loop, they keep the tracker values unchanged.
        If thisGroupItem.RecordCount = 0 Then

            Dim networkIdItem As IdbItem
            networkIdItem = tier.CurrentProvider.Items(DatabaseItem.DSDBM_MPT_ID)

            For n = 1 To networkIdItem.RecordCount
                InitialiseScanGroupLabels(tier, networkIdItem.Fields("DSDBM_MPT_NETWORK_IDTRACKER").ValueLong(n))
            Next
        End If

        thisScanGroupItem.EmptyItem(True)
        'connect the parnters
        thisGroupItem.CopyToItemByFilterLong(thisScanGroupItem, "DSDBM_MPT_GROUP_SCAN_LABELS_NETWORK_ID", mptNetworkID)

    End Sub

    ''' <summary>
    ''' Checks the label against the scan item for the selected network, warns if it is a duplicate,
    ''' and returns whether it is unique.
    ''' </summary>
    Function OnChangeMPTScanLabel(ByVal tier As Itier, ByVal strValue As String, ByVal lngRec As Integer) As Boolean
        'we need to ensure that there is no duplication of the
        'label value for "Group Label" 
        Dim uniqueGroupItemScanLabel As Boolean
        Dim message As String

        message = String.Empty

        uniqueGroupItemScanLabel = gobjLocalTier.AlphaLabelUtil.IsLabelUnique( _
                    tier.CurrentProvider.Items(DatabaseItem.DSDBM_MPT_GROUP_SCAN_LABELS_SCAN_ITEM), "DSDBM_SCAN_GROUP_LABEL", strValue, lngRec)

        If Not uniqueGroupItemScanLabel Then

            message = Properties.Resources.TheScanGroupLabelMustBeUniqueWithinTheSetOfScanGroupLabelsForThisMptNetworkPleaseEnterADifferentLabe

            tier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation)
        End If

        OnChangeMPTScanLabel = uniqueGroupItemScanLabel
    End Function
End Class
