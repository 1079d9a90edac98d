Imports T8200
Imports Types
Imports XpaCore
Imports XpaCore.CommonTier

''' <summary>
''' Model-specific provider owner. It handles the UIIDs, mapping IDs and grid IDs listed below, and
''' passes every other request to the provider owner of the delegate tier.
''' </summary>
Public Class clsTM9000ProvOwn
    Implements IproviderOwner

    ''' <summary>
    ''' Set only in Initialize. Every method except the two record moves uses these fields without a
    ''' Nothing check, so Initialize must run before anything else is called.
    ''' </summary>
    Dim _primaryTier As Itier
    Dim _delegateTier As Itier

    Sub New()

    End Sub

    ''' <summary>
    ''' Copies UI preferences and two items (the RSSI scale coefficient and the transmit off timer)
    ''' from the head items into the main items. With a single partition nothing is copied.
    ''' </summary>
    Private Sub MapFromControlHead(ByVal provider As Iprovider)
        If provider.colPartitions.Count > 1 Then
            gobjLocalTier.ControlHead.MapUIPrefsFromControlHead(provider)
            gobjLocalTier.ControlHead.MapItemFromControlHead(provider, dsdbm_items_main.GARTENO_NDF_RSSI_SCALE_COEFFICIENT, GARTENO_NDF_RSSI_SCALE_COEFFICIENT, False)
            gobjLocalTier.ControlHead.MapItemFromControlHead(provider, dsdbm_items_main.DSDBM_TRANSMIT_OFF_TIMER, TX_OFF_TIMER, False)

        End If
    End Sub

    ''' <summary>
    ''' Mirror of MapFromControlHead, from the main items back to the head items, with the same
    ''' partition count gate.
    ''' </summary>
    Private Sub MapToControlHead(ByVal provider As Iprovider)
        If provider.colPartitions.Count > 1 Then
            gobjLocalTier.ControlHead.MapUIPrefsToControlHead(provider)

            gobjLocalTier.ControlHead.MapItemToControlHead(provider, dsdbm_items_main.GARTENO_NDF_RSSI_SCALE_COEFFICIENT,
                                                            GARTENO_NDF_RSSI_SCALE_COEFFICIENT, False)
            gobjLocalTier.ControlHead.MapItemToControlHead(provider, dsdbm_items_main.DSDBM_TRANSMIT_OFF_TIMER,
                                                            TX_OFF_TIMER, False)

        End If
    End Sub

    Private Function SetApcoAnnunciators() As Boolean
        'this is the fix for the problem where the dsdbm items have a foreignkey to index the items table by
        'dsdbm_item_id. We need to add a filter on record type as well, but can't wo we need to fix up the dsdbm_items data 
        'directly with code during load
        Dim blnSuccess As Boolean = True

        ' VB evaluates the upper bound once, at loop start. N is 0-based, but ValueLong takes a
        ' 1-based record number, hence N + 1. With fewer than 16 annunciator records nothing is
        ' changed, and the function returns True in every case.
        For N = 0 To _primaryTier.CurrentProvider.Items(dsdbm_items_main.ANNUNCIATORS).RecordCount - 1
            Select Case N
                Case 15 'index is 0 based so this is number 16
                    ' Applies to portable tiers only. On other tiers record 16 keeps the value
                    ' that was loaded.
                    If IsPortableTier(_primaryTier.CurrentTierInfo.TierName) Then _
                         _primaryTier.CurrentProvider.Items(dsdbm_items_main.ANNUNCIATORS).Fields("AnnunciatorNumber").ValueLong(N + 1) =
                            Priority_Scan_Via_Top_Button
            End Select
        Next
        Return blnSuccess
    End Function
    Public Sub Initialize(ByVal tier As Itier, ByVal delegateTier As Itier) Implements IproviderOwner.Initialize
        _primaryTier = tier
        _delegateTier = delegateTier
    End Sub

    ''' <summary>
    ''' Reads the band from record 1 of DSDBM_BAND and keeps only the first two characters of its
    ''' display text. Left returns the whole string if it is shorter than two characters.
    ''' </summary>
    Public Function GetBandDesc(ByVal objProvider As Iprovider) As String Implements IproviderOwner.GetBandDesc
        'gets the band description for the frequency range label
        Dim BandLimit As T9000.ChanBandLimits

        BandLimit = T9000.mod9000BandLimits.GetBandLimitsByBandEnum(objProvider.Field("34.Band").ValueLong(1))
        Return Left(BandLimit.Display, 2)
    End Function

    Public Function BackwardsCompatibility(ByVal objTier As Itier, ByVal SourceKey As String, ByVal SourceProvider As Iprovider, ByVal DestKey As String, ByVal destProvider As Iprovider, ByVal blnLastBackwardsCompatibilityCall As Boolean) As Boolean Implements IproviderOwner.RunBackwardsCompatibility
        ' This function is called for each UIID that has a backwards compatibility group ID.
        ' blnLastBackwardsCompatibilityCall should be true on the last call from a clone to another tier.
        ' This ensures that any post-clone is done after all fields and records have been cloned.
        Return modBackwardsCompatibility.BackwardsCompatibility(objTier, SourceKey, SourceProvider, DestKey, destProvider, blnLastBackwardsCompatibilityCall)
    End Function

    ''' <summary>
    ''' The base layer runs first, so every model-specific step below works on its result and can
    ''' override it. The control head values are copied into the main items before the feature
    ''' handlers run, so those handlers see the head values. Note that the feature handlers act on
    ''' _primaryTier.CurrentProvider, not on the provider argument.
    ''' </summary>
    Public Sub PostReadProcessing(ByVal provider As Iprovider, ByVal tierName As String) Implements IproviderOwner.PostReadProcessing
        Dim lngRecordCount As Integer
        Dim intControlHeadPresent As Integer
        With provider
            'Find out if there is control head information on this head.
            lngRecordCount = .Items(dsdbm_items_main.APCO_VTGS).RecordCount
            intControlHeadPresent = .Items(dsdbm_items_main.CPS_NDF).RecordCount
            If intControlHeadPresent <> lngRecordCount Then
            End If
        End With

        _delegateTier.ProviderOwner.PostReadProcessing(provider, tierName)

        MapFromControlHead(provider)

        gobjLocalTier.TalkGroups.OnPostReadProcessing(_primaryTier)
        gobjLocalTier.PhoneCallLists.OnPostReadProcessing(_primaryTier)
        gobjLocalTier.SiteLists.OnPostReadProcessing(_primaryTier)
        gobjLocalTier.MessageLists.OnPostReadProcessing(_primaryTier)
        gobjLocalTier.ChannelProfile.OnPostReadProcessing(_primaryTier)
        gobjLocalTier.TrunkedNetwork.OnPostReadProcessing(_primaryTier)
        gobjLocalTier.RepeaterNetwork.OnPostReadProcessing(_primaryTier)
        gobjLocalTier.KeySettings.OnPostReadProcessing(_primaryTier)
        gobjLocalTier.ScanGroups.OnPostReadProcessing(_primaryTier)
        gobjLocalTier.TwoToneSignalling.CorrectTwoToneConfiguration(_primaryTier)

        ' Overwrites whatever was read on every read, so no other stored value reaches the UI.
        _primaryTier.CurrentProvider.Field("DSDBM_GPS_POLL_RESPONSE_CHANNEL_TYPE").ValueLong(1) = 0 'only allowed option
        gobjLocalTier.DTMF.OnPostReadProcessing(_primaryTier)

        gobjLocalTier.DatabaseLog.PopulateVirtualLogItem(_primaryTier)
        'AlternateNac was added to the control head tables before TP_19561 was identified. Control Head
        'database still needs to match what was changed for TP_19561. This call will migrate AlternateNac data
        'structure from host table items.data to control head dsdbm_backwards_compatibility.calculation_data to
        'host table dsdbm_alternate_nac table.
        gobjLocalTier.TrunkedNetwork.ReadAlternateNacFromRaw(_primaryTier.CurrentProvider)

        ' Unpacks the stored address into its editable form. PreWriteProcessing packs it back with
        ' MapToRaw, and both calls must name the same field.
        gobjLocalTier.IPAddressUtil.MapFromRaw(_primaryTier.CurrentProvider.Items(dsdbm_items_main.DSDBM_UDP_IP_CONFIG),
                                                 "DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_ADDRESS")
    End Sub

    ''' <summary>
    ''' The base layer runs first here too. The feature handlers then adjust the main items, and
    ''' MapToControlHead runs last so that the head receives the final values. SetApcoAnnunciators
    ''' runs only on this path, between the trunked network and scan group steps.
    ''' </summary>
    Public Sub PreWriteProcessing(ByVal provider As Iprovider, ByVal tierName As String) Implements IproviderOwner.PreWriteProcessing
        With provider
            If .Items(dsdbm_items_main.APCO_VTGS).RecordCount <> .Items(dsdbm_items_main.CPS_NDF).RecordCount Then
            End If
        End With

        _delegateTier.ProviderOwner.PreWriteProcessing(provider, tierName)

        gobjLocalTier.TalkGroups.OnPrewriteProcessing(_primaryTier)
        gobjLocalTier.PhoneCallLists.OnPrewriteProcessing(_primaryTier)
        gobjLocalTier.SiteLists.OnPrewriteProcessing(_primaryTier)
        gobjLocalTier.MessageLists.OnPrewriteProcessing(_primaryTier)
        gobjLocalTier.Channels.OnPrewriteProcessing(_primaryTier)
        gobjLocalTier.ChannelProfile.OnPrewriteProcessing(_primaryTier)
        gobjLocalTier.TrunkedNetwork.OnPrewriteProcessing(_primaryTier)
        SetApcoAnnunciators()
        gobjLocalTier.ScanGroups.OnPrewriteProcessing(_primaryTier)
        gobjLocalTier.Encryption.OnPrewriteProcessing(_primaryTier)

        gobjLocalTier.KeySettings.OnPrewriteProcessing(_primaryTier)
        gobjLocalTier.MenuEdit.CopyAllCustomMenuTitles(_primaryTier.CurrentProvider)
        gobjLocalTier.NetworkAddressTranslation.OnPreWrite(_primaryTier)

        ' Inverse of ReadAlternateNacFromRaw in PostReadProcessing. The alternate NAC data is
        ' written back to its raw form just before the write.
        gobjLocalTier.TrunkedNetwork.WriteAlternateNacToRaw(_primaryTier.CurrentProvider)

        gobjLocalTier.IPAddressUtil.MapToRaw(_primaryTier.CurrentProvider.Items(dsdbm_items_main.DSDBM_UDP_IP_CONFIG),
                                            "DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_ADDRESS")
        ' Must stay after every step that edits the mapped main items, otherwise the head would
        ' get stale copies.
        MapToControlHead(provider)
    End Sub

    ''' <summary>
    ''' Mapping IDs 700 to 799 belong to this model's combo module; all other IDs go to the base
    ''' layer. TransformFromUI uses the same range.
    ''' </summary>
    Public Function GetComboItemsByUIID(ByVal provider As Iprovider, ByVal uiid As String, ByVal recordNumber As Integer, ByVal comboItems As List(Of String)) As Boolean Implements IproviderOwner.GetComboItemsByUIID
        Select Case provider.Field(uiid).MappingID
            Case 700 To 799
                Return modComboItems.GetComboItemsByUIID(_primaryTier, provider, uiid, recordNumber, comboItems)
            Case Else
                Return _delegateTier.ProviderOwner.GetComboItemsByUIID(provider, uiid, recordNumber, comboItems)
        End Select
    End Function

    ''' <summary>
    ''' UIIDs are matched case-insensitively through ToUpper.
    ''' </summary>
    Public Sub ModifyComboItemsByUiid(ByVal provider As Iprovider, ByVal uiid As String, ByVal recordNumber As Integer, ByVal comboItems As ComboItems) Implements IproviderOwner.ModifyComboItemsByUiid
        Select Case uiid.ToUpper
            Case "DSDBM_NETWORK_APCO_NAT_LIST_SET_ID", "DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LIST_ID"
                'insert the No NAC..No Control Channels.. data
                comboItems.InsertZero()
            ' Zone lists always get the added empty entry. The matching channel lists below get it
            ' only when no channels were found.
            Case "DSDBM_VIRTUAL_TG_FAILSOFT_ZONE", "DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE", "DSDBM_BCD_ZONE"
                comboItems.InsertEmpty()
            Case "DSDBM_VIRTUAL_TG_FAILSOFT_CHANNEL", "DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL", "DSDBM_BCD_CHANNEL"
                If comboItems.Count = 0 Then
                    comboItems.InsertEmpty()
                End If
            Case "DSDBM_3WAY_SCANNING_ZONEID"
                ' The zero entry is added unless this record's selector is assigned to
                ' TRADITIONAL_SCAN_GROUP_NUMBER.
                If provider.Items(dsdbm_items_main.POS_SW_ZONE_CHANNEL_ASSIGNMENTS).Fields(dsdbm_fields.SELECTOR_ASSIGNMENT).ValueLong(recordNumber) _
                <> TRADITIONAL_SCAN_GROUP_NUMBER Then
                    comboItems.InsertZero()
                End If
            Case "DSDBM_3WAY_SCANNING_GROUP_NUMBER"
                If comboItems.Count = 0 Then comboItems.InsertZero()
            Case "DSDBM_53_ZONE_ID", "DSDBM_53_CHANNEL_NUMBER"
                gobjLocalTier.Emergency.ModifyEmergencyComboItems(provider, uiid, recordNumber, comboItems)
            Case "DSDBM_CHANNEL_TALKGROUP_ID"
                gobjLocalTier.TalkGroups.ModifyChannelTalkgroupComboItems(provider, recordNumber, comboItems)
            Case "FK1PARAMETER1", "FK2PARAMETER1", "FK3PARAMETER1", "FK4PARAMETER1", "FK5PARAMETER1", "FK6PARAMETER1",
               "FK1PARAMETER2", "FK2PARAMETER2", "FK3PARAMETER2", "FK4PARAMETER2", "FK5PARAMETER2", "FK6PARAMETER2"
                gobjLocalTier.KeySettings.ModifyParametersCombos(provider, uiid, recordNumber, comboItems)
            Case Else
                _delegateTier.ProviderOwner.ModifyComboItemsByUiid(provider, uiid, recordNumber, comboItems)
        End Select
    End Sub

    ''' <summary>
    ''' UIIDs are matched case-insensitively. ForeignKeyRelationship takes the target items table,
    ''' the key field and the label field. Channel lookups are given the name of the zone UIID, so
    ''' in each record the channel list follows the zone chosen in that same record.
    ''' </summary>
    Public Function GetRelationshipsByUiid(ByVal provider As Iprovider, ByVal foreignKeyUiid As String, ByVal foreignKeyRecordNumber As Integer) As IForeignKeyRelationship _
    Implements IproviderOwner.GetRelationshipsByUiid

        Dim combinedRelationship As CombinedForeignKeyRelationship
        Dim singleForeignKeyRelationship As ForeignKeyRelationship
        Select Case foreignKeyUiid.ToUpper
            Case "DSDBM_APCO_TRUNKED_SITE_LIST_ID"
                Return New ForeignKeyRelationship(dsdbm_items_main.SITELISTS, "DSDBM_APCO_SITELIST_SET_ID",
                                                  "DSDBM_APCO_SITE_LIST_VFIELD_LABEL", False)
            Case "DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LIST_ID"
                Return New ForeignKeyRelationship(dsdbm_items_main.CONTROL_CHANNELS, "DSDBM_APCO_CONTROL_CHANNEL_LIST_ID",
                                                  "DSDBM_CONTROL_CHANNEL_LIST_VFIELD_LABEL", False)
            Case "DSDBM_NETWORK_APCO_NAT_LIST_SET_ID"
                Return New ForeignKeyRelationship(dsdbm_items_main.ALT_NACINFO, "DSDBM_NAT_LIST_SET_ID", "DSDBM_NAT_LIST_SET_VFIELD_LABEL", False)
            Case "DSDBM_STARTUP_ZONE_ID"
                Return gobjLocalTier.Startup.GetStartUpZoneRelationship(provider)
            Case "DSDBM_53_ZONE_ID"
                Return gobjLocalTier.Emergency.GetEmergencyZoneRelationship()
            Case "DSDBM_HOME_ZONE_ID", "DSDBM_PRESET_ZONE_ID"
                Return New ForeignKeyRelationship(dsdbm_items_main.ZONES, "ZoneId", "ZoneLabel", True)
            Case "DSDBM_BCD_ZONE"
                Return gobjLocalTier.ProgIO.GetBcdZoneRelationship(provider, foreignKeyRecordNumber)
            Case "DSDBM_STARTUP_GROUP_UI"
                Return gobjLocalTier.Startup.GetStartUpGroupRelationship(provider)
            Case "DSDBM_53_CHANNEL_NUMBER"
                Return gobjLocalTier.Emergency.GetEmergencyChannelRelationship(provider, foreignKeyRecordNumber)
            Case "DSDBM_HOME_CHANNEL_NR"
                Return gobjLocalTier.Channels.GetChannelInCurrentZoneRelationship(provider, "DSDBM_HOME_ZONE_ID", foreignKeyRecordNumber, True)
            Case "DSDBM_PRESET_CHANNEL_NR"
                Return gobjLocalTier.Channels.GetChannelInCurrentZoneRelationship(provider, "DSDBM_PRESET_ZONE_ID", foreignKeyRecordNumber, True)
            Case "DSDBM_BCD_CHANNEL"
                Return gobjLocalTier.Channels.GetChannelInCurrentZoneStringRelationship(provider, "DSDBM_BCD_ZONE", foreignKeyRecordNumber, True)
            Case "DSDBM_VIRTUAL_TG_FAILSOFT_ZONE"
                Return gobjLocalTier.TalkGroups.GetFailsoftZonesRelationship()
            Case "DSDBM_VIRTUAL_TG_FAILSOFT_CHANNEL"
                Return gobjLocalTier.TalkGroups.GetFailsoftChannelsRelationship(provider, foreignKeyRecordNumber)
            Case "DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE"
                Return gobjLocalTier.TrunkedNetwork.GetDynamicZonesRelationship(provider, foreignKeyRecordNumber)
            Case "DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL"
                Return gobjLocalTier.TrunkedNetwork.GetDynamicChannelsRelationship(provider, foreignKeyRecordNumber)
            ' This pointer can refer to either a channel or a vote group, so both tables are
            ' offered in one combined relationship.
            Case "DSDBM_16_WAY_POINTER_1"
                combinedRelationship = New CombinedForeignKeyRelationship()
                combinedRelationship.AddRelationship(New ForeignKeyRelationship(dsdbm_items_main.CPS_NDF, "DSDBM_CHANNEL_CHANNEL_NUMBER", "ChannelLabel", True))
                combinedRelationship.AddRelationship(New ForeignKeyRelationship(dsdbm_items_main.VOTE_GROUPS, "DSDBM_GROUP_GROUP_NUMBER_UI", "GroupLabel", True))
                Return combinedRelationship
            Case "DSDBM_3WAY_SCANNING_ZONEID"
                Return gobjLocalTier.ThreeWaySelectors.GetThreeWayScanningZoneRelationship()
            Case "DSDBM_3WAY_SCANNING_GROUP_NUMBER"
                Return gobjLocalTier.ThreeWaySelectors.GetThreeWayScanningGroupRelationship()
            Case "DSDBM_3WAY_SWITCH_VALUE_A", "DSDBM_3WAY_SWITCH_VALUE_B", "DSDBM_3WAY_SWITCH_VALUE_C"
                Return New ForeignKeyRelationship(dsdbm_items_main.ZONES, "ZoneId", "ZoneLabel", True)
            Case "FK1PARAMETER1", "FK2PARAMETER1", "FK3PARAMETER1", "FK4PARAMETER1", "FK5PARAMETER1", "FK6PARAMETER1",
                "FK1PARAMETER2", "FK2PARAMETER2", "FK3PARAMETER2", "FK4PARAMETER2", "FK5PARAMETER2", "FK6PARAMETER2"
                singleForeignKeyRelationship = gobjLocalTier.KeySettings.GetParametersRelationship(provider, foreignKeyUiid, foreignKeyRecordNumber)
                If singleForeignKeyRelationship Is Nothing Then
                    Return Nothing
                Else
                    Return singleForeignKeyRelationship
                End If
            Case "DSDBM_GROUP_CHANNEL_ZONE_ID"
                Return gobjLocalTier.ScanGroups.GetMemberZoneRelationship(provider, foreignKeyRecordNumber)
            ' The member can be a channel in the chosen zone, a vote group or a leader vote group,
            ' so all three sources are combined.
            Case "DSDBM_GROUP_CHANNEL_NR"
                combinedRelationship = New CombinedForeignKeyRelationship()
                combinedRelationship.AddRelationship(gobjLocalTier.ScanGroups.GetMemberChannelRelationship(provider, "DSDBM_GROUP_CHANNEL_ZONE_ID", foreignKeyRecordNumber))
                combinedRelationship.AddRelationship(gobjLocalTier.ScanGroups.GetMemberVoteGroupRelationship(provider, dsdbm_items_main.VOTE_GROUPS, foreignKeyRecordNumber))
                combinedRelationship.AddRelationship(gobjLocalTier.ScanGroups.GetMemberVoteGroupRelationship(provider, dsdbm_items_main.LEADER_VOTE_GROUP_ASSIGNMENTS,
                                                                                                                       foreignKeyRecordNumber))
                Return combinedRelationship
            ' The priority zones pass True and the preset TX zone passes False. The channel cases
            ' below follow the same split.
            Case "DSDBM_PRIORITY_1CHANNEL_ZONE_ID", "DSDBM_PRIORITY_2CHANNEL_ZONE_ID"
                Return gobjLocalTier.ScanGroups.GetPresetPriorityZoneRelationship(provider, True, foreignKeyRecordNumber)
            Case "DSDBM_SCAN_PRESET_TX_CHANNEL_ZONE_ID"
                Return gobjLocalTier.ScanGroups.GetPresetPriorityZoneRelationship(provider, False, foreignKeyRecordNumber)
            Case "PRIORITY1CHANNEL_T9K"
                Return gobjLocalTier.ScanGroups.GetPresetPriorityChannelRelationship(provider, "DSDBM_PRIORITY_1CHANNEL_ZONE_ID", foreignKeyRecordNumber, True)
            Case "PRIORITY2CHANNEL_T9K"
                Return gobjLocalTier.ScanGroups.GetPresetPriorityChannelRelationship(provider, "DSDBM_PRIORITY_2CHANNEL_ZONE_ID", foreignKeyRecordNumber, True)
            Case "SCANPRESETTXCHANNEL_T9K"
                Return gobjLocalTier.ScanGroups.GetPresetPriorityChannelRelationship(provider, "DSDBM_SCAN_PRESET_TX_CHANNEL_ZONE_ID", foreignKeyRecordNumber, False)
            Case Else
                Return _delegateTier.ProviderOwner.GetRelationshipsByUiid(provider, foreignKeyUiid, foreignKeyRecordNumber)
        End Select
    End Function

    ''' <summary>
    ''' Reads the band from record 1 of DSDBM_BAND on the current provider.
    ''' </summary>
    Public Sub GetCurrentFrequencyRanges(ByRef RxMin As Integer, ByRef RxMax As Integer, ByRef TxMin As Integer, ByRef TxMax As Integer, ByRef Divisor As String) _
    Implements IproviderOwner.GetCurrentFrequencyRanges
        'this routine will fill the variables with the current frequency range minimum,maximum, and divisor
        Dim Band As Integer
        Band = _primaryTier.CurrentProvider.Field("34.Band").ValueLong(1)
        GetFrequencyRanges(Band, RxMin, RxMax, TxMin, TxMax, Divisor)
    End Sub

    ''' <summary>
    ''' Receive and transmit limits are identical here; both come from the band's FreqMin and
    ''' FreqMax. Band is ByRef but is not changed.
    ''' </summary>
    Public Sub GetFrequencyRanges(ByRef Band As Integer, ByRef RxMin As Integer, ByRef RxMax As Integer, ByRef TxMin As Integer, ByRef TxMax As Integer, ByRef Divisor As String) _
    Implements IproviderOwner.GetFrequencyRanges
        'this routine will fill the variables with the frequency range minimums,maximums and divisor, passed a band enum
        Dim BandLimit As T9000.ChanBandLimits

        BandLimit = T9000.mod9000BandLimits.GetBandLimitsByBandEnum(Band).Clone
        RxMin = BandLimit.FreqMin
        RxMax = BandLimit.FreqMax
        TxMin = BandLimit.FreqMin
        TxMax = BandLimit.FreqMax
        Divisor = BandLimit.Divisor

    End Sub

    ''' <summary>
    ''' Both tiers are passed so that the module can leave records it does not handle to the
    ''' delegate tier.
    ''' </summary>
    Public Function PostAddProcessing(ByVal provider As Iprovider, ByVal gridId As String) As Boolean Implements IproviderOwner.PostAddProcessing
        Return modPostAddProcessing.CheckAddedRecord(_primaryTier, _delegateTier, provider, gridId)
    End Function

    Public Function PostInsertProcessing(ByVal provider As Iprovider, ByVal gridId As String, ByVal recordNumber As Integer) As Boolean _
    Implements IproviderOwner.PostInsertProcessing
        Return modPostAddProcessing.CheckInsertedRecord(_primaryTier, _delegateTier, provider, gridId, recordNumber)
    End Function

    Public Function PostDeleteProcessing(ByVal provider As Iprovider, ByVal gridId As String, ByVal uiid As String, ByVal deletedRecordNumber As Integer) As Boolean _
    Implements IproviderOwner.PostDeleteProcessing
        Return modPostDeleteProcessing.RecordDeleted(_primaryTier, _delegateTier, provider, gridId, uiid, deletedRecordNumber)
    End Function

    Public Function TransformFromUI(ByVal provider As Iprovider, ByVal field As IdbField, ByVal recordNumber As Integer) As Boolean Implements IproviderOwner.TransformFromUI
        Select Case field.MappingID
            Case 700 To 799
                Return modTransformFromUI.TransformFromUI(_primaryTier, provider, field, recordNumber)
            Case Else
                Return _delegateTier.ProviderOwner.TransformFromUI(provider, field, recordNumber)
        End Select
    End Function

    ''' <summary>
    ''' Unlike TransformFromUI there is no mapping ID range here. Every field goes to this model's
    ''' module.
    ''' </summary>
    Public Function TransformToUI(ByVal provider As Iprovider, ByVal field As IdbField, ByVal recordNumber As Integer) As Boolean Implements IproviderOwner.TransformToUI
        Return modTransformToUI.TransformToUI(_primaryTier, provider, field, recordNumber)
    End Function

    ''' <summary>
    ''' Grid IDs are compared case-sensitively, unlike UIIDs. The zone moves one row up, from
    ''' currentRow to currentRow - 1. For other grids a missing delegate tier means nothing happens.
    ''' </summary>
    Public Sub MoveRecordUpByGridId(gridId As String, currentRow As Integer) Implements IproviderOwner.MoveRecordUpByGridId
        Select Case gridId
            Case "Zones"
                Dim objZones As New Zones
                objZones.MoveZone(_primaryTier.CurrentProvider, _primaryTier.Messenger, currentRow, currentRow - 1)
            Case Else
                If Not _delegateTier Is Nothing Then _delegateTier.ProviderOwner.MoveRecordUpByGridId(gridId, currentRow)
        End Select
    End Sub

    ''' <summary>
    ''' Same as MoveRecordUpByGridId, but the target is currentRow + 1.
    ''' </summary>
    Public Sub MoveRecordDownByGridId(gridId As String, currentRow As Integer) Implements IproviderOwner.MoveRecordDownByGridId
        Select Case gridId
            Case "Zones"
                Dim objZones As New Zones
                objZones.MoveZone(_primaryTier.CurrentProvider, _primaryTier.Messenger, currentRow, currentRow + 1)
            Case Else
                If Not _delegateTier Is Nothing Then _delegateTier.ProviderOwner.MoveRecordDownByGridId(gridId, currentRow)
        End Select
    End Sub
End Class
