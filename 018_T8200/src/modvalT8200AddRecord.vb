Option Strict Off
Option Explicit On

Imports Garteno.Utilities

Module modvalT8200AddRecord

    ''' <summary>
    ''' Returns False when adding is blocked, and most blocking branches show their own message
    ''' first. An item number with no Case also returns False, because a Function that ends without
    ''' Return gives the Boolean default. lngRecordCount is only used for items 1145 and 1200.
    ''' </summary>
    Public Function AddRecord(ByVal lngItemNr As Integer, ByVal lngRecordCount As Integer, ByVal objTier As Types.Itier, ByVal delegateTier As Types.Itier) As Boolean
        'Do Additional validation required by add record window
        Dim lngTempStatusCount As Integer
        Dim objTempItem As Types.IdbItem
        Dim objTrkNetFreq As Types.IdbItem
        Dim objTrkChan As Types.IdbItem
        Dim lngTmpItemnr As Integer
        Dim lngCurrentZoneNr As Integer
        Dim strMsg As String = String.Empty
        Dim lngCurrentChannelNr As Integer
        Dim lngCurrentChanSigType As Integer
        Dim objProvider As Types.Iprovider

        'Validation may decide that adding a record is not possible.
        'Return false in this case and an information message will be displayed
        Select Case lngItemNr
            Case 29 'Incar Features
                Return True
            Case 64 'Network Presets
                Return True
            Case 21 'Channel Pis
                Return True
            Case 37 'Telephone Pi
                Return True
            Case 1209 'Scan List Members
                Return gobjLocalTier.MPTHuntingParams.OnAddNormalHuntChannel(objTier)

            Case 1210 'Patrol Channels
                Return True
            Case 1212 'Scan Channels
                Return True
            Case 1221 'Selective Intruder Channels
                Return True
            Case 1222 'Selective Intruder Group
                Return True
            Case 1223 'Tx Inhibit Group
                Return True
            Case 1078 'Notification Actions
                Return True
            Case 1080 'Other Tone Actions
                Return True
            Case 1082 'Voice Reminder Actions
                Return True
            Case 1217 'Telephone Numbers
                Return True
            Case 1227 'Telephone Actions
                Return True
            Case 40 'Priority Networks
                Return True
            Case 1328
                Return True
            Case 1144, 106
                If Not gobjLocalTier.TrunkedChannelBlocks.CanAddTrunkChannel(objTier) Then
                    If (lngItemNr = 1144) Then
                        strMsg = TerminalSupportSoftwareResources.Properties.Resources.TheTotalNumberOf_Tk0_AllowedAcrossAllNetworksIs_Tk1_
                    Else
                        strMsg = TerminalSupportSoftwareResources.Properties.Resources.CannotAddNetworkTheTotalNumberOf_Tk0_AllowedAcrossAllNetworksIs_Tk1_
                    End If
                    ' Both item numbers report Items(1144).MaxRecords as the limit, with the
                    ' description of item 100.
                    objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, objTier.CurrentProvider.Items(100).Description, objTier.CurrentProvider.Items(1144).MaxRecords.ToString)
                    Return False
                Else
                    Return True
                End If
            Case 1145 ' number of traffic channels in a network

                ' The traffic channel check gets the caller's record count.
                Return gobjLocalTier.TrunkedNetwork.ValidateAddNICRecord(objTier, lngRecordCount)
            Case 5 'Channels
                'CR8200-92 maximum number of channels is currently defined by Channels
                If (ChannelCount8200(objTier) >= objTier.CurrentProvider.Items(5).MaxRecords) Then
                    strMsg = TerminalSupportSoftwareResources.Properties.Resources.TheMaximumNumberOf_Tk0_AllowedForThe_Tk1_Is_Tk2_
                    objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, objTier.CurrentProvider.Items(5).Description, objTier.TierName, objTier.CurrentProvider.Items(5).MaxRecords.ToString)
                    Return False
                End If

                Return True
            Case 1119 'Zones
                ' This runs before any limit check, so it also runs when the zone add is refused.
                gobjLocalTier.ZoneIdInvariant.CheckSortOrderAndSequence(objTier.CurrentProvider.Items(1119))

                'CR8200-92 maximum number of channels or zones is currently defined by Channels
                If (ChannelCount8200(objTier) >= objTier.CurrentProvider.Items(5).MaxRecords) Then
                    strMsg = TerminalSupportSoftwareResources.Properties.Resources.TheMaximumNumberOf_Tk0_AllowedForThe_Tk1_Is_Tk2_NoFurtherZonesMayBeAdded
                    objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, objTier.CurrentProvider.Items(5).Description, objTier.TierName, objTier.CurrentProvider.Items(5).MaxRecords.ToString)
                    Return False
                End If

                objProvider = objTier.CurrentProvider
                objTempItem = objProvider.Items(1119)
                'CR8200-92 maximum number of zones is now defined by zones
                If objTempItem.RecordCount >= objTempItem.MaxRecords Then
                    strMsg = TerminalSupportSoftwareResources.Properties.Resources.TheMaximumNumberOfZonesAllowedIs_Tk0_
                    objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, objTempItem.MaxRecords.ToString)
                    Return False
                End If

                ' This check only applies when some scan group has Scantype 2. Otherwise zones do
                ' not count against the 300 scan group cap.
                If objTier.CurrentProvider.Items(1016).Fields("Scantype").FindLong((2)) <> -1 Then
                    ' Scan group records plus zones after this add must not exceed 300. For
                    ' example, 290 groups and 9 zones gives 290 + 10 = 300, which is allowed. With
                    ' 10 existing zones the sum is 301 and the add is refused.
                    If (objTier.CurrentProvider.Items(1016).RecordCount + (objTempItem.RecordCount + 1)) > 300 Then
                        strMsg = TerminalSupportSoftwareResources.Properties.Resources.ZoneCannotBeAddedAsDoingSoWillAddAnInzoneScanGroupAndExceedTheMaximumAllowedScanGroups_Tk0_AcrossAll
                        objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, (300).ToString)
                        Return False
                    End If
                End If
                objTempItem = Nothing

                ' This only runs when every limit check has passed and the zone item holds exactly
                ' one record. Both idle display fields are then set to 1.
                If objProvider.Items(1119).RecordCount = 1 Then
                    'If Froglet Special Ops Display Alias Instead of ID
                    If objTier.TierName = "TM8200" Then
                        objProvider.Field("DSDBM_CONV_ZONE_LABEL_DISPLAY_IN_IDLE").ValueLong(1) = 1
                    End If

                    objProvider.Field("DSDBM_CONV_ZONE_ICON_DISPLAY_IN_IDLE").ValueLong(1) = 1
                End If
                Return True
            Case 16 'Scan Groups
                If gobjLocalTier.ScanGroups.GroupCount(objTier) >= 300 Then
                    strMsg = TerminalSupportSoftwareResources.Properties.Resources.TheMaximumNumberOf_Tk0_AllowedInThe_Tk1_Is_Tk2_
                    objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, "Scan Groups", "TM8200", 300)
                    Return False
                    'New requirement: maximum total scan group members per radio: 3,600
                ElseIf (gobjLocalTier.ScanGroups.GroupMemberCountAllGroups(objTier, -1) >= 3600) Then
                    strMsg = TerminalSupportSoftwareResources.Properties.Resources.TheMaximumNumberOfScanGroupMembersAllowedAcrossAllScanGroupsIs_Tk0_NoMoreScanGroupsCanBeAddedUnlessO
                    objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, 3600)
                    Return False
                Else
                    Return True
                End If

            Case 18 'Scan Group Members
                objProvider = objTier.CurrentProvider
                ' A member needs a scan group to belong to, so adding is refused while item 16 is
                ' empty.
                If objProvider.Items(16).RecordCount = 0 Then
                    strMsg = TerminalSupportSoftwareResources.Properties.Resources.PleaseAddAScanGroupBeforeAddingScanGroupMembers
                    objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation)
                    Return False
                End If

                ' The 50-member limit is checked against item 18's RecordCount.
                If objTier.CurrentProvider.Items(18).RecordCount >= 50 Then
                    strMsg = TerminalSupportSoftwareResources.Properties.Resources.TheMaximumNumberOfScanGroupMembersAllowedInAScanGroupIs_Tk0_
                    objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, 50)
                    Return False
                End If

                ' This applies the same 3600 cap as adding a scan group, so members and groups are
                ' limited by one shared total.
                If gobjLocalTier.ScanGroups.GroupMemberCountAllGroups(objTier, -1) >= 3600 Then

                    strMsg = TerminalSupportSoftwareResources.Properties.Resources.TheMaximumNumberOfScanGroupMembersAllowedAcrossAllScanGroupsIs_Tk0_
                    objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, 3600)
                    Return False
                End If
                objProvider = Nothing
                Return True
            Case 1074 'Channel Preset
                ' The current channel number is read from record 1 of the CurrentChannelNr field.
                lngCurrentChannelNr = objTier.CurrentProvider.Field("CurrentChannelNr").ValueLong(1)
                ' The local preset limit is only checked when the current channel uses FFSK
                ' selcall. Other signalling types are allowed without a check.
                If gobjLocalTier.ChannelUtils.GetChannelSigSysType(objTier, lngCurrentChannelNr, 5) = Channels.enumSigSysType.elsstFFSK_Selcall Then
                    If Not gobjLocalTier.SelcallUtils.CanAddLocalPreset(objTier, LocalPresetType.elptChannelSelcall) Then
                        strMsg = TerminalSupportSoftwareResources.Properties.Resources.TheMaximumNumberOfLocalPresetsIs100NoMoreChannelPresetCallsCanBeAddedDueToTheNumberOfChannelPresetsN
                        objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation)
                        Return (False)
                    End If
                End If

                Return True
            Case 1126
                ' Cr8200-1376. New validation rule
                If (objTier.CurrentProvider.Items(64).RecordCount = 0) Then
                    Return False
                End If
                If Not gobjLocalTier.SelcallUtils.CanAddLocalPreset(objTier, LocalPresetType.elptNetworkDTMF) Then
                    strMsg = TerminalSupportSoftwareResources.Properties.Resources.TheMaximumNumberOfLocalPresetsIs100NoMoreNetworkPresetCallsCanBeAddedDueToTheNumberOfChannelPresetsN
                    objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation)
                    Return (False)
                End If
                Return True
            Case 1125 'Channel Preset
                lngCurrentChannelNr = objTier.CurrentProvider.Field("CurrentChannelNr").ValueLong(1)
                ' Unlike item 1074, a channel that is not DTMF is refused with a message rather
                ' than allowed.
                If gobjLocalTier.ChannelUtils.GetChannelSigSysType(objTier, lngCurrentChannelNr, 5) = Channels.enumSigSysType.elsstDTMF Then
                    If Not gobjLocalTier.SelcallUtils.CanAddLocalPreset(objTier, LocalPresetType.elptChannelDTMF) Then ' CR6466
                        strMsg = TerminalSupportSoftwareResources.Properties.Resources.TheMaximumNumberOfLocalPresetsIs100NoMoreChannelPresetCallsCanBeAddedDueToTheNumberOfChannelPresetsN
                        objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation)
                        Return (False)
                    End If
                Else
                    strMsg = TerminalSupportSoftwareResources.Properties.Resources.NoDtmfSignallingTypeSelectedYouCanSelectOneFromtheBasicNetworkSettingsForm
                    objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation)
                    Return (False)
                End If

                Return True
                'Cr8200-1376. New validation rule
            Case 1127, 1128
                ' Like item 1126, this returns False silently when item 64 has no records.
                If (objTier.CurrentProvider.Items(64).RecordCount = 0) Then
                    Return False
                Else
                    Return True
                End If
            Case 1216 'Automatic Network Numbers
                Return (gobjLocalTier.FleetIdentity.RequestAddANN(objTier))
            Case 1115 'Status
                Return gobjLocalTier.Statuses.CanAddStatusRecord(objTier, True)
            Case 1130  'CTCSS Status
                Return gobjLocalTier.Statuses.CanAddStatusRecord(objTier, False)
            Case 80 ' global presets
                Return gobjLocalTier.GlobalPresets.CanAddGlobalPreset(objTier)
            Case 1001 'Patch Call
                If Not gobjLocalTier.SelcallUtils.CanAddLocalPreset(objTier, LocalPresetType.elptNetworkPatchCall) Then
                    strMsg = TerminalSupportSoftwareResources.Properties.Resources.TheMaximumNumberOfLocalPresetsIs100NoMorePatchCallsCanBeAddedDueToTheNumberOfChannelPresetsNetworkPr
                    objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation)
                    Return (False)
                End If

                Return True
            Case 1076 'Network Preset Call
                If Not gobjLocalTier.SelcallUtils.CanAddLocalPreset(objTier, LocalPresetType.elptNetworkSelcall) Then
                    strMsg = TerminalSupportSoftwareResources.Properties.Resources.TheMaximumNumberOfLocalPresetsIs100NoMoreSelcallNetworkPresetCallsCanBeAddedDueToTheNumberOfChannelP
                    objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation)
                    Return (False)
                End If

                Return True
            Case 1135 'MPT Conventional Channels
                Return gobjLocalTier.MPTConventionalChannels.CanAddConvModePreset(objTier)
            Case 1226 'MPT Status Messages
                Return gobjLocalTier.MPTStatusMsg.CanAddStatusMsg(objTier)
            Case 1143 ' ANI Decode
                Return gobjLocalTier.AniDecode.OnAddANILookupEntry(objTier)
            Case 1098 'DTMF Sequence
                Return gobjLocalTier.DTMF.CanAddChannelPresetSequence(objTier)

            Case 146 'Security Keys
                Return (True)
            Case 81 'Crypto Algos
                Return (True)
            Case 26 'MDC ANI List
                Return gobjLocalTier.MDCAniList.OnValidateAddANIList(objTier)
            Case 1150 'ESK's
                Return (True)
            Case 91, 1401 'Text Message
                Return (True)
            Case 201
                Return gobjLocalTier.Talkgroups.OnValidateAddTalkgroupSet(objTier)
            Case 1200
                Return gobjLocalTier.Talkgroups.OnValidateAddTalkgroup(objTier, lngRecordCount)
            Case 203
                Return gobjLocalTier.CallLists.OnValidateAddCallList(objTier)
            Case 1201
                Return gobjLocalTier.CallLists.OnValidateAddCallID(objTier)
            Case 207
                Return gobjLocalTier.StatusLists.OnValidateAddStatusList(objTier)
            Case 1203
                Return gobjLocalTier.StatusLists.OnValidateAddStatusID(objTier)

            Case 1070, 1174 'Audio Profile
                Return (True)
                'Consider platform and personality to set max record limit
            Case 45
                ' Adding is allowed only while the GPS report trigger profile label is enabled.
                Return objTier.Validator.GetEnabledStatebyUIID("DSDBM_GPS_REPORT_TRIGGERS_PROFILE_LABEL", 1)

        End Select
    End Function


    ''' <summary>
    ''' Finds the total number of channels added.   
    ''' incl. Channels, Un-zoned Trunked Channels, Conv Channel & Zone numbers & not incl.Trunking Network Numbers.
    ''' </summary>
    ''' <param name="objTier">Tier</param>
    ''' <returns>Returns the total number of records added for channel (0 to 400)</returns>
    ''' <remarks></remarks>
    Friend Function ChannelCount8200(ByVal objTier As Types.Itier) As Integer
        Dim lngChannelTotal As Integer
        Dim lngConvChanAddedTotal As Integer
        Dim lngArrayCounter As Integer
        Dim lngZoneIDTotal As Integer
        Dim lngUnZoneTotal As Integer
        Dim objChannelItem As Types.IdbItem
        Dim objTrunkChanItem As Types.IdbItem
        Dim objProvider As Types.Iprovider
        Dim lngCurrentZoneID As Integer

        objProvider = objTier.CurrentProvider
        objChannelItem = objProvider.Items(5) 'Conv channel
        objTrunkChanItem = objProvider.Items(1123) 'Un-Zoned Trunk Channels
        ' The current zone number comes from record 1 of field 1107.CurrentZoneNr.
        lngCurrentZoneID = objProvider.Field("1107.CurrentZoneNr").ValueLong(1)

        objProvider = Nothing

        ' Find number of Trunked Chans not associated with the current zone ID 
        lngUnZoneTotal = 0

        With objTrunkChanItem
            For lngArrayCounter = 1 To .RecordCount
                ' Records are 1-based, so the loop runs from 1 to RecordCount. A RecordCount of 0
                ' skips the loop.
                If .Fields("ZoneID").ValueLong(lngArrayCounter) = lngCurrentZoneID Then
                    lngUnZoneTotal = lngUnZoneTotal + 1
                End If
            Next
        End With

        ' Trunk channels whose ZoneID differs from the current zone count towards the total. For
        ' example, 10 trunk records with 3 in the current zone gives 7.
        lngConvChanAddedTotal = objTrunkChanItem.RecordCount - lngUnZoneTotal

        objTrunkChanItem = Nothing
        ' Find The number of Conv channel Added
        lngZoneIDTotal = objChannelItem.RecordCount 'Conv Chan 

        ' The total is the trunk channels outside the current zone plus every record in item 5.
        ' With 7 trunk channels and 20 item 5 records, the total is 27, and that is compared
        ' against Items(5).MaxRecords.
        lngChannelTotal = lngConvChanAddedTotal + lngZoneIDTotal ' No chanment No network no
        Return lngChannelTotal

    End Function

End Module
