Option Strict Off
Option Explicit On

Imports DorteTia.VB6Library.VB6Methods
Imports T8200
Imports Types
Imports XpaCore.CommonGlobals
Imports XpaCore.CommonTier
Imports XpaCore

Partial Public Class clsChannels
    Inherits ChannelsBase
    Implements IDisposable

#Region "Constants"

    Private Const cRESERVED_TX_NAC_VALUES As String = "F7E,F7F"
    Private Const cLIST_DELIMITER As String = ","
#End Region

    Private m_strReservedTxNAC() As String

    ''' <summary>
    ''' Finds the channel by zone and number, falling back to the preferred zone list item.
    ''' </summary>
    Public Overridable Function IsTrunkingChannel(provider As Iprovider, zoneId As Integer, channelNumber As Integer) As Boolean
        Dim channelProfileRecord = gobjLocalTier.Channels.GetChannelProfileRecordForChannel(provider, zoneId, channelNumber)
        Return gobjLocalTier.TrunkedNetwork.IsProfileTrunked(provider, channelProfileRecord)
    End Function

    ''' <summary>
    ''' -1 means the record is out of range, and that counts as not trunking.
    ''' </summary>
    Public Function IsTrunkingChannelRecord(tier As Itier, channelRecordNumber As Integer, Optional itemNumber As Integer = 5) As Boolean
        Dim channelProfileRecord = gobjLocalTier.Channels.GetChannelProfileRecord(tier, channelRecordNumber, itemNumber)
        If channelProfileRecord = -1 Then
            Return False
        Else
            Return gobjLocalTier.TrunkedNetwork.IsProfileTrunked(tier.CurrentProvider, channelProfileRecord)
        End If
    End Function

    ''' <summary>
    ''' Runs the delete checks in a fixed order. Hard blocks show an exclamation and return
    ''' False; a Yes/No prompt answered No also returns False. True is returned only after
    ''' DeleteRecords succeeds, and references are blanked only after that.
    ''' </summary>
    Public Function OnValidateDeleteChannel(lngItemNr As Integer, lngRecordNr As Integer, objTier As Itier, delegateTier As Itier) As Boolean
        Dim lngZoneID As Integer
        Dim lngChannelNr As Integer
        Dim blnFound As Boolean
        Dim blnFailSoftFound As Boolean
        Dim blnCancel As Boolean
        Dim strMsg As String
        Dim lngCriteriaList() As Object
        Dim strUIIDList() As String
        Dim objItem As Types.IdbItem
        Dim lngTak As Integer
        Dim intTak() As Integer
        Dim intFailSoftTak() As Integer

        'get channel number
        lngChannelNr = objTier.CurrentProvider.Items(dsdbm_items_main.dsdbm_item_channel).Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(lngRecordNr)
        Dim strErrorMessage As String = String.Empty
        blnCancel = False

        lngZoneID = objTier.CurrentProvider.Items(dsdbm_items_main.dsdbm_item_channel).Fields("ZoneID").ValueLong(lngRecordNr)
        ' Checked first so the last in-zone scan channel gets its own message; control then
        ' goes straight to the False return.
        If IsLastInZoneScanningChannelInZone(objTier.CurrentProvider, lngRecordNr) Then
            strErrorMessage = TerminalSupportSoftwareResources.Properties.Resources.AtLeastOneChannelMustBeAMemberOfTheInzoneScanGroup
            objTier.Messenger.MsgBox(strErrorMessage, MsgBoxStyle.Exclamation)
        Else
            ' The in-zone group test (argument 2) runs before the general scan group test, so
            ' the more specific message is shown.
            If (gobjLocalTier.ScanGroups.IsChannelGroupMember(objTier, lngChannelNr, 2)) Then
                strErrorMessage = TerminalSupportSoftwareResources.Properties.Resources.ThisChannelIsAMemberOfAnInZoneScanGroupYouMustRemoveItFromThisGroupBeforeItCanBeDeleted
                objTier.Messenger.MsgBox(strErrorMessage, MsgBoxStyle.Exclamation)
                Exit Function
            ElseIf (gobjLocalTier.ScanGroups.IsChannelGroupMember(objTier, lngChannelNr, True)) Then
                strErrorMessage = TerminalSupportSoftwareResources.Properties.Resources.ThisChannelIsAMemberOfAtLeastOneScanGroupYouMustRemoveItFromAllScanGroupsBeforeItCanBeDeleted
                objTier.Messenger.MsgBox(strErrorMessage, MsgBoxStyle.Exclamation)
                Exit Function
            End If
            'check if channel to be deleted is being used for Dynamic Regrouping
            objItem = objTier.CurrentProvider.Items(dsdbm_items_main.dsdbm_item_apco_virtual_tg_dyn_regroup)
            ReDim lngCriteriaList(1)
            ReDim strUIIDList(1)
            strUIIDList(0) = "DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE"
            strUIIDList(1) = "DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL"
            lngCriteriaList(0) = lngZoneID
            lngCriteriaList(1) = lngChannelNr
            ' Matching dynamic regroup records are kept in intTak and blanked only after the
            ' delete succeeds.
            blnFound = objItem.FindMatches(strUIIDList, lngCriteriaList, intTak)
            If blnFound Then
                strMsg = TerminalSupportSoftwareResources.Properties.Resources.ThisChannelIsInUseForDynamicRegroupingDeletingThisChannelWillResultInTheDynamicRegroupingZoneAndChan
                If objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.YesNo Or MsgBoxStyle.Information, lngTak) = MsgBoxResult.No Then
                    GoTo Exit_DeleteRecord
                End If
            End If

            'check if channel to be deleted is being used as a talkgroup 2T FS channel
            'in a partition owned by Partition Manager for Mob radios or PLS for HH radios
            'current program context must be changed to allow proper access and validation
            objItem = objTier.CurrentProvider.Items(dsdbm_items_main.dsdbm_item_virtual_tg)
            ReDim lngCriteriaList(1)
            ReDim strUIIDList(1)
            strUIIDList(0) = "DSDBM_VIRTUAL_TG_FAILSOFT_ZONE"
            strUIIDList(1) = "DSDBM_VIRTUAL_TG_FAILSOFT_CHANNEL"
            lngCriteriaList(0) = lngZoneID
            lngCriteriaList(1) = lngChannelNr
            blnFailSoftFound = objItem.FindMatches(strUIIDList, lngCriteriaList, intFailSoftTak)
            ' The prompt appears only when infrastructure failsoft is disabled (value 0 in
            ' record 1). With it enabled, no question is asked, yet the matching failsoft
            ' references are still blanked after the delete, because that clearing depends
            ' only on blnFailSoftFound.
            If blnFailSoftFound And objTier.CurrentProvider.Items(dsdbm_items_main.dsdbm_item_apco_global_infrastructure_failsoft).Fields("DSDBM_APCO_GLOBAL_ENABLE_INFRASTRUCTURE_FAILSOFT").ValueLong(1) = 0 Then
                strMsg = TerminalSupportSoftwareResources.Properties.Resources.ThisChannelIsUsedAsTalkgroupFailsoftChannelDeletingThisChannelWillResultInTalkgroupFailsoftChannelBe
                If objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.YesNo Or MsgBoxStyle.Information, lngTak) = MsgBoxResult.No Then
                    GoTo Exit_DeleteRecord
                End If
            End If
            ' Use by an address book entry is a hard block: no prompt, and the function
            ' returns False.
            If gobjLocalTier.AddressBookEntry.IsChannelOrGroupUsedByP25AddressBookEntry(objTier.CurrentProvider, lngZoneID, lngChannelNr) Then
                strErrorMessage = TerminalSupportSoftwareResources.Properties.Resources.ThisChannelIsBeingUsedByAnAddressBookEntryYouMustRemoveAllReferencesToThisChannelListBeforeItC
                objTier.Messenger.MsgBox(strErrorMessage, MsgBoxStyle.Exclamation)
                Exit Function
            End If
            ' The channel number also blocks deletion while it is used as an emergency, duress
            ' or lone worker dial string; the called function shows the message.
            If IsChannelUsedAsAnEmergencyDialString(objTier, lngChannelNr, True) Then
                GoTo Exit_DeleteRecord
            End If

            'delete the channel
            If delegateTier.Validator.DeleteRecords(lngItemNr, {lngRecordNr}) Then
                If blnFound Then
                    For Each lngDynRegroupRecord As Integer In intTak
                        ' Both zone and channel are blanked so the regroup record no longer
                        ' points at the deleted channel.
                        objTier.CurrentProvider.Items(dsdbm_items_main.dsdbm_item_apco_virtual_tg_dyn_regroup).Fields("DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE").ValueString(lngDynRegroupRecord) = ""
                        objTier.CurrentProvider.Items(dsdbm_items_main.dsdbm_item_apco_virtual_tg_dyn_regroup).Fields("DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL").ValueString(lngDynRegroupRecord) = ""
                    Next
                End If
                If blnFailSoftFound Then
                    For Each lngFailSoftRecord As Integer In intFailSoftTak
                        objTier.CurrentProvider.Items(dsdbm_items_main.dsdbm_item_virtual_tg).Fields("DSDBM_VIRTUAL_TG_FAILSOFT_ZONE").ValueString(lngFailSoftRecord) = ""
                        objTier.CurrentProvider.Items(dsdbm_items_main.dsdbm_item_virtual_tg).Fields("DSDBM_VIRTUAL_TG_FAILSOFT_CHANNEL").ValueString(lngFailSoftRecord) = ""
                    Next

                    'now also find all those channels which have the same zone/channel number in their monitored preset
                    objItem = objTier.CurrentProvider.Items(dsdbm_items_main.dsdbm_item_virtual_tg_rx_mon_from_2tfs)
                    ReDim lngCriteriaList(1)
                    ReDim strUIIDList(1)
                    strUIIDList(0) = "DSDBM_VIRTUAL_TG_FAILSOFT_ZONE"
                    strUIIDList(1) = "DSDBM_VIRTUAL_TG_FAILSOFT_CHANNEL"
                    lngCriteriaList(0) = lngZoneID
                    lngCriteriaList(1) = lngChannelNr
                    ' intFailSoftTak is overwritten here only after the virtual talkgroup
                    ' records above have been cleared.
                    If objItem.FindMatches(strUIIDList, lngCriteriaList, intFailSoftTak) Then
                        For Each lngRxMonRecord As Integer In intFailSoftTak
                            objTier.CurrentProvider.Items(dsdbm_items_main.dsdbm_item_virtual_tg_rx_mon_from_2tfs).Fields("DSDBM_VIRTUAL_TG_FAILSOFT_ZONE").ValueString(lngRxMonRecord) = ""
                            objTier.CurrentProvider.Items(dsdbm_items_main.dsdbm_item_virtual_tg_rx_mon_from_2tfs).Fields("DSDBM_VIRTUAL_TG_FAILSOFT_CHANNEL").ValueString(lngRxMonRecord) = ""
                        Next
                    End If

                End If

                Return True
            End If
        End If
Exit_DeleteRecord:
        Return blnCancel
    End Function

    ''' <summary>
    ''' True only when recordNumber is the single channel flagged as an in-zone scan member and
    ''' an in-zone scan group exists. The query counts flagged channels in every zone, not only
    ''' this record's zone.
    ''' </summary>
    Public Function IsLastInZoneScanningChannelInZone(provider As Iprovider, recordNumber As Integer) As Boolean
        Dim channelItem = provider.Items(dsdbm_items_main.dsdbm_item_channel)

        If channelItem.MinRecords = 0 Then
            'No channels in network
            Return False
        End If

        ' The query is deferred, so Contains and Count each enumerate the records again.
        Dim allScanChannels = From record In channelItem.RecordNumbers
                              Where channelItem.Fields("DSDBM_CHANNEL_IS_INZONE_SCAN_MEMBER").ValueLong(record) = 1
                              Select record

        If allScanChannels.Contains(recordNumber) AndAlso allScanChannels.Count = 1 AndAlso gobjLocalTier.ScanGroups.InZoneScanGroupExists(provider) Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Sub New()
        MyBase.New()

        'Create Reserved Tx NAC array
        m_strReservedTxNAC = SplitString(cRESERVED_TX_NAC_VALUES, cLIST_DELIMITER, -1, CompareMethod.Binary)
    End Sub

    Private Overloads Sub Class_Terminate_VB6()


    End Sub

    ''' <summary>
    ''' Runs the owner's post-add step first and stops there if it fails. The new channel is
    ''' taken to be the last record, so this depends on adds appending.
    ''' </summary>
    Public Function OnPostAddProcessing(objTier As Itier, delegateTier As Itier, objProvider As Iprovider, strGridID As String) As Boolean
        Dim lngNewRecordNr As Integer 'Record number of newly added record
        Dim blnSuccessful As Boolean 'Return value indicating success / failure
        blnSuccessful = False

        If (Not delegateTier.ProviderOwner.PostAddProcessing(objProvider, strGridID)) Then
            Return blnSuccessful
        Else
            lngNewRecordNr = objProvider.Items(dsdbm_items_main.dsdbm_item_channel).RecordCount
            PostProcessNewChannelForInZoneScan(objTier, lngNewRecordNr)

            With objTier.CurrentProvider
                ' With the 110 W booster on, a new channel starts at TxPower 1. This matches
                ' what On110WBoosterEnabled sets on existing channels and the only value
                ' OnChangePowerLevel then accepts.
                If .Field("DSDBM_ENABLE_110W_BOOSTER").ValueLong(1) = 1 Then
                    .Items(dsdbm_items_main.dsdbm_item_channel).Fields("TxPower").ValueLong(lngNewRecordNr) = 1
                End If
            End With
            Return True
        End If
    End Function

    ''' <summary>
    ''' Decides whether a newly added channel keeps its in-zone scan flag and, if so, adds it to
    ''' the in-zone scan group. Each refusal clears the flag to 0 and returns.
    ''' </summary>
    Friend Sub PostProcessNewChannelForInZoneScan(tier As Itier, newChannelRecord As Integer)
        Dim scanGroupTracker As Integer
        Dim scanGroupsItem As Types.IdbItem
        Dim scanPresetsItem As Types.IdbItem
        Dim channelItem As Types.IdbItem
        Dim groupItem As Types.IdbItem
        Dim zoneId As Integer
        Dim channelId As Integer
        Dim channelNumber As Integer
        Dim memberSummary As ScanGroupMemberSummary
        Dim scanInZoneMembers As Integer()
        Dim zoneScanMembers As Integer()
        Dim maxScanMembers As Integer
        Dim scanTypeRecord As Integer
        Dim channelNetworkIdUI As Integer
        Dim channelProfileModulationType As XpaCore.cpapcv_networkModulationType_t

        channelItem = tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_item_channel)
        scanGroupsItem = tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_item_scan_groups)
        scanPresetsItem = tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_item_group)

        zoneId = channelItem.Fields("ZoneID").ValueLong(newChannelRecord)
        channelId = channelItem.Fields("ChannelIDTracker").ValueLong(newChannelRecord)
        channelNumber = channelItem.Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(newChannelRecord)
        channelNetworkIdUI = channelItem.Fields("ChannelNetworkIdUI").ValueLong(newChannelRecord)
        channelProfileModulationType = gobjLocalTier.ChannelProfile.GetProfileModulationTypeById(tier.CurrentProvider, channelNetworkIdUI)

        ' Channels on the APCO_P25_Alt_Proj25_Trunking modulation never keep the in-zone scan
        ' flag.
        If channelProfileModulationType = XpaCore.cpapcv_networkModulationType_t.DSDBM_APCO_REPEATER_NETWORK Then
            channelItem.Fields("DSDBM_CHANNEL_IS_INZONE_SCAN_MEMBER").ValueLong(newChannelRecord) = 0
            Exit Sub
        End If

        ' maxScanMembers stays 0 when no channel has the in-zone flag yet; the zone count
        ' below is then also 0, so the new channel passes. Otherwise the limit starts at 50
        ' and is replaced by MaxGroupMembers when a ScanType 2 record exists.
        scanTypeRecord = scanGroupsItem.Fields("ScanType").FindLong(2)
        If channelItem.Fields("DSDBM_CHANNEL_IS_INZONE_SCAN_MEMBER").FindMatchesLong(1, scanInZoneMembers) Then
            'If there is at least one in-zone scan scanGroup, methods must respond to the InZoneScan field
            ' NOT being 1: if any such in-zone scanGroup is being monitored, otherwise channel may be added
            ' even when it should not
            maxScanMembers = 50

            If scanTypeRecord <> -1 Then
                'Get the maximum number of members for the InZoneScanGroup
                maxScanMembers = scanGroupsItem.Fields("MaxGroupMembers").ValueLong(scanTypeRecord)
            End If
        End If

        'get a count of the scanGroup members
        zoneScanMembers = channelItem.FindMatches({"ZoneId", "DSDBM_CHANNEL_IS_INZONE_SCAN_MEMBER"}, {zoneId, 1})

        ' The count includes the new record when its flag is already 1. For example, with a
        ' limit of 50 and 51 flagged channels in the zone (the new one among them), 51 > 50,
        ' so the new channel's flag is cleared.
        If zoneScanMembers.Count > maxScanMembers Then
            channelItem.Fields("DSDBM_CHANNEL_IS_INZONE_SCAN_MEMBER").ValueLong(newChannelRecord) = 0
            Exit Sub
        End If

        If scanTypeRecord <> -1 Then
            groupItem = tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_item_scan_groups)
            scanGroupTracker = groupItem.Fields("GroupIDTracker").ValueLong(scanTypeRecord)
            memberSummary = gobjLocalTier.ScanGroups.GetScanGroupMemberSummary(tier.CurrentProvider, scanGroupTracker)
        End If


        ' A trunked channel joining a group with no trunked members is refused only when
        ' conventional members already exceed the limit. A conventional channel joining a
        ' group that has trunked members is refused once conventional members reach the limit.
        ' For example, with a limit of 4, 4 conventional members and 1 trunked, a fifth
        ' conventional channel is refused because 4 >= 4.
        If IsTrunkingChannelRecord(tier, newChannelRecord) Then
            If scanTypeRecord <> -1 AndAlso memberSummary.TrunkedChannelCount = 0 Then
                If memberSummary.ConventionalChannelCount > memberSummary.MaximumConventionalChannels Then
                    channelItem.Fields("DSDBM_CHANNEL_IS_INZONE_SCAN_MEMBER").ValueLong(newChannelRecord) = 0
                    Exit Sub
                End If
            End If
        Else
            If scanTypeRecord <> -1 AndAlso memberSummary.TrunkedChannelCount > 0 Then
                If memberSummary.ConventionalChannelCount >= memberSummary.MaximumConventionalChannels Then
                    channelItem.Fields("DSDBM_CHANNEL_IS_INZONE_SCAN_MEMBER").ValueLong(newChannelRecord) = 0
                    Exit Sub
                End If
            End If
        End If


        ' The member is added only when a ScanType 2 record exists in either item and the flag
        ' survived the checks above.
        If scanGroupsItem.Fields("Scantype").FindLong(2) <> -1 OrElse
           scanPresetsItem.Fields("Scantype").FindLong(2) <> -1 Then
            If channelItem.Fields("DSDBM_CHANNEL_IS_INZONE_SCAN_MEMBER").ValueLong(newChannelRecord) = 1 Then
                gobjLocalTier.ScanGroups.AddInZoneScangroupMember(tier, zoneId, channelNumber, newChannelRecord, channelId)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Refreshes the call sequence pointers of every channel before writing; always returns
    ''' True.
    ''' </summary>
    Public Function OnPrewriteProcessing(tier As Itier) As Boolean

        Dim channelRecordNr As Integer 'Record counter

        'update call sequence pointers
        For channelRecordNr = 1 To tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_item_channel).RecordCount
            UpdateCallSequencePointers(tier, channelRecordNr)
        Next channelRecordNr

        Return True
    End Function

    ''' <summary>
    ''' Min throws InvalidOperationException on an empty sequence, so the zone must have at
    ''' least one record in the preferred zone list item.
    ''' </summary>
    Public Function GetMinChannelNumberForZone(tier As Itier, zoneId As Integer) As Integer
        Dim channelItem As Types.IdbItem = tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_item_channel_preferred_zone_list_ids)

        Dim minChannelNumber = (From channelRecordNumber In channelItem.RecordNumbers
                                Where channelItem.Fields("ZoneID").ValueLong(channelRecordNumber) = zoneId
                                Select channelItem.Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(channelRecordNumber)).Min()

        Return minChannelNumber
    End Function

    ''' <summary>
    ''' The default of 5 is cast to dsdbm_items_main and passed on to the provider overload.
    ''' </summary>
    Public Overloads Function GetChannelProfileRecord(tier As Itier, channelRecordNumber As Integer, Optional itemNumber As Integer = 5) As Integer
        Return GetChannelProfileRecord(tier.CurrentProvider, channelRecordNumber, CType(itemNumber, dsdbm_items_main))
    End Function

    Public Overloads Function GetChannelProfileRecord(ByVal provider As Iprovider, channelRecordNumber As Integer, Optional itemNumber As dsdbm_items_main = dsdbm_items_main.dsdbm_item_channel) As Integer
        Dim objChannelProvider As Iprovider = provider

        ' Record numbers are 1-based; anything outside 1 to RecordCount returns -1 instead of
        ' a profile record.
        If channelRecordNumber >= 1 And channelRecordNumber <= objChannelProvider.Items(itemNumber).RecordCount Then
            Return GetChannelProfileRecord(provider, objChannelProvider.Items(itemNumber), channelRecordNumber, gobjLocalTier.ChannelProfile, False)
        Else
            objChannelProvider = Nothing
            Return -1
        End If
    End Function

    ''' <summary>
    ''' Searches the main channel item first and falls back to the preferred zone list item when
    ''' nothing matches (0 or less). The profile is then read from whichever item found the
    ''' record.
    ''' </summary>
    Private Function GetChannelProfileRecordForChannel(provider As Iprovider, zoneId As Integer, channelNumber As Integer) As Integer
        Dim itemNumber = dsdbm_items_main.dsdbm_item_channel
        Dim channelRecord = GetChannelRecord(provider, zoneId, channelNumber, itemNumber)
        If channelRecord <= 0 Then
            itemNumber = dsdbm_items_main.dsdbm_item_channel_preferred_zone_list_ids
            channelRecord = GetChannelRecord(provider, zoneId, channelNumber, itemNumber)
        End If

        Return GetChannelProfileRecord(provider, channelRecord, itemNumber)
    End Function

    Public Function GetChannelRecord(provider As Iprovider, zoneId As Integer, channelNumber As Integer, itemNumber As dsdbm_items_main) As Integer
        Dim channelItem = provider.Items(itemNumber)
        ' Matches zone and channel number together, since the same number may appear in more
        ' than one zone.
        Return channelItem.FindMatch({"ZoneID", "DSDBM_CHANNEL_CHANNEL_NUMBER"}, New Object() {zoneId, channelNumber}, MatchType.mtFirst)
    End Function

    Public Function GetChannelId(tier As Itier, zoneId As Integer, channelNumber As Integer) As Integer
        Dim channelItemRecord = GetChannelRecord(tier.CurrentProvider, zoneId, channelNumber, dsdbm_items_main.dsdbm_item_channel_preferred_zone_list_ids)
        Return tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_item_channel_preferred_zone_list_ids).Fields("ChannelIDTracker").ValueLong(channelItemRecord)
    End Function

    Public Function CheckChannelHasANI(tier As Itier, lngZone As Integer, lngChannel As Integer) As Boolean
        Dim objChannelItem As Types.IdbItem
        Dim lngRecord As Integer
        Dim strAniSeqNumbers As String
        Dim blnReturn As Boolean

        blnReturn = False
        objChannelItem = tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_item_channel_preferred_zone_list_ids)

        '**************************
        ' Get concerned Channel
        '**************************
        lngRecord = objChannelItem.FindMatchBinary({"ZoneID", "DSDBM_CHANNEL_CHANNEL_NUMBER"}, New Object() {lngZone, lngChannel})

        If lngRecord > 0 Then
            strAniSeqNumbers = objChannelItem.Fields("DSDBM_CHANNEL_ANI_SEQUENCE").ValueString(lngRecord)

            ' VB string equality treats Nothing as empty, so both an empty and a Nothing
            ' sequence count as having no ANI.
            blnReturn = Not (StrComp(strAniSeqNumbers, "") = 0 Or strAniSeqNumbers = vbNullString)
        End If

        objChannelItem = Nothing

        Return blnReturn
    End Function

    ''' <summary>
    ''' Returns False for FM profiles, for a value equal to the repeater profile's repeat-on
    ''' NAC, and for the reserved values. Otherwise it pads the value and returns True.
    ''' </summary>
    Public Function OnChangeTxNAC(objTier As Itier, strUIID As String, lngRecordNr As Integer, ByRef varValue As Object) As Boolean
        Dim blnResult As Boolean
        Dim lngNacTracker As Integer
        Dim lngNetworkNr As Integer
        Dim lngRepeaterProfileRecord As Integer
        Dim blnChangeOK As Boolean
        Dim strMessage As String
        Dim strReservedNAC As String

        'Initialise variables
        strMessage = String.Empty
        blnResult = False
        blnChangeOK = False

        With objTier.CurrentProvider
            'Get the modulation type for the network to determine if this parameter should be changeable
            lngNacTracker = .Field("5.ChannelNetworkIdUI").ValueLong(lngRecordNr)
            With .Items(dsdbm_items_main.DSDBM_Items_Networks).Fields("NetworkIDTracker")
                ' Finds the network record whose tracker equals the channel's
                ' ChannelNetworkIdUI. If none matches, the For loop leaves lngNetworkNr at
                ' RecordCount + 1.
                For lngNetworkNr = 1 To .RecordCount
                    If lngNacTracker = .ValueLong(lngNetworkNr) Then
                        Exit For
                    End If
                Next lngNetworkNr
            End With

            If .Field("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(lngNetworkNr) = XpaCore.cpapcv_networkModulationType_t.DSDBM_ANALOG_NETWORK Then
                'Trap invalid entry
                strMessage = TerminalSupportSoftwareResources.Properties.Resources.YouCantChangeTheTxNacForThisChannelRxAndTxNacCannotBeModifiedForAnalogueChannels
                objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation)
            Else
                'Check the profile modulation, if Repeater can not set to the repeater modulation nac value
                If .Field("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(lngNetworkNr) = XpaCore.cpapcv_networkModulationType_t.DSDBM_APCO_REPEATER_NETWORK Then
                    ' FindLong returns -1 when no repeater profile uses this tracker, and the
                    ' repeat-on check is then skipped.
                    lngRepeaterProfileRecord = .Items(dsdbm_items_main.dsdbm_item_apco_repeater).Fields("DSDBM_APCO_REPEATER_PROFILE_ID").FindLong(lngNacTracker)
                    If lngRepeaterProfileRecord <> -1 Then
                        ' Compared as text with the value as entered, before padding.
                        If .Items(dsdbm_items_main.dsdbm_item_apco_repeater).Fields("DSDBM_NETWORK_REPEAT_ON_NAC_HEX").ValueString(lngRepeaterProfileRecord).Equals(varValue) Then
                            objTier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.TxNacValueForRepeaterProfileChannelCannotBeSameAsRepeatOnNacOfTheRepeaterProfile, MsgBoxStyle.Exclamation)
                            Return False
                        End If
                    End If
                End If

                ' Exact, case-sensitive comparison on the value as entered, before any zero
                ' padding. blnResult marks a reserved hit, which leaves blnChangeOK False.
                For Each strReservedNAC In m_strReservedTxNAC
                    If CStr(varValue) = strReservedNAC Then
                        strMessage = TerminalSupportSoftwareResources.Properties.Resources.TheNacValue_Tk0_IsReservedPleaseSelectAnother
                        objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation, strReservedNAC)
                        blnResult = True
                        Exit For
                    End If
                Next strReservedNAC

                If Not blnResult Then
                    blnChangeOK = True 'No problem
                    'Pad with leading zeros if numeric value.
                    If Not Len6(varValue) >= 3 Then varValue = CType(String6(3 - Len6(varValue), "0") & CStr(varValue), Object)
                End If
            End If
        End With

        Return blnChangeOK
    End Function

    ''' <summary>
    ''' Same network lookup and FM rule as OnChangeTxNAC, without the repeater and
    ''' reserved-value checks.
    ''' </summary>
    Public Function OnChangeRxNAC(tier As Itier, uiid As String, recordNr As Integer, ByRef value As Object) As Boolean

        Dim lngNetworkNr As Integer
        Dim blnChangeOK As Boolean
        Dim lngNacTracker As Integer
        Dim strMessage As String

        blnChangeOK = False
        With tier.CurrentProvider
            'Get the modulation type for the network to determine if this parameter should be changeable
            lngNacTracker = .Field("5.ChannelNetworkIdUI").ValueLong(recordNr)
            With .Items(dsdbm_items_main.DSDBM_Items_Networks).Fields("NetworkIDTracker")
                For lngNetworkNr = 1 To .RecordCount
                    If lngNacTracker = .ValueLong(lngNetworkNr) Then
                        Exit For
                    End If
                Next lngNetworkNr
            End With

            If .Field("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(lngNetworkNr) = XpaCore.cpapcv_networkModulationType_t.DSDBM_ANALOG_NETWORK Then
                'Trap invalid entry
                strMessage = TerminalSupportSoftwareResources.Properties.Resources.YouCantChangeTheRxNacForThisChannelRxAndTxNacCannotBeModifiedForAnalogueChannels
                tier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation)
            Else
                blnChangeOK = True 'No problem
                'Pad with leading zeros if numeric value.
                If Not Len6(value) >= 3 Then value = CType(String6(3 - Len6(value), "0") & CStr(value), Object)
            End If
        End With
        Return blnChangeOK
    End Function

    ''' <summary>
    ''' Fills the derived hex field from the numeric NAC. For example, 31 gives Hex "1F", stored
    ''' as "01F". An unrecognised derivedFieldID leaves the string empty, which the padding
    ''' turns into "000".
    ''' </summary>
    Public Sub GetRxTxNAC(Provider As Iprovider, derivedFieldID As String, RecordNr As Integer)
        'Retrieve the rx/tx nac and store up to 3 character hex string

        Dim strHexFieldValue As String

        strHexFieldValue = String.Empty

        Select Case derivedFieldID
            Case "5.DSDBM_CHANNEL_APCO_RX_NAC_HEX"
                strHexFieldValue = Hex(Provider.Items(dsdbm_items_main.dsdbm_item_channel).Fields("DSDBM_CHANNEL_APCO_RX_NAC").ValueLong(RecordNr))
            Case "5.DSDBM_CHANNEL_APCO_TX_NAC_HEX"
                strHexFieldValue = Hex(Provider.Items(dsdbm_items_main.dsdbm_item_channel).Fields("DSDBM_CHANNEL_APCO_TX_NAC").ValueLong(RecordNr))
        End Select

        'Pad with 0's as necessary
        If Not Len6(strHexFieldValue) >= 3 Then strHexFieldValue = String6(3 - Len6(strHexFieldValue), "0") & strHexFieldValue

        Provider.Field(derivedFieldID).ValueString(RecordNr) = strHexFieldValue
    End Sub

    ''' <summary>
    ''' Reverse of GetRxTxNAC: converts the hex text back and writes the numeric NAC, so "01F"
    ''' stores 31. Unrecognised IDs write nothing.
    ''' </summary>
    Public Sub SetRxTxNAC(Provider As Iprovider, strDerivedFieldID As String, RecordNr As Integer)
        'Set the rx/tx nac from the derived field

        Dim lngNumericIntValue As Integer

        lngNumericIntValue = ConvertHexToNumericInteger(Provider.Field(strDerivedFieldID).ValueString(RecordNr))

        Select Case strDerivedFieldID
            Case "5.DSDBM_CHANNEL_APCO_RX_NAC_HEX"
                Provider.Items(dsdbm_items_main.dsdbm_item_channel).Fields("DSDBM_CHANNEL_APCO_RX_NAC").ValueLong(RecordNr) = lngNumericIntValue
            Case "5.DSDBM_CHANNEL_APCO_TX_NAC_HEX"
                Provider.Items(dsdbm_items_main.dsdbm_item_channel).Fields("DSDBM_CHANNEL_APCO_TX_NAC").ValueLong(RecordNr) = lngNumericIntValue
        End Select

    End Sub

    Public Sub OnChangeChannelProfile(tier As Itier, uiid As String, value As Integer, channelRecordNumber As Integer)
        Dim channelItem As Types.IdbItem = tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_item_channel)
        Dim cibItem As Types.IdbItem = tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_item_table_cib)
        Dim scanPresetsItem As Types.IdbItem = tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_item_scan_preset)
        Dim scanGroupsItem As Types.IdbItem
        Dim groupItem As Types.IdbItem
        Dim channelNetworkItem As Types.IdbItem
        Dim channelCibRecordNumber As Integer
        Dim groupMemberTracker As Integer
        Dim scanGroupMemberProfileRecords As IEnumerable(Of Integer)
        Dim voteScanGroupRecord As Boolean
        Dim profileId As Integer
        Dim profileRecord As Integer
        Dim profileType As Integer
        Dim lastFoundGroupRecord As Integer
        Dim channelZoneId As Integer
        Dim channelId As Integer
        Dim lastFoundChannelIdCibRecord As Integer

        scanGroupsItem = tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_item_scan_groups)
        groupItem = tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_item_group)
        channelNetworkItem = tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_item_network_apco_proj25)

        ' Talkgroups are updated first, before any scan group member is touched.
        gobjLocalTier.TalkGroups.OnChangeChannelProfile(tier, uiid, value, channelRecordNumber)

        'If the channel is in scangroup, and the channel is a member of a scangroup
        'supporting APCO PreambleVote, if the channel has been changed from P25 FDMA
        'to P25 AlternateFDMA, the preamblevote will not apply,
        'whether scangroup type is preset or public 
        'remove the preamble vote of the modulation of the channel
        'and update the modulationtracker with AlternateP25FDMA
        channelZoneId = channelItem.Fields("ZoneID").ValueLong(channelRecordNumber)
        channelId = channelItem.Fields("ChannelIDTracker").ValueLong(channelRecordNumber)
        lastFoundChannelIdCibRecord = cibItem.Fields("CibChannelID").FindLong(channelId)
        ' Everything below, including the filtered group refresh, runs only when the channel
        ' has a CIB record.
        If lastFoundChannelIdCibRecord > -1 Then
            channelCibRecordNumber = cibItem.Fields("DSDBM_CIB_CHANNEL_NUMBER").ValueLong(lastFoundChannelIdCibRecord)

            Dim scanGroupMemberRecords() As Integer = scanPresetsItem.Fields("DSDBM_GROUP_CHANNEL_ZONE_ID").FindMatchesLong(channelZoneId)
            Dim scanGroupMemberIndex As Integer
            For Each scanGroupMemberIndex In scanGroupMemberRecords
                'Found chanel zone, then find channel number
                If scanPresetsItem.Fields("DSDBM_GROUP_CHANNEL_NR").ValueLong(scanGroupMemberIndex) = channelCibRecordNumber Then
                    scanPresetsItem.Fields("DSDBM_GROUP_MEMBER_CHANNELPROFILE_ID").ValueLong(scanGroupMemberIndex) = value
                    groupMemberTracker = scanPresetsItem.Fields("GroupIdTracker").ValueLong(scanGroupMemberIndex)
                    'Look up the groups and if voting scan group exist then check, 
                    lastFoundGroupRecord = groupItem.Fields("GroupIdTracker").FindLong(groupMemberTracker)
                    ' Only groups of GroupType 1 with preamble vote enabled are examined.
                    If groupItem.Fields("GroupType").ValueLong(lastFoundGroupRecord) = 1 AndAlso
                        groupItem.Fields("DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM").ValueLong(lastFoundGroupRecord) = 1 Then
                        scanGroupMemberProfileRecords = gobjLocalTier.ScanGroups.GetMemberProfileIds(tier.CurrentProvider, groupMemberTracker)
                        voteScanGroupRecord = True
                        ' Voting stays on only while every distinct member profile is
                        ' APCO_P25_Proj25; the first profile of another type ends the loop.
                        For Each profileId In scanGroupMemberProfileRecords.Distinct
                            profileRecord = gobjLocalTier.ChannelProfile.GetProfileRecordNrByID(tier.CurrentProvider, profileId)
                            profileType = channelNetworkItem.Fields("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(profileRecord)
                            If profileType <> cpapcv_networkModulationType_t.DSDBM_APCO_P25_CONV_NETWORK Then
                                voteScanGroupRecord = False
                                Exit For
                            End If
                        Next
                        'Then group is voting preamble and module type remove voting preamble regard less of preset or public
                        If Not voteScanGroupRecord Then
                            ' Vote is switched off and its length reset to the field default,
                            ' both in the group item and in the scan groups record with the
                            ' same tracker, so the two stay in step.
                            Dim preambleLength As Integer = groupItem.Fields("DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM_LENGTH").DefaultValueLong
                            ' set the default vote preamble
                            groupItem.Fields("DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM").ValueLong(lastFoundGroupRecord) = 0
                            groupItem.Fields("DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM_LENGTH").ValueLong(lastFoundGroupRecord) = preambleLength
                            Dim lastFoundPresetGroupRecord As Integer = scanGroupsItem.Fields("GroupIdTracker").FindLong(groupMemberTracker)
                            scanGroupsItem.Fields("DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM").ValueLong(lastFoundPresetGroupRecord) = 0
                            scanGroupsItem.Fields("DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM_LENGTH").ValueLong(lastFoundPresetGroupRecord) = preambleLength
                        End If
                    End If
                End If
            Next

            ' Filtered groups are refreshed for the zone currently selected, which may differ
            ' from the channel's zone.
            Dim lngZone = tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_item_current_values).Fields("CurrentZoneNr").ValueLong(1)
            gobjLocalTier.ScanGroups.UpdateFilteredGroups(tier, lngZone, False)
        End If
    End Sub

    ''' <summary>
    ''' Points CURRENTNETWORKNR at the network record whose tracker equals this channel's
    ''' ChannelNetworkIdUI.
    ''' </summary>
    Public Sub OnChangeChannel(tier As Itier, channelRecordNr As Integer)
        Dim lngNetworkNr As Integer
        Dim lngRecord As Integer

        With tier
            lngRecord = .CurrentProvider.Field("5.ChannelNetworkIdUI").ValueLong(channelRecordNr)
            With .CurrentProvider.Items(dsdbm_items_main.DSDBM_Items_Networks).Fields("NetworkIDTracker")
                For lngNetworkNr = 1 To .RecordCount
                    If lngRecord = .ValueLong(lngNetworkNr) Then
                        Exit For
                    End If
                Next lngNetworkNr
            End With

            .CurrentProvider.Field("CURRENTNETWORKNR").ValueLong(1) = lngNetworkNr
        End With
    End Sub

    ''' <summary>
    ''' Without the booster, the normal validator decides. With it, only value 1 is passed on to
    ''' the validator; any other value is refused with a message.
    ''' </summary>
    Public Function OnChangePowerLevel(objTier As Itier, delegateTier As Itier, strUIID As String, ByRef vntValue As Object, lngRecordNr As Integer) As Boolean

        If objTier.CurrentProvider.Field("DSDBM_ENABLE_110W_BOOSTER").ValueLong(1) = 0 Then
            Return delegateTier.Validator.ValidatingByUIID(strUIID, vntValue, lngRecordNr)
        ElseIf CType(vntValue, Integer) = 1 Then 'Power Low
            Return delegateTier.Validator.ValidatingByUIID(strUIID, vntValue, lngRecordNr)
        Else
            objTier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.PowerCanOnlyBeVLowIn110WMobileOperation, MsgBoxStyle.Exclamation)
            Return False
        End If
    End Function

    ''' <summary>
    ''' Sets TxPower 1 on every record of both channel items, and trunked power level 1 on
    ''' dynamic regroup records when that item exists.
    ''' </summary>
    Public Sub On110WBoosterEnabled(objTier As Itier)
        Dim lngRecordCounter As Integer 'Record counter

        With objTier.CurrentProvider.Items(dsdbm_items_main.dsdbm_item_channel_preferred_zone_list_ids)
            For lngRecordCounter = 1 To .RecordCount
                'Set Contact to be low power
                .Fields("TxPower").ValueLong(lngRecordCounter) = 1
            Next lngRecordCounter
        End With

        With objTier.CurrentProvider.Items(dsdbm_items_main.dsdbm_item_channel)
            For lngRecordCounter = 1 To .RecordCount
                'Set Channel to be low power
                .Fields("TxPower").ValueLong(lngRecordCounter) = 1
            Next lngRecordCounter
        End With

        With objTier.CurrentProvider
            If .Items.Exists(dsdbm_items_main.dsdbm_item_apco_virtual_tg_dyn_regroup) Then
                For lngRecordCounter = 1 To .Items(dsdbm_items_main.dsdbm_item_apco_virtual_tg_dyn_regroup).RecordCount
                    .Items(dsdbm_items_main.dsdbm_item_apco_virtual_tg_dyn_regroup).Fields("DSDBM_APCO_TRUNKED_POWER_LEVEL").ValueLong(lngRecordCounter) = 1
                Next lngRecordCounter
            End If
        End With
    End Sub

    ''' <summary>
    ''' Returns True only when form validation passes and, when closing, the final CTCSS check
    ''' also passes. A failed form validation returns False because varCancel is still False.
    ''' </summary>
    Public Function OnValidateForm(objTier As Itier, delegateTier As Itier, blnClosingForm As Boolean, isParentNavigatorChange As Boolean) As Boolean
        Dim varCancel As Boolean

        varCancel = False
        'Validate CTCSS values
        If delegateTier.Validator.FormValidationByFormName("usrctlChannels", blnClosingForm, isParentNavigatorChange) Then
            ' no issues. Now do a "Final CTCSS tones validate".
            ' ********* Final CTCSS validation ********** 
            ' This method of validation must be carried out at Final Validate time
            ' since it checks every record in 2 tables and reports any errors that it finds.
            ' The user can then scroll to the appropriate record and correct it. When the 
            ' focus moves off the record, its validation passes, but the error in the record 
            ' makes itself know when this final validation is carried out.

            If blnClosingForm Then
                varCancel = gobjLocalTier.RepeaterNetwork.FinalValidateCTCSSTones(objTier, False)
                If Not varCancel Then
                    Return False
                End If
            End If
            Return True
        End If

        Return varCancel
    End Function

    ''' <summary>
    ''' Counts channels whose profile modulation is one of the four listed types. The empty Case
    ''' branches fall through to the increment; every other type jumps past it.
    ''' </summary>
    Public Function DigitalChannelCount(objTier As Itier) As Integer
        Dim lngNr As Integer
        Dim lngRecordNr As Integer
        Dim lngCounter As Integer

        lngCounter = 0
        With objTier.CurrentProvider
            For lngRecordNr = 1 To .Items(dsdbm_items_main.dsdbm_item_channel_preferred_zone_list_ids).RecordCount
                ' ChannelNetworkIdUI is used directly as the record number in the P25 network
                ' item.
                lngNr = .Items(dsdbm_items_main.dsdbm_item_channel_preferred_zone_list_ids).Fields("ChannelNetworkIdUI").ValueLong(lngRecordNr)

                'check Modulation type from underlying network
                Select Case .Items(dsdbm_items_main.dsdbm_item_network_apco_proj25).Fields("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(lngNr)
                    Case cpapcv_networkModulationType_t.DSDBM_APCO_P25_CONV_NETWORK
                    Case cpapcv_networkModulationType_t.DSDBM_DUALMODE_NETWORK
                    Case cpapcv_networkModulationType_t.DSDBM_APCO_P25_TRUNKED_NETWORK
                    Case cpapcv_networkModulationType_t.DSDBM_APCO_REPEATER_NETWORK
                    Case Else
                        GoTo CheckNextChannel
                End Select

                lngCounter = lngCounter + 1

CheckNextChannel:
            Next lngRecordNr
        End With

        Return lngCounter
    End Function

    ''' <summary>
    ''' Only channels whose network uses DTMF signalling get their pointers updated; others are
    ''' left as they are.
    ''' </summary>
    Private Sub UpdateCallSequencePointers(tier As Itier, channelRecordNr As Integer)
        Dim channelItem As Types.IdbItem = tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_item_channel)
        Dim networkId As Integer
        Dim networkRecord As Integer
        Dim signallingPointer As Integer
        Dim networkItem As Types.IdbItem = tier.CurrentProvider.Items(dsdbm_items_main.DSDBM_Items_Networks)

        networkId = channelItem.Fields("ChannelNetworkIdUI").ValueLong(channelRecordNr)
        ' Takes the first network record whose NetworkPointer is greater than or equal to the
        ' channel's network ID.
        networkRecord = networkItem.RecordNumbers.FirstOrDefault(Function(record) networkItem.Fields("NetworkPointer").ValueLong(record) >= networkId)

        'If the signalling type is not DTMF then there is nothing to do, just exit
        If gobjLocalTier.ChannelProfile.ActiveSignallingType(tier, "Undefined", "Undefined", networkRecord) <> cpcvnw_networkType_t.CPCVNW_DTMF_NETWORK Then Exit Sub

        'Get signalling pointer - for call sequence lookups - update  call sequences
        signallingPointer = networkItem.Fields("SignallingPointer").ValueLong(networkRecord) + 1

        ' The DTMF lookups take and return record numbers one higher than the stored pointers.
        ' For example, a SignallingPointer of 0 is looked up as 1, and a returned record 3 is
        ' stored as pointer 2.
        channelItem.Fields("DSDBM_CHANNEL_ANI_CALL_POINTER").ValueLong(channelRecordNr) = gobjLocalTier.DTMF.GetANISequenceRecord(tier, signallingPointer) - 1
        channelItem.Fields("DSDBM_CHANNEL_EMERGENCY_CALL_POINTER").ValueLong(channelRecordNr) = gobjLocalTier.DTMF.GetEmergencySequenceRecord(tier, signallingPointer) - 1
    End Sub

    ''' <summary>
    ''' Reads the old number from the channel record itself, so this must run before that
    ''' record's own number field is changed. Matching zone/channel pairs are rewritten in the
    ''' group members, scan presets and group tx/scan options, and then in the priority and tx
    ''' references.
    ''' </summary>
    Public Function UpdateAllScanGroupChannelNrs(tier As Itier, value As Object, channelRecordNr As Integer) As Boolean
        Dim newChannelNumber As Integer = CType(value, Integer)
        Dim lngRecord As Integer
        Dim success As Boolean

        With tier.CurrentProvider
            Dim columns = .Items(dsdbm_items_main.dsdbm_item_channel).Fields
            Dim oldChannelNumber = columns("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(channelRecordNr)
            Dim zoneId = columns("ZoneID").ValueLong(channelRecordNr)
            columns = Nothing

            For lngRecord = 1 To .Items(dsdbm_items_main.dsdbm_item_group_members).RecordCount
                If (.Items(dsdbm_items_main.dsdbm_item_group_members).Fields("DSDBM_GROUP_CHANNEL_ZONE_ID").ValueLong(lngRecord) = zoneId) And _
                        .Items(dsdbm_items_main.dsdbm_item_group_members).Fields("DSDBM_GROUP_CHANNEL_NR").ValueLong(lngRecord) = oldChannelNumber Then
                    .Items(dsdbm_items_main.dsdbm_item_group_members).Fields("DSDBM_GROUP_CHANNEL_NR").ValueLong(lngRecord) = newChannelNumber
                End If
            Next
            For lngRecord = 1 To .Items(dsdbm_items_main.dsdbm_item_scan_preset).RecordCount
                If (.Items(dsdbm_items_main.dsdbm_item_scan_preset).Fields("DSDBM_GROUP_CHANNEL_ZONE_ID").ValueLong(lngRecord) = zoneId) And _
                        .Items(dsdbm_items_main.dsdbm_item_scan_preset).Fields("DSDBM_GROUP_CHANNEL_NR").ValueLong(lngRecord) = oldChannelNumber Then
                    .Items(dsdbm_items_main.dsdbm_item_scan_preset).Fields("DSDBM_GROUP_CHANNEL_NR").ValueLong(lngRecord) = newChannelNumber
                End If
            Next
            For lngRecord = 1 To .Items(dsdbm_items_main.dsdbm_item_group_specific_tx_and_scan_options).RecordCount
                If .Items(dsdbm_items_main.dsdbm_item_group_specific_tx_and_scan_options).Fields("DSDBM_GROUP_CHANNEL_ZONE_ID").ValueLong(lngRecord) = zoneId And _
                   .Items(dsdbm_items_main.dsdbm_item_group_specific_tx_and_scan_options).Fields("DSDBM_GROUP_CHANNEL_NR").ValueLong(lngRecord) = oldChannelNumber Then
                    .Items(dsdbm_items_main.dsdbm_item_group_specific_tx_and_scan_options).Fields("DSDBM_GROUP_CHANNEL_NR").ValueLong(lngRecord) = newChannelNumber
                End If
            Next

            success = UpdateAllGroupMemberRefsNumbers(tier, zoneId, oldChannelNumber, newChannelNumber)
        End With
        Return success
    End Function

    ''' <summary>
    ''' Both the UI and stored copies of each reference are set so they never disagree, and the
    ''' zone is written back unchanged. Always returns True.
    ''' </summary>
    Public Function UpdateAllGroupMemberRefsNumbers(objTier As Itier, lngZoneId As Integer, lngOldChannelNr As Integer, lngNewChannelNr As Integer) As Boolean
        Dim objItem As Types.IdbItem
        Dim objItemArray(1) As Types.IdbItem
        Dim lngTotal As Integer
        Dim blnP1Match As Boolean
        Dim blnP2Match As Boolean
        Dim blnSPMatch As Boolean
        Dim blnMatched As Boolean

        blnMatched = False
        objItemArray(0) = objTier.CurrentProvider.Items(dsdbm_items_main.dsdbm_item_scan_groups)
        objItemArray(1) = objTier.CurrentProvider.Items(dsdbm_items_main.dsdbm_item_group)

        For Each objItem In objItemArray
            For lngTotal = 1 To objItem.RecordCount
                ' A reference matches only when both channel number and zone match, so the
                ' same number in another zone is left alone.
                blnP1Match = ((objItem.Fields("Priority1ChannelUI").ValueLong(lngTotal) = lngOldChannelNr) And _
                                (objItem.Fields("DSDBM_PRIORITY_1CHANNEL_ZONE_ID").ValueLong(lngTotal) = lngZoneId))
                blnP2Match = ((objItem.Fields("Priority2ChannelUI").ValueLong(lngTotal) = lngOldChannelNr) And _
                                (objItem.Fields("DSDBM_PRIORITY_2CHANNEL_ZONE_ID").ValueLong(lngTotal) = lngZoneId))
                blnSPMatch = ((objItem.Fields("ScanPresetTxChannelUI").ValueLong(lngTotal) = lngOldChannelNr) And _
                                (objItem.Fields("DSDBM_SCAN_PRESET_TX_CHANNEL_ZONE_ID").ValueLong(lngTotal) = lngZoneId))
                If blnP1Match Then
                    objItem.Fields("Priority1ChannelUI").ValueLong(lngTotal) = lngNewChannelNr
                    objItem.Fields("Priority1Channel").ValueLong(lngTotal) = lngNewChannelNr
                    objItem.Fields("DSDBM_PRIORITY_1CHANNEL_ZONE_ID").ValueLong(lngTotal) = lngZoneId
                End If
                If blnP2Match Then
                    objItem.Fields("Priority2ChannelUI").ValueLong(lngTotal) = lngNewChannelNr
                    objItem.Fields("Priority2Channel").ValueLong(lngTotal) = lngNewChannelNr
                    objItem.Fields("DSDBM_PRIORITY_2CHANNEL_ZONE_ID").ValueLong(lngTotal) = lngZoneId
                End If
                If blnSPMatch Then
                    objItem.Fields("ScanPresetTxChannelUI").ValueLong(lngTotal) = lngNewChannelNr
                    objItem.Fields("ScanPresetTxChannel").ValueLong(lngTotal) = lngNewChannelNr
                    objItem.Fields("DSDBM_SCAN_PRESET_TX_CHANNEL_ZONE_ID").ValueLong(lngTotal) = lngZoneId
                End If
            Next
        Next

        Return True
    End Function


    ''' <summary>
    ''' Renumbers a channel and every reference to it. Returns False and updates no references
    ''' when the user declines, when the number is used as a dial string, when it is not in
    ''' UnusedIDs, or when the CIB update fails.
    ''' </summary>
    Public Function OnChangeChannelNumber(objTier As Itier, lngNewChannelNumber As Integer, lngRecordNr As Integer) As Boolean
        Dim strFKx As String 'IDB Function key field
        Dim strParameter1 As String 'IDB Field Parameter 1
        Dim strParameter2 As String 'IDB Field Parameter 2

        '***********************************
        '*VALIDATE CHANGE OF CHANNEL NUMBER*
        '***********************************
        Dim lngOldChannelNumber As Integer
        Dim lngOldZoneId As Integer
        Dim lngFunctionKey As Integer
        Dim intTak() As Integer
        Dim columnsToMatch() As String
        Dim valuesToMatch As Object

        strFKx = String.Empty
        strParameter1 = String.Empty
        strParameter2 = String.Empty

        OnChangeChannelNumber = False
        If ValidateChannelNrDependencies(objTier, lngNewChannelNumber, lngRecordNr) Then
            Dim setOfChannelItems = objTier.CurrentProvider.Items(dsdbm_items_main.dsdbm_item_channel)
            'is the inc channel Number of the preferred channel list?
            If CType(setOfChannelItems.Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").UnusedIDs, ComVectorLib1.Vector(Of Integer)).BinarySearch(lngNewChannelNumber) <> -1 Then
                lngOldChannelNumber = setOfChannelItems.Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(lngRecordNr)
                lngOldZoneId = setOfChannelItems.Fields("ZoneID").ValueLong(lngRecordNr)
                OnChangeChannelNumber = gobjLocalTier.CibTable.UpdateCibRecord(objTier, lngOldZoneId, lngOldChannelNumber, lngNewChannelNumber)
            End If
            setOfChannelItems = Nothing

            If OnChangeChannelNumber Then
                ' Holds the old zone/channel pair for the CIB lookup; it is reassigned further
                ' down for the BCD lookup.
                valuesToMatch = {lngOldZoneId, lngOldChannelNumber}

                With objTier.CurrentProvider
                    'Update channel number in channel IDB (used to display information on group membership).
                    Dim channelCibItem As Types.IdbItem = .Items(dsdbm_items_main.dsdbm_item_channel_cib_channel)
                    Dim columnsOfChannelNumbers = {"DSDBM_53_ZONE_ID", "DSDBM_53_CHANNEL_NUMBER"}

                    If channelCibItem.FindMatches(columnsOfChannelNumbers, valuesToMatch, intTak) Then
                        channelCibItem.UpdateRecordsLong("DSDBM_53_CHANNEL_NUMBER", intTak, lngNewChannelNumber)
                    End If
                    channelCibItem = Nothing

                    OnChangeChannelNumber = UpdateAllScanGroupChannelNrs(objTier, lngNewChannelNumber, lngRecordNr)

                    'If this channel is also the Startup low priority channel then update the number
                    If .Items(dsdbm_items_main.dsdbm_item_startup_preset).Fields("DSDBM_STARTUP_ON_CHANNEL_OR_GROUP").ValueLong(1) = 1 Then
                        If .Items(dsdbm_items_main.dsdbm_item_startup_preset).Fields("DSDBM_STARTUP_ZONE_ID").ValueLong(1) = lngOldZoneId Then
                            If .Items(dsdbm_items_main.dsdbm_item_startup_preset).Fields("DSDBM_STARTUP_GROUP_UI").ValueString(1) = CStr(lngOldChannelNumber) Then
                                .Items(dsdbm_items_main.dsdbm_item_startup_preset).Fields("DSDBM_STARTUP_GROUP_UI").ValueString(1) = CType(lngNewChannelNumber, String)
                            End If
                        End If
                    End If

                    Dim functionKeyItem = .Items(dsdbm_items_main.dsdbm_item_function_keys_and_options)
                    'Update any Function Keys with the old channel
                    For lngFunctionKey = 1 To functionKeyItem.RecordCount
                        strFKx = "FunctionKey" & CStr(lngFunctionKey)

                        ' Only keys whose FunctionKeyN value is 20 are examined; for these,
                        ' Parameter1 holds the zone and Parameter2 the channel. Keys whose
                        ' field is missing are skipped.
                        If Not functionKeyItem.Fields.Exists(strFKx) OrElse Not (functionKeyItem.Fields(strFKx).ValueLong(1) = 20) Then GoTo NextZoneChannel

                        strParameter1 = "FK" & CStr(lngFunctionKey) & "Parameter1"
                        strParameter2 = "FK" & CStr(lngFunctionKey) & "Parameter2"

                        ' CType from String to Integer throws on non-numeric text, so
                        ' Parameter1 must hold a number.
                        If CType(functionKeyItem.Fields(strParameter1).ValueString(1), Integer) = lngOldZoneId Then
                            If functionKeyItem.Fields(strParameter2).ValueLong(1) = lngOldChannelNumber Then
                                functionKeyItem.Fields(strParameter2).ValueLong(1) = lngNewChannelNumber
                            End If
                        End If
NextZoneChannel:
                    Next lngFunctionKey
                    functionKeyItem = Nothing

                    Dim globalPresetsItem As Types.IdbItem = gobjLocalTier.GlobalPresets.GetGlobalPresetsItem(objTier)

                    'If this channel is that associated with a global Preset then update the number
                    For lngRecordNr = 1 To globalPresetsItem.RecordCount
                        ' Presets with channel type 2 are skipped; only the other types are
                        ' renumbered here.
                        If globalPresetsItem.Fields("DSDBM_GLOBAL_PRESET_CHANNEL_TYPE").ValueLong(lngRecordNr) = 2 Then
                            Continue For
                        End If
                        If globalPresetsItem.Fields("DSDBM_GLOBAL_PRESET_ZONE").ValueLong(lngRecordNr) = lngOldZoneId Then
                            If globalPresetsItem.Fields("DSDBM_GLOBAL_PRESET_CHAN_GROUP").ValueLong(lngRecordNr) = lngOldChannelNumber Then
                                globalPresetsItem.Fields("DSDBM_GLOBAL_PRESET_CHAN_GROUP").ValueLong(lngRecordNr) = lngNewChannelNumber
                            End If
                        End If
                    Next

                    Dim bcdChannels As Types.IdbItem

                    bcdChannels = .Items(dsdbm_items_main.dsdbm_item_push_to_view)
                    columnsToMatch = {"DSDBM_BCD_ZONE", "DSDBM_BCD_CHANNEL", "DSDBM_BCD_INDEX_TYPE"}
                    ' Only BCD entries with index type 1 are renumbered, and their channel is
                    ' stored as text.
                    valuesToMatch = {lngOldZoneId, lngOldChannelNumber, 1}
                    If bcdChannels.FindMatches(columnsToMatch, valuesToMatch, intTak) Then
                        bcdChannels.UpdateRecordsString("DSDBM_BCD_CHANNEL", intTak, lngNewChannelNumber.ToString())
                    End If
                    bcdChannels = Nothing

                    'Check if changed channel is intiial Preset (Home) or Preset (monitored) channel
                    With .Items(dsdbm_items_main.dsdbm_item_initial_values)
                        If .Fields("DSDBM_HOME_ZONE_ID").ValueLong(1) = lngOldZoneId Then
                            If .Fields("DSDBM_HOME_CHANNEL_NR").ValueLong(1) = lngOldChannelNumber Then
                                .Fields("DSDBM_HOME_CHANNEL_NR").ValueLong(1) = lngNewChannelNumber
                            End If
                        End If
                        If .Fields("DSDBM_PRESET_ZONE_ID").ValueLong(1) = lngOldZoneId Then
                            If .Fields("DSDBM_PRESET_CHANNEL_NR").ValueLong(1) = lngOldChannelNumber Then
                                .Fields("DSDBM_PRESET_CHANNEL_NR").ValueLong(1) = lngNewChannelNumber
                            End If
                        End If
                    End With

                    'change the zone and channel number to new zone&channel number 
                    Dim virtualTgRxMonFrom2TFSItem As Types.IdbItem = .Items(dsdbm_items_main.dsdbm_item_virtual_tg_rx_mon_from_2tfs)
                    For lngRecordNr = 1 To virtualTgRxMonFrom2TFSItem.RecordCount
                        ' Failsoft zone and channel are stored as text, so the old values are
                        ' compared as strings. Only the channel is rewritten; the zone stays
                        ' the same.
                        If (virtualTgRxMonFrom2TFSItem.Fields("DSDBM_VIRTUAL_TG_FAILSOFT_ZONE").ValueString(lngRecordNr) = CStr(lngOldZoneId)) And
                                (virtualTgRxMonFrom2TFSItem.Fields("DSDBM_VIRTUAL_TG_FAILSOFT_CHANNEL").ValueString(lngRecordNr) = CStr(lngOldChannelNumber)) Then
                            virtualTgRxMonFrom2TFSItem.Fields("DSDBM_VIRTUAL_TG_FAILSOFT_CHANNEL").ValueString(lngRecordNr) = lngNewChannelNumber.ToString()
                        End If
                    Next
                    virtualTgRxMonFrom2TFSItem = Nothing

                    'virtual_tg_2tfs
                    Dim virtualTg2tfsItem As Types.IdbItem = .Items(dsdbm_items_main.dsdbm_item_virtual_tg)
                    For lngRecordNr = 1 To virtualTg2tfsItem.RecordCount
                        If (virtualTg2tfsItem.Fields("DSDBM_VIRTUAL_TG_FAILSOFT_ZONE").ValueString(lngRecordNr) = CStr(lngOldZoneId)) And
                                (virtualTg2tfsItem.Fields("DSDBM_VIRTUAL_TG_FAILSOFT_CHANNEL").ValueString(lngRecordNr) = CStr(lngOldChannelNumber)) Then
                            virtualTg2tfsItem.Fields("DSDBM_VIRTUAL_TG_FAILSOFT_CHANNEL").ValueString(lngRecordNr) = lngNewChannelNumber.ToString()
                        End If
                    Next
                    virtualTg2tfsItem = Nothing

                    'Repeat for regroup channels          'virtual_tg_dyn_regroup
                    Dim virtualTgDynRegroupItem As Types.IdbItem = .Items(dsdbm_items_main.dsdbm_item_apco_virtual_tg_dyn_regroup)
                    For lngRecordNr = 1 To virtualTgDynRegroupItem.RecordCount
                        If (virtualTgDynRegroupItem.Fields("DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE").ValueString(lngRecordNr) = CStr(lngOldZoneId)) And
                                (virtualTgDynRegroupItem.Fields("DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL").ValueString(lngRecordNr) = CStr(lngOldChannelNumber)) Then
                            virtualTgDynRegroupItem.Fields("DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL").ValueString(lngRecordNr) = lngNewChannelNumber.ToString()
                        End If
                    Next
                    virtualTgDynRegroupItem = Nothing
                End With
            End If

        End If
        Return OnChangeChannelNumber
    End Function

    ''' <summary>
    ''' True when the channel number's text is found in the emergency, duress or lone worker
    ''' dial string; the first hit shows its message. The checks run only when the emergency
    ''' dial string field exists, and delete only picks the wording.
    ''' </summary>
    Private Function IsChannelUsedAsAnEmergencyDialString(objTier As Itier, channelNumber As Integer, delete As Boolean) As Boolean
        Dim warningMessageForChange As String = TerminalSupportSoftwareResources.Properties.Resources.ThisChannelIsBeingUsedAsADialStringCantModify
        If delete Then warningMessageForChange = TerminalSupportSoftwareResources.Properties.Resources.ThisChannelIsBeingUsedAsADialStringCantDelete

        If objTier.CurrentProvider.Items(dsdbm_items_main.dsdbm_item_apco_virtual_tg_dyn_regroup).Fields.Exists("DSDBM_EMERGENCY_DIAL_STRING") Then
            If objTier.CurrentProvider.Items(dsdbm_items_main.dsdbm_item_apco_virtual_tg_dyn_regroup).Fields("DSDBM_EMERGENCY_DIAL_STRING").CountMatchesString(channelNumber.ToString()) > 0 Then
                objTier.Messenger.MsgBox(warningMessageForChange, MsgBoxStyle.Exclamation, objTier.Messenger.GetFieldLabel("DSDBM_EMERGENCY_DIAL_STRING"))
                Return True
            End If
            If objTier.CurrentProvider.Items(dsdbm_items_main.dsdbm_item_apco_virtual_tg_dyn_regroup).Fields("DSDBM_DURESS_DIAL_STRING").CountMatchesString(channelNumber.ToString()) > 0 Then
                objTier.Messenger.MsgBox(warningMessageForChange, MsgBoxStyle.Exclamation, objTier.Messenger.GetFieldLabel("DSDBM_DURESS_DIAL_STRING"))
                Return True
            End If
            If objTier.CurrentProvider.Items(dsdbm_items_main.dsdbm_item_apco_virtual_tg_dyn_regroup).Fields("DSDBM_LONEWORKER_DIAL_STRING").CountMatchesString(channelNumber.ToString()) > 0 Then
                objTier.Messenger.MsgBox(warningMessageForChange, MsgBoxStyle.Exclamation, objTier.Messenger.GetFieldLabel("DSDBM_LONEWORKER_DIAL_STRING"))
                Return True
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Asks once before a renumber that would change references in the current zone. True when
    ''' the number is unchanged or the user agrees; False when it is used as a dial string or
    ''' the user declines.
    ''' </summary>
    Private Function ValidateChannelNrDependencies(objTier As Itier, lngNewChannelNr As Integer, lngRecordNr As Integer) As Boolean

        Dim lngZoneOrGroup As Integer
        Dim lngItemCounter As Integer
        Dim lngRecordCounter As Integer
        Dim lngTotal As Integer
        Dim lngOldChannelNr As Integer
        Dim lngValue As Integer
        Dim varOldValue As Object
        Dim strUIIDList() As String
        Dim strUIIDZ() As String
        Dim strFKx As String
        Dim strParameter1 As String
        Dim strParameter2 As String
        Dim intMsgBoxResult As MsgBoxResult
        Dim lngFunctionKey As Integer

        Dim strMessage As String 'Warning message to be displayed
        '**************

        strMessage = String.Empty
        strParameter1 = String.Empty
        strParameter2 = String.Empty
        varOldValue = Nothing
        strFKx = String.Empty
        strMessage = TerminalSupportSoftwareResources.Properties.Resources.ChangingThisChannelNumberWillCauseAllReferencesToItToBeUpdated_Tk0_DoYouWishToProceed
        Dim blnOK As Boolean

        ReDim strUIIDList(6)
        strUIIDList(0) = "1016.Priority1ChannelUI"
        strUIIDList(1) = "1016.Priority2ChannelUI"
        strUIIDList(2) = "1016.ScanPresetTxChannelUI"
        strUIIDList(3) = "1018.DSDBM_GROUP_CHANNEL_NR"
        strUIIDList(4) = "53.DSDBM_53_CHANNEL_NUMBER"
        strUIIDList(5) = "DSDBM_HOME_CHANNEL_NR"
        strUIIDList(6) = "DSDBM_PRESET_CHANNEL_NR"


        ReDim strUIIDZ(6)

        strUIIDZ(0) = "1016.DSDBM_PRIORITY_1CHANNEL_ZONE_ID"
        strUIIDZ(1) = "1016.DSDBM_PRIORITY_2CHANNEL_ZONE_ID"
        strUIIDZ(2) = "1016.DSDBM_SCAN_PRESET_TX_CHANNEL_ZONE_ID"
        strUIIDZ(3) = "1018.DSDBM_GROUP_CHANNEL_ZONE_ID"
        strUIIDZ(4) = "53.DSDBM_53_ZONE_ID"
        strUIIDZ(5) = "DSDBM_HOME_ZONE_ID"
        strUIIDZ(6) = "DSDBM_PRESET_ZONE_ID"

        blnOK = False
        intMsgBoxResult = MsgBoxResult.No
        lngItemCounter = 0

        ' References are compared against the zone currently selected, not against the zone
        ' stored on the channel record being renumbered.
        lngZoneOrGroup = objTier.CurrentProvider.Items(dsdbm_items_main.dsdbm_item_current_values).Fields("CurrentZoneNr").ValueLong(1)
        With objTier.CurrentProvider
            lngOldChannelNr = .Field("5.DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(lngRecordNr)

            If lngOldChannelNr = lngNewChannelNr Then Return True

            If IsChannelUsedAsAnEmergencyDialString(objTier, lngOldChannelNr, False) Then Return False

            ' strUIIDZ(i) is the zone field for strUIIDList(i). lngItemCounter advances once
            ' per list entry to keep each pair aligned, so a field added to one array needs
            ' its partner at the same index in the other.
            For Each strUIID As String In strUIIDList
                lngTotal = .Field(strUIID).RecordCount
                For lngRecordCounter = 1 To lngTotal
                    varOldValue = .Field(strUIID).ValueLong(lngRecordCounter)
                    lngValue = .Field(strUIIDZ(lngItemCounter)).ValueLong(lngRecordCounter)
                    If CType(varOldValue, Integer) = lngOldChannelNr And lngZoneOrGroup = lngValue Then
                        ' A Yes is remembered, so the prompt appears at most once across all
                        ' the fields and function keys. Any other answer returns False at
                        ' once.
                        If intMsgBoxResult <> MsgBoxResult.Yes Then
                            ' The message's placeholder is filled with a line break.
                            intMsgBoxResult = objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.Information, Environment.NewLine)
                            If intMsgBoxResult <> MsgBoxResult.Yes Then Return blnOK
                        End If
                    End If
                Next
                lngItemCounter = lngItemCounter + 1
            Next

            For lngFunctionKey = 1 To .Items(dsdbm_items_main.dsdbm_item_function_keys_and_options).RecordCount
                strFKx = "FunctionKey" & CStr(lngFunctionKey)

                If Not .Items(dsdbm_items_main.dsdbm_item_function_keys_and_options).Fields.Exists(strFKx) OrElse
                                    Not (.Items(dsdbm_items_main.dsdbm_item_function_keys_and_options).Fields(strFKx).ValueLong(1) = 20) Then
                    GoTo NextZoneChannel
                End If

                strParameter1 = "FK" & CStr(lngFunctionKey) & "Parameter1"
                strParameter2 = "FK" & CStr(lngFunctionKey) & "Parameter2"
                If CType(.Items(dsdbm_items_main.dsdbm_item_function_keys_and_options).Fields(strParameter1).ValueString(1), Integer) = lngZoneOrGroup AndAlso
                        .Items(dsdbm_items_main.dsdbm_item_function_keys_and_options).Fields(strParameter2).ValueLong(1) = lngOldChannelNr Then
                    If intMsgBoxResult <> MsgBoxResult.Yes Then
                        intMsgBoxResult = objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.Information, Environment.NewLine)
                        If intMsgBoxResult <> MsgBoxResult.Yes Then Return blnOK
                    End If
                End If
NextZoneChannel:
            Next lngFunctionKey


        End With

        Return True

    End Function

    Public Sub SetIsBirdieChannel(Provider As Iprovider, DerivedFieldID As String, RecordNr As Integer)

        Dim blnBirdieToggle As Boolean
        Dim blnChannelIsBirdie As Boolean
        Dim intBandType As Integer

        intBandType = CInt(T9000.mod9000BandLimits.GetBandLimitsByBandEnum(Provider.Field("34.Band").ValueLong(1)).BandType)

        ' Double.Parse uses the current culture's decimal separator.
        blnChannelIsBirdie = T9000.mod9000BandLimits.IsBirdieChannel9000(Double.Parse(Provider.Field("5.ChannelRxFreqUI").ValueString(RecordNr)), intBandType)

        blnBirdieToggle = (Provider.Field("DSDBM_CHANNEL_TOGGLE_BIRDIE_CHANNEL").ValueLong(RecordNr) = 1)

        ' set the IsBirdiechannel flag, which is not used by the radio, but is logic to indicate if this channel is always
        ' a matching birdie or not
        Provider.Field("5.IsBirdieChannel").ValueLong(RecordNr) = If(blnBirdieToggle Xor blnChannelIsBirdie, 1, 0)

    End Sub

    ''' <summary>
    ''' Always returns True. If the tier is not TM9000, or the band (the new value when BAND_T9K
    ''' is the field changing, else the stored one) is not European, the 110 W booster is
    ''' switched off.
    ''' </summary>
    Public Function ValidateFrequencyBand(objTier As Itier, strUIID As String, varValue As Integer, lngRecordNr As Integer) As Boolean
        Dim lngRadioBand As pcapps_radiobands_t
        Dim blnResult As Boolean

        'set the control's initial state = enable
        ValidateFrequencyBand = True

        Try
            With objTier.CurrentProvider
                'Get initial band
                If .Field("BAND_T9K").ValueLong(1) <> pcapps_radiobands_UNDEFINED_BAND Then
                    lngRadioBand = CType(.Field("BAND_T9K").ValueLong(1), pcapps_radiobands_t)
                End If
                'Now check if band is being changed
                Select Case UCase(strUIID)
                    Case "BAND_T9K"
                        lngRadioBand = CType(varValue, pcapps_radiobands_t)
                End Select
                '
                blnResult = (objTier.CurrentTierInfo.TierName = "TM9000") And (lngRadioBand = pcapps_radiobands_EUROPEAN)
                'enable/disable the control
                If blnResult = False Then
                    .Field("DSDBM_ENABLE_110W_BOOSTER").ValueLong(lngRecordNr) = 0
                    gobjLocalTier.ProgIO.On110WBoosterDisabled(objTier, -1)
                End If
            End With

        Finally
        End Try
        Return ValidateFrequencyBand
    End Function

    Public Function IsFrequencyDivisibleBy1250Hz(frequency As String) As Boolean
        ' CInt rounds to whole Hz. For example, "851.0125" gives 851012500, a multiple of
        ' 1250, so True; "851.013" gives 851013000, which leaves 500, so False. Parsing uses
        ' the current culture's decimal separator.
        Return CInt(Double.Parse(frequency) * 1000000) Mod 1250 = 0
    End Function

    ''' <summary>
    ''' Rx and Tx channel frequencies go through the normal validator; repeater broadcast
    ''' channels must then also be multiples of 1250 Hz. Any UIID not listed returns False.
    ''' </summary>
    Public Overridable Function OnChangeFrequency(tier As Itier, delegateTier As Itier, uiid As String, ByRef newValue As Object, recordNumber As Integer) As Boolean
        Select Case UCase(uiid)
            Case "RXFREQ_T9K", "TXFREQ_T9K"
                If Not delegateTier.Validator.ValidatingByUIID(uiid, newValue, recordNumber) Then
                    Return False
                End If
                If IsChannelRepeaterBroadcastChannel(tier, recordNumber) Then
                    If Not IsFrequencyDivisibleBy1250Hz(CStr(newValue)) Then
                        tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.TheRepeaterBroadcastChannelFrequencyMustBeAMultipleOf125Khz, MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
                        Return False
                    End If
                End If
                Return True
            Case "DSDBM_APCO_CC_TX_FREQ_UI", "DSDBM_APCO_CC_RX_FREQ_UI", "DSDBM_TERMINAL_REPEATER_CHANNEL_FREQ_UI" 'Trunk_Repeater_Output_Freq_UI - repurposed
                Return ValidateFrequency(tier, uiid, newValue, recordNumber)
        End Select

        Return False
    End Function

    ''' <summary>
    ''' vntValue is replaced with the formatted MHz text before any range check, so the caller
    ''' sees the reformatted value even when False is returned. Zero is accepted with no further
    ''' checks and nothing is written.
    ''' </summary>
    Public Function ValidateFrequency(ByVal objTier As Itier, UIID As String, ByRef vntValue As Object, lngRecordNr As Integer, Optional validateInRange As Boolean = True) As Boolean

        Dim strValue As String
        Dim strMessage As String

        strMessage = String.Empty

        ValidateFrequency = True

        'Check if the value is a valid string for a frequency, 
        'has to be a number and countains less than or 6 digits after the separator.
        If Not IsNumeric(vntValue) Then
            strMessage = TerminalSupportSoftwareResources.Properties.Resources.InvalidFrequencyFormat
            objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation)
            Return False
        End If

        Dim strSeparator As String
        strSeparator = DecimalSymbol()

        Dim Dbl_ChValue As Double

        ' The reformatted text replaces vntValue, while Dbl_ChValue keeps the parsed number
        ' for the checks.
        strValue = AutoCorrectFrequency(CStr(vntValue))
        Dbl_ChValue = Double.Parse(strValue)
        strValue = FormatMHz(Dbl_ChValue)
        vntValue = strValue

        Dim Dbl_Now As Double
        Dim Dbl_OtherBitOfTX As Double
        Dim lngRxMinFreq As Integer
        Dim lngRxMaxFreq As Integer
        Dim lngTxMinFreq As Integer
        Dim lngTxMaxFreq As Integer

        'check if the value is 0
        If Dbl_ChValue = 0 Then
            Exit Function

            'Block invalid entries
        Else
            ' With validateInRange False, the band checks are skipped, but the 1310 MHz cap
            ' and the divisor check still apply.
            If validateInRange Then
                'Get the current band limits setting
                Dim bandLimits1 As String = String.Empty
                objTier.ProviderOwner.GetCurrentFrequencyRanges(lngRxMinFreq, lngRxMaxFreq, lngTxMinFreq, lngTxMaxFreq, bandLimits1)

                ' CC Tx uses the Tx limits. Every other UIID, including the terminal repeater
                ' and failsoft fields, uses the Rx limits.
                Select Case UCase(UIID)
                    Case "DSDBM_APCO_CC_RX_FREQ_UI"
                        'get the lower limit of the band
                        Dbl_Now = lngRxMinFreq
                        Dbl_OtherBitOfTX = lngRxMaxFreq
                    Case "DSDBM_APCO_CC_TX_FREQ_UI"
                        'get the lower limit of the band
                        Dbl_Now = lngTxMinFreq
                        Dbl_OtherBitOfTX = lngTxMaxFreq
                    Case Else
                        'get the lower limit of the band
                        Dbl_Now = lngRxMinFreq
                        Dbl_OtherBitOfTX = lngRxMaxFreq

                End Select
                'Don't forget to convert to MHz
                Dbl_Now /= 1000000
                Dbl_OtherBitOfTX /= 1000000

                'Checking Band limits
                If Dbl_ChValue < Dbl_Now - 10 Or Dbl_ChValue > Dbl_OtherBitOfTX + 10 Then
                    strMessage = TerminalSupportSoftwareResources.Properties.Resources.YouMustEnterAValueBetween_Tk0_And_Tk1_ForThisBand
                    objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation, FormatMHz(Dbl_Now), FormatMHz(Dbl_OtherBitOfTX))
                    Return False

                ElseIf Dbl_ChValue < Dbl_Now Or Dbl_ChValue > Dbl_OtherBitOfTX Then
                    strMessage = TerminalSupportSoftwareResources.Properties.Resources.TheValueEnteredIsOutsideTheAllowableRangeForThisBand_Tk0__Tk1_DoYouWantToContinueWithThisValue
                    If objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.Information, FormatMHz(Dbl_Now), FormatMHz(Dbl_OtherBitOfTX)) = MsgBoxResult.No Then
                        Return False
                    End If
                End If
            End If

            ' Hard upper limit of 1310 MHz, whatever the band.
            If Dbl_ChValue * 1000000 > 1310000000.0 Then
                strMessage = TerminalSupportSoftwareResources.Properties.Resources.YouMustEnterAValueLessThan1310_Tk0_0Mhz
                objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation, strSeparator)
                Return False
            Else
                ' The terminal repeater frequency is neither divisor-checked nor written here;
                ' only the reformatted vntValue reaches the caller.
                If UIID <> "DSDBM_TERMINAL_REPEATER_CHANNEL_FREQ_UI" Then
                    ' ValidateDivisor takes kHz, so 851.0125 MHz is passed as 851012.5.
                    If (ValidateDivisor(objTier, UIID, Dbl_ChValue * 1000) = False) Then
                        Return False
                    End If
                    objTier.CurrentProvider.Field(UIID).ValueString(lngRecordNr) = strValue
                End If

                'Special handling for CC_Rx_Tx frequency 
                'When channel frequency is changed, update the CC tx/rx frequency if the other values are not populated yet
                Select Case UIID
                    Case "DSDBM_APCO_CC_RX_FREQ_UI"
                        With objTier.CurrentProvider.Items(dsdbm_items_main.dsdbm_item_apco_trunked_rx_tx_cc_freq)
                            ' Tx is copied from the new Rx only while Tx is still zero; a Tx
                            ' value already set is kept.
                            If Double.Parse(.Fields("DSDBM_APCO_CC_TX_FREQ_UI").ValueString(lngRecordNr)) = 0 Then
                                .Fields("DSDBM_APCO_CC_TX_FREQ_UI").ValueString(lngRecordNr) = strValue
                            End If
                            .Fields("DSDBM_APCO_CC_RX_FREQ_UI").ValueString(lngRecordNr) = strValue
                        End With
                    Case "DSDBM_VIRTUAL_TG_RX_FREQ_UI"
                        With objTier.CurrentProvider.Items(dsdbm_items_main.dsdbm_item_virtual_tg_rx_mon_from_2tfs)
                            If Double.Parse(.Fields("DSDBM_VIRTUAL_TG_TX_FREQ_UI").ValueString(lngRecordNr)) = 0 Then
                                .Fields("DSDBM_VIRTUAL_TG_TX_FREQ_UI").ValueString(lngRecordNr) = strValue
                            End If
                            .Fields("DSDBM_VIRTUAL_TG_RX_FREQ_UI").ValueString(lngRecordNr) = strValue
                        End With
                End Select
            End If

        End If

        Return True
    End Function

    ''' <summary>
    ''' Passes when the frequency is a multiple of any spacing returned by
    ''' GetCurrentFrequencyRanges. The list must hold at least one number, since every piece
    ''' goes through Double.Parse and CInt.
    ''' </summary>
    Public Function ValidateDivisor(objTier As Itier, UIID As String, vntValue As Double) As Boolean
        Dim N_Chars As Integer
        Dim lngMinFreq As Integer
        Dim lngMaxFreq As Integer
        Dim lngTxMinFreq As Integer
        Dim lngTxMaxFreq As Integer

        Dim strAllowableFreqRanges As String
        Dim strTemp2 As String
        Dim strMessage As String

        strTemp2 = String.Empty
        strAllowableFreqRanges = String.Empty
        strMessage = String.Empty
        ValidateDivisor = True

        Dim freqBandsList As New List(Of String)()
        Dim N_SaveChars As Integer

        'Register frequency bands on a collection invoking the split function
        objTier.ProviderOwner.GetCurrentFrequencyRanges(lngMinFreq, lngMaxFreq, lngTxMinFreq, lngTxMaxFreq, strTemp2)

        ' Splits the '|' list and builds the display text in kHz. For example,
        ' "6250|7500|12500" gives "6.25, 7.5 or 12.5": pieces are joined with ", " and the
        ' last one with " or ".
        Do
            N_SaveChars = InStr(strTemp2, "|")


            If N_SaveChars > 0 Then
                freqBandsList.Add(Left(strTemp2, N_SaveChars - 1))
                strTemp2 = Mid(strTemp2, N_SaveChars + 1)
            Else
                freqBandsList.Add(strTemp2)
                strTemp2 = String.Empty
            End If

            If strAllowableFreqRanges <> vbNullString Then
                If N_SaveChars > 0 Then
                    strAllowableFreqRanges = strAllowableFreqRanges & ", "
                Else
                    strAllowableFreqRanges = strAllowableFreqRanges & " or "
                End If
            End If


            strAllowableFreqRanges = strAllowableFreqRanges & (Double.Parse(freqBandsList(freqBandsList.Count - 1)) / 1000).ToString()

        Loop Until strTemp2 = vbNullString
        ValidateDivisor = False
        For N_Chars = 0 To freqBandsList.Count - 1
            ' vntValue arrives in kHz; multiplying by 1000 gives Hz. For example, 851012.5 kHz
            ' is 851012500 Hz, and 851012500 Mod 6250 = 0, so a 6250 spacing passes. Any one
            ' matching spacing is enough.
            ValidateDivisor = ValidateDivisor Or CInt(vntValue * 1000) Mod CInt(freqBandsList(N_Chars)) = 0
        Next N_Chars

        '*******************
        'Specific checking for spacings in band
        '*******************
        If Not ValidateDivisor Then
            strMessage = TerminalSupportSoftwareResources.Properties.Resources.ThisFrequencySpacingMustBeAMultipleOf_Tk0_Khz
            objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation, strAllowableFreqRanges)
            Return False
        End If

    End Function

    ''' <summary>
    ''' Offsets are Integer, so multiplying by 1000000 overflows for offsets beyond 2147 MHz.
    ''' ChangeOffsetToMhz undoes this exactly only for whole-MHz values.
    ''' </summary>
    Public Sub ChangeOffsetToHz(objDestProvider As Iprovider)
        Dim lngItemCounter As Integer
        Dim objItem As Types.IdbField

        With objDestProvider
            With .Items(dsdbm_items_main.dsdbm_item_apco_trunked_radio_site)
                For lngItemCounter = 1 To .RecordCount
                    objItem = .Fields("DSDBM_APCO_TRUNKED_CHANNEL_TX_OFFSET")
                    objItem.ValueLong(lngItemCounter) = objItem.ValueLong(lngItemCounter) * 1000000
                Next
            End With
        End With
    End Sub

    Public Sub ChangeOffsetToMhz(destProvider As Iprovider)
        Dim lngItemCounter As Integer
        Dim objDestItem As Types.IdbField

        With destProvider
            With .Items(dsdbm_items_main.dsdbm_item_apco_trunked_radio_site)
                For lngItemCounter = 1 To .RecordCount
                    objDestItem = .Fields("DSDBM_APCO_TRUNKED_CHANNEL_TX_OFFSET")
                    ' Integer division truncates, so 5500000 Hz becomes 5.
                    objDestItem.ValueLong(lngItemCounter) = objDestItem.ValueLong(lngItemCounter) \ 1000000
                Next
            End With
        End With
    End Sub

    ''' <summary>
    ''' The channel's profile record is used as the index into both the P25 network item and the
    ''' network item.
    ''' </summary>
    Public Function GetEnabledStateForProfileTypeDependendField(uiid As String, tier As Itier, recordNumber As Integer) As Boolean
        Dim modulationType As Integer
        Dim profileRecord As Integer

        profileRecord = GetChannelProfileRecord(tier, recordNumber)

        modulationType = tier.CurrentProvider.Items(dsdbm_items_main.dsdbm_item_network_apco_proj25).Fields("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(profileRecord)

        Dim p25NetworkType As Integer = tier.CurrentProvider.Items(dsdbm_items_main.DSDBM_Items_Networks).Fields("SignallingType").ValueLong(profileRecord)

        Select Case uiid.ToUpper()
            Case "DSDBM_CHANNEL_TALKGROUP_ID"
                Return Not (modulationType = cpapcv_networkModulationType_t.DSDBM_ANALOG_NETWORK)
            Case "RXFREQ_T9K", "TXFREQ_T9K", "RXBUSYDETECT_T9K", "HIDDENCHANNEL", "CHANNELRTAPERMIT",
                 "DSDBM_CHANNEL_TOGGLE_BIRDIE_CHANNEL", "CHANNELBANDWIDTH_T9K"
                Return Not (modulationType = cpapcv_networkModulationType_t.DSDBM_APCO_P25_TRUNKED_NETWORK)
            Case "DSDBM_CHANNEL_SUBAUD_DCS_TX_POLARITY", "DSDBM_CHANNEL_SUBAUD_DCS_RX_POLARITY"
                Return (modulationType = cpapcv_networkModulationType_t.DSDBM_DUALMODE_NETWORK Or
                        modulationType = cpapcv_networkModulationType_t.DSDBM_ANALOG_NETWORK Or
                        modulationType = cpapcv_networkModulationType_t.DSDBM_APCO_REPEATER_NETWORK)
            Case "TXSIGNALLING_T9K", "RXSIGNALLING_T9K", "DCSTXPOLARITY", "DCSRXPOLARITY"
                'MCR_00260 if profile is Analogue then DCS/CTCSS applies, else DCS only applies
                Return (Not (modulationType = cpapcv_networkModulationType_t.DSDBM_APCO_P25_TRUNKED_NETWORK) And
                        Not (modulationType = cpapcv_networkModulationType_t.DSDBM_APCO_P25_CONV_NETWORK))
            ' These receive options need a modulation other than P25_Trunking_to_240x and
            ' APCO_P25_Proj25, plus CAI signalling on the network record.
            Case "T99ALLCALLRECEIVE_T9K", "T99GROUPCALLRECEIVE_T9K", "T99INDIVIDUALCALLRECEIVE_T9K"
                Return (Not (modulationType = cpapcv_networkModulationType_t.DSDBM_APCO_P25_TRUNKED_NETWORK) And
                       Not (modulationType = cpapcv_networkModulationType_t.DSDBM_APCO_P25_CONV_NETWORK) And
                        p25NetworkType = cpapcv_p25_network_signallingType_t.cpapcv_p25_network_signallingType_CAI)

            Case "DSDBM_CHANNEL_APCO_RX_NAC_HEX", "DSDBM_CHANNEL_APCO_TX_NAC_HEX", "DSDBM_CHANNEL_APCO_MODULATOR_TYPE"
                Return Not (modulationType = cpapcv_networkModulationType_t.DSDBM_APCO_P25_TRUNKED_NETWORK) And
                    Not (modulationType = cpapcv_networkModulationType_t.DSDBM_ANALOG_NETWORK)
            Case Else
                Return True
        End Select
    End Function

    ''' <summary>
    ''' Companding needs an FM or SCV profile with ANR off, and GetANREnabledState needs
    ''' companding off, so the two are never both enabled.
    ''' </summary>
    Public Function GetCompandingEnabledState(objTier As Itier, lngRecordNr As Integer) As Boolean


        Dim lngModulationType As Integer
        Dim lngCompanderStatus As Integer
        Dim lngProfileRecordNumber As Integer

        With objTier.CurrentProvider

            lngProfileRecordNumber = GetChannelProfileRecord(objTier, lngRecordNr)

            lngModulationType = .Items(dsdbm_items_main.dsdbm_item_network_apco_proj25).Fields("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(lngProfileRecordNumber)
            lngCompanderStatus = .Items(dsdbm_items_main.dsdbm_item_channel).Fields("ChannelANR").ValueLong(lngRecordNr)

            If (lngModulationType = cpapcv_networkModulationType_t.DSDBM_ANALOG_NETWORK Or lngModulationType = cpapcv_networkModulationType_t.DSDBM_DUALMODE_NETWORK) And lngCompanderStatus = 0 Then
                GetCompandingEnabledState = True
            Else
                GetCompandingEnabledState = False
            End If
        End With

    End Function
    Public Function GetANREnabledState(objTier As Itier, lngRecordNr As Integer) As Boolean


        Dim lngModulationType As Integer
        Dim lngCompanderStatus As Integer
        Dim lngProfileRecordNumber As Integer

        With objTier.CurrentProvider

            lngProfileRecordNumber = GetChannelProfileRecord(objTier, lngRecordNr)

            lngModulationType = .Items(dsdbm_items_main.dsdbm_item_network_apco_proj25).Fields("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(lngProfileRecordNumber)
            lngCompanderStatus = .Items(dsdbm_items_main.dsdbm_item_channel).Fields("ChannelCompanding").ValueLong(lngRecordNr)

            If (lngModulationType = cpapcv_networkModulationType_t.DSDBM_ANALOG_NETWORK Or lngModulationType = cpapcv_networkModulationType_t.DSDBM_DUALMODE_NETWORK) And lngCompanderStatus = 0 Then
                GetANREnabledState = True
            Else
                GetANREnabledState = False
            End If
        End With

    End Function
    Public Function GetTxPowerEnabledState(objTier As Itier, lngRecordNr As Integer) As Boolean
        Dim lngProfileRecordNumber As Integer
        Dim lngModulationType As Integer
        Dim strTxFreq As String

        strTxFreq = String.Empty
        With objTier.CurrentProvider

            lngProfileRecordNumber = GetChannelProfileRecord(objTier, lngRecordNr)

            lngModulationType = .Items(dsdbm_items_main.dsdbm_item_network_apco_proj25).Fields("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(lngProfileRecordNumber)
            strTxFreq = .Items(dsdbm_items_main.dsdbm_item_channel).Fields("ChannelTxFreqUI").ValueString(lngRecordNr)

            ' "000.000000" marks an unset Tx frequency. This is a text comparison, so it
            ' depends on that exact format, which is the one OnChangeBand writes.
            If (lngModulationType <> cpapcv_networkModulationType_t.DSDBM_APCO_P25_TRUNKED_NETWORK) And strTxFreq <> "000.000000" Then
                GetTxPowerEnabledState = True
            Else
                GetTxPowerEnabledState = False
            End If
        End With

    End Function
    Public Function GetTxInhibitEnabledState(objTier As Itier, lngRecordNr As Integer) As Boolean

        Dim lngProfileRecordNumber As Integer
        Dim lngModulationType As Integer
        Dim strTxFreq As String
        Dim strRxFreq As String

        strTxFreq = String.Empty
        strRxFreq = String.Empty
        With objTier.CurrentProvider

            lngProfileRecordNumber = GetChannelProfileRecord(objTier, lngRecordNr)

            lngModulationType = .Items(dsdbm_items_main.dsdbm_item_network_apco_proj25).Fields("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(lngProfileRecordNumber)


            strTxFreq = .Items(dsdbm_items_main.dsdbm_item_channel).Fields("ChannelTxFreqUI").ValueString(lngRecordNr)
            strRxFreq = .Items(dsdbm_items_main.dsdbm_item_channel).Fields("ChannelRxFreqUI").ValueString(lngRecordNr)

            ' Tx inhibit additionally needs both Rx and Tx set, that is, neither equal to
            ' "000.000000".
            If (lngModulationType <> cpapcv_networkModulationType_t.DSDBM_APCO_P25_TRUNKED_NETWORK) And strRxFreq <> "000.000000" And strTxFreq <> "000.000000" Then
                GetTxInhibitEnabledState = True
            Else
                GetTxInhibitEnabledState = False
            End If
        End With

    End Function
    ''' <summary>
    ''' P25_Trunking_to_240x disables the noise blanker; otherwise the noise blanker settings
    ''' decide.
    ''' </summary>
    Public Function GetNoiseBlankerEnabledState(provider As Iprovider, recordNumber As Integer) As Boolean
        Dim profileRecordNumber As Integer
        Dim modulationType As Integer

        profileRecordNumber = GetChannelProfileRecord(provider, recordNumber)

        With provider
            modulationType = .Items(dsdbm_items_main.dsdbm_item_network_apco_proj25).Fields("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(profileRecordNumber)

            If (modulationType = cpapcv_networkModulationType_t.DSDBM_APCO_P25_TRUNKED_NETWORK) Then
                Return False
            End If

            Return gobjLocalTier.NoiseBlanker.GetNoiseBlankerEnabledState(provider)
        End With

    End Function
    ''' <summary>
    ''' Validates the new band, then clears or moves stored frequencies that fall outside it.
    ''' Returns False when validation fails or the user declines, otherwise True.
    ''' </summary>
    Public Function OnChangeBand(objTier As Itier, delegateTier As Itier, lngBand As Integer, lngRec As Integer) As Boolean
        '**************************
        ' String variables
        '**************************
        Dim strMessage As String

        '**************************
        ' Numeric variables
        '**************************
        Dim lngItemCounter As Integer
        Dim lngOldChTxFreq As Integer
        Dim lngOldChRxFreq As Integer

        '**************************
        ' Boolean variables
        '**************************
        Dim blnProceed As Boolean
        Dim blnOKToChangeBand As Boolean

        '**************************
        ' Instantiate variables
        '**************************
        blnProceed = True
        strMessage = String.Empty


        Dim objTemp As T9000.ChanBandLimits = T9000.mod9000BandLimits.GetBandLimitsByBandEnum(lngBand)
        Dim bandLimits As T9000.ChanBandLimits = objTemp.Clone()

        '****************************************
        'Validate change of frequency band
        '****************************************
        Dim vntValue As Object
        vntValue = lngBand
        If Not delegateTier.Validator.ValidatingByUIID("BAND_T9k", vntValue, lngRec) Then
            Return False
        End If


        '*********************
        ' Trunking Network
        '*********************
        For Each lngGroup As dsdbm_items_main In {dsdbm_items_main.dsdbm_item_apco_trunked_channel_list, dsdbm_items_main.dsdbm_item_apco_trunked_rx_tx_cc_freq}
            With objTier.CurrentProvider.Items(lngGroup)
                For lngItemCounter = 1 To .RecordCount
                    ' Frequencies are converted to whole Hz with CInt, which overflows above
                    ' about 2147 MHz. Zero means unset and is never treated as out of range.
                    lngOldChTxFreq = CInt(Double.Parse(.Fields("DSDBM_APCO_CC_TX_FREQ_UI").ValueString(lngItemCounter)) * 1000000)
                    lngOldChRxFreq = CInt(Double.Parse(.Fields("DSDBM_APCO_CC_RX_FREQ_UI").ValueString(lngItemCounter)) * 1000000)

                    If ((lngOldChTxFreq <> 0) And ((lngOldChTxFreq > bandLimits.FreqMax) Or (lngOldChTxFreq < bandLimits.FreqMin))) _
                        Or
                       ((lngOldChRxFreq <> 0) And ((lngOldChRxFreq > bandLimits.FreqMax) Or (lngOldChRxFreq < bandLimits.FreqMin))) Then
                        strMessage = TerminalSupportSoftwareResources.Properties.Resources.YouHaveOneOrMoreTrunkingChannelsWithFrequenciesFallingOutsideTheRangeDefinedByTheNewBandIfYouProceed
                        ' Only the first out-of-range record in any of these tables prompts.
                        ' Answering No there returns before anything has been cleared. Yes
                        ' covers every later table too, so their own messages are never shown.
                        If Not blnOKToChangeBand Then
                            Dim answer As MsgBoxResult = objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.Information)
                            If answer = MsgBoxResult.No Then Return False
                            blnOKToChangeBand = True
                        End If
                        'Set the Tx/Rx Freq to 0
                        If blnOKToChangeBand Then
                            ' Only the out-of-range side is cleared; an in-range Rx or Tx
                            ' value is kept.
                            If ((lngOldChTxFreq <> 0) And ((lngOldChTxFreq > bandLimits.FreqMax) Or (lngOldChTxFreq < bandLimits.FreqMin))) Then
                                .Fields("DSDBM_APCO_CC_TX_FREQ_UI").ValueString(lngItemCounter) = "000.000000"
                            End If
                            If ((lngOldChRxFreq <> 0) And ((lngOldChRxFreq > bandLimits.FreqMax) Or (lngOldChRxFreq < bandLimits.FreqMin))) Then
                                .Fields("DSDBM_APCO_CC_RX_FREQ_UI").ValueString(lngItemCounter) = "000.000000"
                            End If
                        End If
                    End If
                Next lngItemCounter
            End With
        Next

        '**************************
        '*** Terminal Repeater ***
        '**************************
        For Each lngGroup As dsdbm_items_main In {dsdbm_items_main.dsdbm_item_terminal_repeater_list, dsdbm_items_main.dsdbm_item_terminal_rx_tx_repeater_list}
            With objTier.CurrentProvider.Items(lngGroup)
                For lngItemCounter = 1 To .RecordCount
                    lngOldChTxFreq = CInt(Double.Parse(.Fields("DSDBM_TERMINAL_REPEATER_CHANNEL_FREQ_UI").ValueString(lngItemCounter)) * 1000000)
                    If (lngOldChTxFreq <> 0) And ((lngOldChTxFreq > bandLimits.FreqMax) Or (lngOldChTxFreq < bandLimits.FreqMin)) Then
                        strMessage = TerminalSupportSoftwareResources.Properties.Resources.YouHaveOneOrMoreRepeaterChannelsWithFrequenciesFallingOutsideTheRangeDefinedByTheNewBandIfYouProceed
                        If Not blnOKToChangeBand Then
                            Dim answer As MsgBoxResult = objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.Information)
                            If answer = MsgBoxResult.No Then Return False
                            blnOKToChangeBand = True
                        End If
                        'Set the Tx Freq to 0
                        If blnOKToChangeBand Then
                            If (lngOldChTxFreq <> 0) And ((lngOldChTxFreq > bandLimits.FreqMax) Or (lngOldChTxFreq < bandLimits.FreqMin)) Then
                                .Fields("DSDBM_TERMINAL_REPEATER_CHANNEL_FREQ_UI").ValueString(lngItemCounter) = "000.000000"
                            End If
                        End If
                    End If
                Next lngItemCounter
            End With
        Next

        'Virtual TG & Virtual TG RxMON
        For Each lngGroup As dsdbm_items_main In {dsdbm_items_main.dsdbm_item_virtual_tg, dsdbm_items_main.dsdbm_item_virtual_tg_rx_mon_from_2tfs}
            With objTier.CurrentProvider.Items(lngGroup)
                For lngItemCounter = 1 To .RecordCount
                    lngOldChTxFreq = CInt(Double.Parse(.Fields("DSDBM_VIRTUAL_TG_TX_FREQ_UI").ValueString(lngItemCounter)) * 1000000)
                    lngOldChRxFreq = CInt(Double.Parse(.Fields("DSDBM_VIRTUAL_TG_RX_FREQ_UI").ValueString(lngItemCounter)) * 1000000)

                    If ((lngOldChTxFreq <> 0) And ((lngOldChTxFreq > bandLimits.FreqMax) Or (lngOldChTxFreq < bandLimits.FreqMin))) _
                        Or
                       ((lngOldChRxFreq <> 0) And ((lngOldChRxFreq > bandLimits.FreqMax) Or (lngOldChRxFreq < bandLimits.FreqMin))) Then
                        strMessage = TerminalSupportSoftwareResources.Properties.Resources.YouHaveOneOrMoreTalkgroupFailsoftChannelsWithFrequenciesFallingOutsideTheRangeDefinedByTheNewBandIfY
                        If Not blnOKToChangeBand Then
                            Dim answer As MsgBoxResult = objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.Information)
                            If answer = MsgBoxResult.No Then Return False
                            blnOKToChangeBand = True
                        End If
                        'Set the Tx/Rx Freq to 0
                        If blnOKToChangeBand Then
                            If ((lngOldChTxFreq <> 0) And ((lngOldChTxFreq > bandLimits.FreqMax) Or (lngOldChTxFreq < bandLimits.FreqMin))) Then
                                .Fields("DSDBM_VIRTUAL_TG_TX_FREQ_UI").ValueString(lngItemCounter) = "000.000000"
                            End If
                            If ((lngOldChRxFreq <> 0) And ((lngOldChRxFreq > bandLimits.FreqMax) Or (lngOldChRxFreq < bandLimits.FreqMin))) Then
                                .Fields("DSDBM_VIRTUAL_TG_RX_FREQ_UI").ValueString(lngItemCounter) = "000.000000"
                            End If
                        End If
                    End If
                Next lngItemCounter
            End With
        Next

        '*********************
        ' Trunked Network
        '*********************
        For Each lngGroup As dsdbm_items_main In {dsdbm_items_main.dsdbm_item_apco_trunked_radio_site, dsdbm_items_main.dsdbm_item_apco_trunked_radio_site_rx_tx}
            With objTier.CurrentProvider.Items(lngGroup)
                For lngItemCounter = 1 To .RecordCount
                    lngOldChTxFreq = CInt(Double.Parse(.Fields("DSDBM_APCO_TRUNKED_CHANNEL_BASE_FREQ_UI").ValueString(lngItemCounter)) * 1000000)

                    ' Site base frequencies outside the band are moved without asking: to
                    ' 851.00625 MHz for the PSB band, otherwise to the band minimum plus 30
                    ' MHz. For example, a FreqMin of 136000000 gives "166".
                    If ((lngOldChTxFreq <> 0) And ((lngOldChTxFreq > bandLimits.FreqMax) Or (lngOldChTxFreq < bandLimits.FreqMin))) Then
                        If bandLimits.BandType = pcapps_radiobands_t.PCAPPS_K5 Then

                            .Fields("DSDBM_APCO_TRUNKED_CHANNEL_BASE_FREQ_UI").ValueString(lngItemCounter) = (851006250 / 1000000).ToString()
                        Else
                            .Fields("DSDBM_APCO_TRUNKED_CHANNEL_BASE_FREQ_UI").ValueString(lngItemCounter) = ((bandLimits.FreqMin + 30000000) / 1000000).ToString()
                        End If
                    End If
                Next lngItemCounter
            End With
        Next

        Return blnProceed
    End Function

    ''' <summary>
    ''' Enabling the freed indicator turns on all three PTT inhibit indications. With blnFinal
    ''' the prompt is skipped but the flags are still set; declining returns False and leaves
    ''' them as they were.
    ''' </summary>
    Public Function ValidateChannelFreedIndicator(objTier As Itier, vntValue As Object, blnFinal As Boolean) As Boolean
        Dim strMessage As String
        Dim objSystemItem As Types.IdbItem

        strMessage = String.Empty
        If CType(vntValue, Integer) = 1 Then
            objSystemItem = objTier.CurrentProvider.Items(dsdbm_items_main.dsdbm_item_apco_technician_specific_settings)
            With objSystemItem
                If (.Fields("PTTInhibitIsIndicatedToUser1").ValueLong(1) = 0) Or (.Fields("PTTInhibitIsIndicatedToUser2").ValueLong(1) = 0 Or (.Fields("PTTInhibitIsIndicatedToUser3").ValueLong(1) = 0)) Then
                    If Not blnFinal Then
                        strMessage = TerminalSupportSoftwareResources.Properties.Resources.IfYouEnableChannelFreedIndicatorIndicatePttInhibitToUserForAllPttsWillAlsoBeEnabledDoYouWishToContin
                        If MsgBox6(strMessage, MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                            Return False
                        End If
                    End If
                    .Fields("PTTInhibitIsIndicatedToUser1").ValueLong(1) = 1
                    .Fields("PTTInhibitIsIndicatedToUser2").ValueLong(1) = 1
                    .Fields("PTTInhibitIsIndicatedToUser3").ValueLong(1) = 1
                End If
            End With
            objSystemItem = Nothing
        End If

        Return True
    End Function

    ''' <summary>
    ''' Reverse coupling: after confirmation, turning a PTT inhibit indication off also turns
    ''' the freed indicator off.
    ''' </summary>
    Public Function ValidateIndicatePttInhibitToUser(objTier As Itier, vntValue As Object) As Boolean
        Dim strMessage As String

        strMessage = String.Empty
        If CType(vntValue, Integer) = 0 Then
            With objTier.CurrentProvider
                If .Field("DSDBM_CHANNEL_FREED_INDIC").ValueLong(1) = 1 Then
                    strMessage = TerminalSupportSoftwareResources.Properties.Resources.IfYouDisableIndicatePttInhibitToUserChannelFreedIndicatorWillAlsoBeDisabledDoYouWishToContinue
                    If MsgBox6(strMessage, MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.Critical) = MsgBoxResult.No Then
                        Return False
                    End If
                    .Field("DSDBM_CHANNEL_FREED_INDIC").ValueLong(1) = 0
                End If
            End With
        End If

        Return True
    End Function

    ''' <summary>
    ''' Returns True only when no duplicate channel or group number exists.
    ''' </summary>
    Public Function EnsureChannelAndGroupNumbersUniqueAcrossZones(objTier As Itier) As Boolean
        Dim strMessage As String
        Dim lngDuplicateNumber As Integer

        strMessage = String.Empty
        lngDuplicateNumber = FindDuplicateChannelNumber(objTier)
        If lngDuplicateNumber = -1 Then Return True

        strMessage = TerminalSupportSoftwareResources.Properties.Resources.ChannelDiallingAcrossZonesRequiresUniqueChannelgroupNumbersAcrossAllZonesADuplicateChannelgroupNumbe
        ' The placeholders are filled with the duplicate number and a line break.
        If objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation, lngDuplicateNumber.ToString(), vbCrLf) <> MsgBoxResult.Yes Then
            Return False
        End If
        Return False
    End Function

    ''' <summary>
    ''' Locate all channel numbers duplicated between groups and channels.
    ''' When all channels in zones are in a common group, then channel numbers are required to be unique across zones.
    ''' </summary>
    ''' <returns>First duplicate group or channel number, otherwise -1</returns>
    Private Function FindDuplicateChannelNumber(objTier As Itier) As Integer
        'Find all Channels and Groups without Zone context, to check that their numbers are not duplicated anywhere.

        Dim uniqueChannelIds = New HashSet(Of Integer)

        ' One set holds both CIB channel numbers and group numbers, so a channel and a group
        ' with the same number also count as a duplicate. For example, channel 5 in zone 1 and
        ' channel 5 in zone 2 returns 5.
        With objTier.CurrentProvider.Items(dsdbm_items_main.dsdbm_item_table_cib).Fields("DSDBM_CIB_CHANNEL_NUMBER")
            For lngTak As Integer = 1 To .RecordCount
                If uniqueChannelIds.Contains(.ValueLong(lngTak)) Then
                    Return .ValueLong(lngTak)
                Else
                    uniqueChannelIds.Add(.ValueLong(lngTak))
                End If
            Next
        End With
        With objTier.CurrentProvider.Items(dsdbm_items_main.dsdbm_item_group).Fields("DSDBM_GROUP_GROUP_NUMBER_UI")
            For lngTak As Integer = 1 To .RecordCount
                If uniqueChannelIds.Contains(.ValueLong(lngTak)) Then
                    Return .ValueLong(lngTak)
                Else
                    uniqueChannelIds.Add(.ValueLong(lngTak))
                End If
            Next
        End With
        Return -1
    End Function

    ''' <summary>
    ''' True only when the channel's profile is found and uses APCO_P25_Alt_Proj25_Trunking.
    ''' </summary>
    Public Function IsChannelRepeaterBroadcastChannel(objTier As Itier, lngRecordNr As Integer) As Boolean
        Dim lngNetworkID As Integer
        Dim lngProfileID As Integer
        Dim blnRepeaterBroadcastOption As Boolean

        'Step 1: Identify this channel's assigned profile
        With objTier.CurrentProvider
            lngNetworkID = .Items(dsdbm_items_main.dsdbm_item_channel).Fields("ChannelNetworkIDUI").ValueLong(lngRecordNr)

            ' The FindLong result is used as the record number below; -1 leaves the result
            ' False.
            lngProfileID = .Items(dsdbm_items_main.dsdbm_item_network_apco_proj25).Fields("DSDBM_NETWORK_APCO_PROFILE_ID").FindLong(lngNetworkID)

            If lngProfileID <> -1 Then
                'Step 2: check the modulation type of the assigned profile
                blnRepeaterBroadcastOption = .Items(dsdbm_items_main.dsdbm_item_network_apco_proj25).Fields("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(lngProfileID) = cpapcv_networkModulationType_t.DSDBM_APCO_REPEATER_NETWORK
            End If

        End With

        IsChannelRepeaterBroadcastChannel = blnRepeaterBroadcastOption
    End Function


    Public Function GetChannelProfileModulationType(provider As Iprovider, cibChannelRecordNumber As Integer) As cpapcv_networkModulationType_t
        Dim channelRecordNumber = provider.Items(dsdbm_items_main.dsdbm_item_table_cib).Fields("CibChannelRec").ValueLong(cibChannelRecordNumber)
        ' CibChannelRec and ChannelNetworkId hold values one lower than the record numbers
        ' they refer to, so each is raised by 1 before use. For example, a CibChannelRec of 0
        ' reads channel record 1, and a ChannelNetworkId of 2 reads network record 3.
        Dim networkRecordNumber = provider.Items(dsdbm_items_main.dsdbm_item_channel).Fields("ChannelNetworkId").ValueLong(channelRecordNumber + 1)
        Return CType(provider.Items(dsdbm_items_main.dsdbm_item_network_apco_proj25).Fields("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(networkRecordNumber + 1), cpapcv_networkModulationType_t)
    End Function

#Region "IDisposable Support"
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    Protected Overridable Sub Dispose(disposing As Boolean)
        Class_Terminate_VB6()
    End Sub


#End Region


End Class
