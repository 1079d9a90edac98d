Imports Types

Imports ComVectorLib1
Imports XpaCore

Partial Public Class clsChannelProfile
    Inherits T8200.ChannelProfilesBase

#Region "Public functions"


#Region "OnPost processing"

    Public Function OnPostDeleteProcessingChannelProfile(ByVal objTier As Itier) As Boolean
        Dim lngCurrNetworkNr As Integer
        Dim lngNetworkId As Integer

        ' CurrentNetworkNr is read from record 1 and then used as the record number for NetworkId.
        lngCurrNetworkNr = objTier.CurrentProvider.Field("CurrentNetworkNr").ValueLong(1)
        lngNetworkId = objTier.CurrentProvider.Field("NetworkId").ValueLong(lngCurrNetworkNr)

        ' The network's virtual channel id list is built before the raw inhibit list data is
        ' transferred to the virtual tables. The function always returns True.
        gobjLocalTier.TrunkedNetwork.GetVirtualTrunkedChannelIDListView(objTier, lngNetworkId)
        
        TransferRawInhibitListDataToVirtual(objTier)

        Return True
    End Function
#End Region

#Region "Validation"

    ''' <summary>
    ''' Checks whether a channel of this profile is being used as a failsoft channel or as a scan group member
    ''' </summary>
    Public Function IsProfileinUseByTalkgroupsOrScanGroups(ByVal objTier As Itier, ByVal lngRecordNr As Integer) As Boolean

        Dim alngRecFind1() As Integer
        
        Dim alngRecFind2() As Integer
        Dim lngChannelRec As Integer
        Dim lngChanNr As Integer
        Dim lngZone As Integer
        Dim strMessages As String = String.Empty

        IsProfileinUseByTalkgroupsOrScanGroups = False

        With objTier.CurrentProvider

            ' lngRecordNr is a record of item 21. Its NetworkIDTracker is the id that channels
            ' carry in ChannelNetworkIdUI.
            lngChannelRec = .Items(21).Fields("NetworkIDTracker").ValueLong(lngRecordNr)
            'check for the channels capacity plus interconnect in failsoft
            If .Items(1123).FindMatchesLong("ChannelNetworkIdUI", lngChannelRec, alngRecFind1) Then
                For Each Member In alngRecFind1
                    lngChanNr = .Items(1123).Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(Member)
                    lngZone = .Items(1123).Fields("ZoneId").ValueLong(Member)
                    ' A failsoft use needs both zone and channel number to match on the same
                    ' record of item 202. The first hit shows the message and returns True,
                    ' leaving later channels unchecked.
                    IsProfileinUseByTalkgroupsOrScanGroups = .Items(202).FindMatches({"DSDBM_VIRTUAL_TG_FAILSOFT_ZONE", "DSDBM_VIRTUAL_TG_FAILSOFT_CHANNEL"}, _
                                                                {lngZone, lngChanNr}, _
                                                                alngRecFind2)
                    If IsProfileinUseByTalkgroupsOrScanGroups = True Then
                        strMessages = TerminalSupportSoftwareResources.Properties.Resources.OneOfTheChannelOfThisProfileIsBeingUsedAsAFailsoftChannelHenceCannotChangeThisProfileType
                        objTier.Messenger.MsgBox(strMessages, MsgBoxStyle.Exclamation)
                        Exit Function
                    End If

                Next

                ' The scan group check runs only when at least one channel uses this profile. With
                ' no such channel the result is False and nothing is shown. Group members are
                ' matched on the id held in lngChannelRec.
                IsProfileinUseByTalkgroupsOrScanGroups = .Items(1018).FindMatchesLong("DSDBM_GROUP_MEMBER_CHANNELPROFILE_ID", lngChannelRec, alngRecFind2)
                If IsProfileinUseByTalkgroupsOrScanGroups = True Then
                    'message
                    strMessages = TerminalSupportSoftwareResources.Properties.Resources.OneOfTheChannelOfThisProfileIsBeingUsedAsAScanGroupMemberHenceCannotChangeThisProfileType
                    objTier.Messenger.MsgBox(strMessages, MsgBoxStyle.Exclamation)
                    Exit Function
                End If


            End If

        End With

    End Function

    Public Function IsAudioTxChannel(ByVal objTier As Itier, _
                                        ByVal strUIID As String, _
                                        ByVal varValue As Object, _
                                        Optional ByVal lngRecordNr As Integer = 0) As Boolean
        Dim lngNetworkModulationType As Integer
        Dim lngDualMode As Integer

        IsAudioTxChannel = False

        With objTier.CurrentProvider
            lngNetworkModulationType = .Field("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(lngRecordNr)
            lngDualMode = .Field("DSDBM_APCO_DUAL_TX_MODE").ValueLong(lngRecordNr)

            ' The stored value of the field being edited is replaced by varValue, so the result
            ' reflects the pending change before it is written. UCase makes the field name match
            ' regardless of case. CInt raises an exception if varValue is not numeric.
            Select Case UCase(strUIID)
                Case "DSDBM_NETWORK_MODULATION_TYPE"
                    lngNetworkModulationType = CInt(varValue)
                Case "DSDBM_APCO_DUAL_TX_MODE"
                    lngDualMode = CInt(varValue)
            End Select

            ' A channel carries audio when modulation is 1, or modulation is 2 with dual Tx mode
            ' 0.
            IsAudioTxChannel = ((lngNetworkModulationType = 1) Or ((lngNetworkModulationType = 2) And (lngDualMode = 0)))

        End With
    End Function

    Public Function ValidateDualTxMode(ByVal objTier As Itier, _
                                    ByVal strUIID As String, _
                                    ByVal newValue As dsdbm_apcoTalkback_t, _
                                    ByVal lngRecordNr As Integer) As Boolean

        Dim lngNetworkModulationType As Integer
        lngNetworkModulationType = objTier.CurrentProvider.Field("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(lngRecordNr)


        ValidateDualTxMode = False

        'turn off/off rx tone is in common
        gobjLocalTier.ChannelProfile.UpdateSignallingType(objTier, strUIID, newValue, lngRecordNr)
        gobjLocalTier.ChannelProfile.ResetSignallingFields(objTier, lngRecordNr)

        ' The modulation tested here was read before the signalling fields were updated and reset
        ' above.
        If (lngNetworkModulationType = 2) And (newValue = Talkback_Disable) Then
            objTier.CurrentProvider.Field("DSDBM_APCO_EMERG_IMPOLITE").ValueLong(lngRecordNr) = 0
        End If

        ' OrElse calls DisableManualResponse only when talkback is disabled. Any other value
        ' returns True without it.
        Return (newValue <> Talkback_Disable) OrElse (gobjLocalTier.Emergency.DisableManualResponse(objTier, lngRecordNr))

    End Function

    ''' <summary>
    ''' When the Modulation is changed  to APCO P25 then Digital Prelude type vote system is allowed only for the APCO P25
    ''' modulation, it deletes the group entries for the changed modulation also. Also When the value for modulation is changed from
    ''' voting scan to APCO P25  one more scan has to be added with the channel profile, for recieve acknowldgement (Req id :1366)
    ''' </summary>
    Private Sub ValidateVotingScanGroupOnModulationChange(ByVal objTier As Itier, ByVal lngNetworkModulation As Integer, ByVal lngChannelProfileNr As Integer)

        ' For each scan group (GroupType 1) with vote system 1 that has a member using
        ' lngChannelProfileNr, the vote system is set to 0 and its length back to the field
        ' default. A modulation of 0 changes nothing.
        Dim alngRecFind1() As Integer
        Dim alngRecFind2() As Integer
        Dim lngDefValue As Integer
        
        Dim blnIsItAVotingGroup As Boolean

        Dim itmDsdbm_channel As IdbItem = objTier.CurrentProvider.Items(16)
        Dim itmGroup As IdbItem = objTier.CurrentProvider.Items(1016)
        Dim itmGroupMember As IdbItem = objTier.CurrentProvider.Items(1018)

        'Check 1 : proceed only when a modulation other than 0 is provided
        If lngNetworkModulation <> 0 Then
            'comaparing to 1  for the scan groups.
            If itmGroup.FindMatchesLong("GroupType", 1, alngRecFind1) Then
                For Each aRecNo In alngRecFind1
                    'Check 2 : checks wheher any one is a voting scan group or not in digital prelude type field
                    'if  not proceed to the next routine
                    If itmGroup.Fields("DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM").ValueLong(aRecNo) = 1 Then
                        'Here this array would be one member only as one group has ony one member only. so it could have been used as a normal .
                        'record number but for code consistency it is declared as an array and using a for loop.
                        ReDim alngRecFind2(0)
                        ' This is reset for each group so a match in one group does not carry over
                        ' to the next. False means a member of this group uses the profile.
                        blnIsItAVotingGroup = True
                        'Check 3 : finds the member  which is present in the voting scan group
                        If itmGroupMember.FindMatchesLong("GroupIdTracker", aRecNo, alngRecFind2) Then
                            For Each aRecNo1 In alngRecFind2
                                'Check 4 : compares where whether it had the same channel profile id
                                'if it has it can not be deleted.
                                If itmGroupMember.Fields("DSDBM_GROUP_MEMBER_CHANNELPROFILE_ID").ValueLong(aRecNo1) = lngChannelProfileNr Then
                                    blnIsItAVotingGroup = False
                                    Exit For
                                End If

                            Next

                            'Default code
                            If blnIsItAVotingGroup = False Then

                                With itmGroup
                                    lngDefValue = .Fields("DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM_LENGTH").DefaultValueLong

                                    'Bug#3232: Update the virtual value, If the Current value doesn't exists in the VDB
                                    .Fields("DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM").ValueLong(aRecNo) = 0
                                    .Fields("DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM_LENGTH").ValueLong(aRecNo) = lngDefValue
                                End With

                                With itmDsdbm_channel
                                    lngDefValue = .Fields("DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM_LENGTH").DefaultValueLong

                                    .Fields("DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM").ValueLong(aRecNo) = 0
                                    .Fields("DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM_LENGTH").ValueLong(aRecNo) = lngDefValue
                                End With

                            End If
                        End If

                    End If
                Next
            End If
        End If
    End Sub


    'This function is added to set Em channel for a network
    Public Function UpdateEmChannel(objTier As Itier, zoneId As Integer, channelNumber As Integer, lngRec As Integer) As Boolean
        ' Both fields are set on the same record: the channel number as given, and EmChannel as
        ' the id found for that zone and channel.
        objTier.CurrentProvider.Field("DSDBM_53_CHANNEL_NUMBER").ValueLong(lngRec) = channelNumber
        objTier.CurrentProvider.Field("EmChannel").ValueLong(lngRec) = gobjLocalTier.Channels.GetChannelId(objTier, zoneId, channelNumber)
        Return True
    End Function

    ''' <summary>
    ''' In emergey setup screen one channel can be used as an em channel or any channel can be used as planned emergency
    ''' channel. when user selects a channel as emergency channel some validation has been added on the basis of which
    ''' user gets a message on the bases of Channel profile in which channel resides (based on emgerency id modified ,
    ''' as from the TM9000 one channel will persists in VDB )
    ''' 1.The channel has a Tx power setting of off.
    ''' 2.The channel has 000.000000 as either Tx or Rx frequency.
    ''' 3.chck whether the channel is valid as a dedicated emergency channel
    ''' 4.The channel is on a different network.
    ''' </summary>
    Public Function OnChangeEmChannel(objTier As Itier, ByVal lngZoneId As Integer, ByVal lngChanNr As Integer, ByVal lngRec As Integer) As Boolean


        Dim lngChannelRec As Integer

        Dim strMessages As String = String.Empty
        With objTier.CurrentProvider
            Dim itmChannelProfile As IdbItem = .Items(1123)
            Dim itmNetwork As IdbItem = .Items(21)

            lngChannelRec = itmChannelProfile.FindMatch({"ZoneID", "DSDBM_CHANNEL_CHANNEL_NUMBER"}, New Object() {lngZoneId, lngChanNr}, MatchType.mtFirst)
            ' For an Integer, Nothing is 0. A FindMatch result of 0 therefore skips every check
            ' below, and the channel is accepted with True.
            If Not lngChannelRec = Nothing Then

                If itmChannelProfile.Fields("TxPower").ValueLong(lngChannelRec) = 0 Then
                    'confirm message
                    strMessages = TerminalSupportSoftwareResources.Properties.Resources.TheChannelYouAreTryingToUseHasATxPowerSettingOfOffDoYouStillWantToUseTheChannel
                    If objTier.Messenger.MsgBox(strMessages, MsgBoxStyle.Information Or MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                        Return False
                    End If
                End If

                'Handle the situation regarding 0000.000000 as its Tx/Rx frequencies.
                If itmChannelProfile.Fields("ChannelRxFreqUI").ValueString(lngChannelRec) = "000.000000" OrElse _
                   itmChannelProfile.Fields("ChannelTxFreqUI").ValueString(lngChannelRec) = "000.000000" Then

                    If objTier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.TheChannelYouAreTryingToUseHas0Frequencies, MsgBoxStyle.Information Or MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                        Return False
                    End If

                End If
                'validate that the selected channel is valid
                If Not IsDedicatedChannelValid(objTier, lngZoneId, lngChanNr, lngRec, True) Then
                    Return False
                End If

                'If the channel's network is different from the current one, warn the user
                If itmChannelProfile.Fields("ChannelNetworkIdUI").ValueLong(lngChannelRec) <> itmNetwork.Fields("NetworkIDTracker").ValueLong(lngRec) Then
                    ' IsDedicatedChannelValid may already have set CyclingANI or TxOnHighPower to
                    ' 0 by this point, so a No here returns False with those changes still
                    ' written.
                    strMessages = TerminalSupportSoftwareResources.Properties.Resources.ThisChannelIsOnADifferentNetworkTheEmergencySequenceCalloutAndCyclingOptionsForTheDedicatedChannelsN
                    If objTier.Messenger.MsgBox(strMessages, MsgBoxStyle.Information Or MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                        Return False
                    End If
                End If
            End If

            Return True
        End With

    End Function


    'Some utilty functions

    Public Function IsDedicatedChannelValid(objTier As Itier, ByVal lngZoneId As Integer, _
                                                      ByVal lngChanNr As Integer, _
                                                      ByVal lngEmChanProfRecNr As Integer, _
                                                      Optional ByVal blnMsgDisplay As Boolean = True) As Boolean
        ' Checks a channel chosen as the dedicated emergency channel. It looks for an emergency
        ' sequence when signalling type 2 has a callout, an ANI sequence when EmCyclingANI is 1,
        ' and Tx on high power on restricted FCC frequencies. Answering Yes may write 0 to
        ' CyclingANI or TxOnHighPower before the result is known.
        Dim lngNetworkRec As Integer
        Dim lngChannelRec As Integer
        Dim alngRec(1) As Object
        Dim astrFindFields(1) As String
        Dim strMessages As String = String.Empty
        Dim strDTMFEmergencySeq As String = String.Empty
        Dim lngRecNr As Integer
        Dim strSignallingType As String = String.Empty
        Dim strZone As String = gobjLocalTier.Zones.GetZoneLabelForMessage(objTier, lngZoneId)
        Dim strChannel As String = gobjLocalTier.Channels.GetChannelLabelForMessage(objTier.CurrentProvider, lngZoneId, lngChanNr)

        Dim blnIsValid As Boolean = True
        With objTier.CurrentProvider
            Dim itmCibTable As IdbItem = .Items(53)
            Dim lngCibRecId As Integer
            Dim itmChannelProfile As IdbItem

            'Get the cib record number for the IDs: to fetch the channel's network id
            lngCibRecId = gobjLocalTier.CibTable.FindCibRec(objTier, lngZoneId, lngChanNr, CVOptBase.optBaseZero)

            ' FindCibRec is asked for a zero-based index (CVOptBase0), and adding 1 turns it into
            ' the record number used here, so index 4 reads record 5. The value read is a network
            ' id, and the network fields below are read with it as the record number.
            lngNetworkRec = .Items(1123).Fields("ChannelNetworkIdUI").ValueLong(lngCibRecId + 1)

            strDTMFEmergencySeq = .Field("DTMFEmergencySequence").ValueString(lngNetworkRec)

            'cannot be the CIB record
            astrFindFields(0) = "ZoneID"
            astrFindFields(1) = "DSDBM_CHANNEL_CHANNEL_NUMBER"
            alngRec(0) = lngZoneId
            alngRec(1) = lngChanNr
            lngChannelRec = .Items(1123).FindMatch(astrFindFields, alngRec, MatchType.mtFirst)

            '==========component========
            'step1 : get the signalling type from the channel's network
            lngRecNr = itmCibTable.FindRecNumOfId("NetworkId", lngNetworkRec, CVOptBase.optBaseOne)
            'find the network details for that channel
            strSignallingType = .Field("SignallingType").ValueLong(lngNetworkRec)

            ' strSignallingType receives a number converted to text, so it is compared with the
            ' text "2". StrComp returns 0 when they are equal.
            If StrComp(strSignallingType, CStr(2)) = 0 Then
                If .Field("EmCalloutType").ValueLong(lngNetworkRec) <> 0 Then 'no need check of none callout for em
                    ' In VB a String compared with Nothing is also equal when it is empty, so a
                    ' blank sequence counts as missing here.
                    If strDTMFEmergencySeq = Nothing Then
                        ' Both branches show a message. With blnMsgDisplay set, the channel is
                        ' refused outright. Otherwise the user may answer Yes and the remaining
                        ' checks go on.
                        If blnMsgDisplay = True Then

                            strMessages = TerminalSupportSoftwareResources.Properties.Resources.Channel_InZone_DoesNotHaveAnEmergencySequenceDefinedAChannelMustHaveAnEmergencySequenceDefin
                            objTier.Messenger.MsgBox(strMessages, MsgBoxStyle.Exclamation, lngChanNr.ToString, strChannel, lngZoneId.ToString, strZone)
                            Return False
                        Else
                            strMessages = TerminalSupportSoftwareResources.Properties.Resources.Channel_InZone_DoesNotHaveAnEmergencySequenceDefinedAndCannotBeUsedAsADedicatedEmergencyChan
                            If objTier.Messenger.MsgBox(strMessages, MsgBoxStyle.YesNo Or MsgBoxStyle.Information, lngChanNr.ToString, strChannel, lngZoneId.ToString, strZone) = MsgBoxResult.No Then
                                Return False
                            End If
                        End If
                    End If
                End If
            End If


            If .Field("EmCyclingANI").ValueLong(lngNetworkRec) = 1 Then

                strMessages = TerminalSupportSoftwareResources.Properties.Resources.Channel_InZone_DoesNotHaveAnAniSequenceDefinedToSelectThisChannelForTheDedicatedEmergencyCha
                'Warn the user if the dedicated channel has no ANI
                If String.IsNullOrEmpty(.Field("DTMFAniSequence8200").ValueString(lngNetworkRec)) Then
                    If objTier.Messenger.MsgBox(strMessages, MsgBoxStyle.YesNo Or MsgBoxStyle.Information, lngChanNr.ToString, strChannel, lngZoneId.ToString, strZone) = MsgBoxResult.Yes Then
                        blnIsValid = True
                        ' lngRecNr is the CIB record whose NetworkId matches the channel's
                        ' network, found one-based (CVOptBase1). CyclingANI is cleared on that
                        ' record, while TxOnHighPower below is handled on lngEmChanProfRecNr.
                        itmCibTable.Fields("CyclingANI").ValueLong(lngRecNr) = 0
                    Else
                        ' A No answer does not stop here. The itinerant check still runs and may
                        ' prompt again, and the result stays False whatever the later answer.
                        blnIsValid = False
                    End If
                End If
            End If

            'Now check whether the dedicated channel is supported by FCC itinerant Networks
            'if an itinerant channel is chosen as a dedicated emergency channel, default transmit on high power to disabled
            itmChannelProfile = .Items(1123)

            ' CDbl raises InvalidCastException if the Tx frequency text is not numeric.
            ' lngChannelRec comes from the zone and channel match above.
            If itmCibTable.Fields("TxOnHighPower").ValueLong(lngEmChanProfRecNr) = 1 AndAlso gobjLocalTier.Compliance.IsFccComplianceEnabledAndFrequencyRestricted(objTier.CurrentProvider, CDbl(itmChannelProfile.Fields("ChannelTxFreqUI").ValueString(lngChannelRec))) Then
                strMessages = TerminalSupportSoftwareResources.Properties.Resources.TheChannelSelectedIsAnItinerantChannelIfYouContinueTxOnHighPowerWillBeDisabledDoYouWantToContinue
                If objTier.Messenger.MsgBox(strMessages, MsgBoxStyle.YesNo Or MsgBoxStyle.Information) = MsgBoxResult.Yes Then
                    itmCibTable.Fields("TxOnHighPower").ValueLong(lngEmChanProfRecNr) = 0
                Else
                    blnIsValid = False
                End If
            End If


            Return blnIsValid

        End With

    End Function


    ''' <summary>
    ''' Checks that an ANI sequence exists when cycling ANI is on and either the emergency channel
    ''' type is set to 0 or the dedicated zone or channel changes. Answering Yes to a prompt writes
    ''' 0 to CyclingANI on record lngRec. False means the change should be refused.
    ''' </summary>
    Public Function CheckANISetting(ByVal objTier As Itier, _
                        ByVal strUIID As String, _
                        ByVal lngZone As Integer, _
                        ByVal lngChannelNumber As Integer, _
                        ByVal lngEmChannelType As Integer, _
                        ByVal lngRec As Integer) As Boolean
        Dim lngNetworkRec As Integer
        Dim lngAniType As Integer
        Dim lngRecordNr As Integer
        Dim strMessages As String = String.Empty
        Dim strChannel As String
        Dim aValue() As Object = Nothing
        Dim alngRecords() As Integer
        Dim alngMatches() As Integer

        CheckANISetting = True

        With objTier.CurrentProvider

            lngAniType = .Items(53).Fields("CyclingANI").ValueLong(lngRec)

            'find the network type from the network
            lngNetworkRec = .Items(21).Fields("SignallingType").ValueLong(lngRec)

            ' lngNetworkRec holds the network's SignallingType here, not a record number. Only
            ' types 1, 2 and 4 are checked further. Any other type returns True at once, before the
            ' CyclingANI test.
            If lngNetworkRec <> 1 _
               And lngNetworkRec <> 2 _
               And lngNetworkRec <> 4 Then
                ' the sig type different from the above is not concerned
                Exit Function
            End If

            Dim lngSigSystemId As Integer = .Items(21).Fields("NetworkSignallingID").ValueLong(lngRec)

            ' Any non-zero CyclingANI counts as on. A value of 0 skips all checks and leaves the
            ' result True.
            If lngAniType Then
                Select Case strUIID
                    Case "EmChannelType"
                        If lngEmChannelType = 0 Then
                            Select Case lngNetworkRec
                                Case 1
                                    If .Items(1077).CountMatchesLong("DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID", lngSigSystemId) <= 0 Then

                                        strMessages = TerminalSupportSoftwareResources.Properties.Resources.TheCurrentNetworkDoesNotHaveAnyAniSequencesDefined_Tk0_SettingEmergencyChannelTypeToCurrentWillAlsoR
                                        If objTier.Messenger.MsgBox(strMessages, MsgBoxStyle.YesNo Or MsgBoxStyle.Information, vbNewLine) = MsgBoxResult.Yes Then
                                            .Items(53).Fields("CyclingANI").ValueLong(lngRec) = 0
                                        Else 'don't allow user to change Dedicated em channels
                                            CheckANISetting = False
                                        End If
                                    End If
                                Case 2

                                    ' A True result from the filtered lookup counts as a defined
                                    ' ANI sequence. Unlike case 1, a failure here returns False
                                    ' without a message and leaves CyclingANI as it is.
                                    If .Items(66).GetMatchingRecordsRangeLong("DTMFNetworkPresetSeqType", 101, 105, alngRecords) Then
                                        If .Items(66).GetValuesAtRecNumsByFilterLong("DTMFNetworkPresetSeqSigSysID", lngSigSystemId _
                                                                , False, alngRecords, aValue, "DSDBM_DTMF_NETWORK_PRESET_SEQ_SEQUENCE_UI") Then
                                            CheckANISetting = True
                                        Else
                                            CheckANISetting = False
                                        End If


                                    Else
                                        CheckANISetting = False
                                    End If
                                Case 4
                                    
                                    CheckANISetting = False

                                    If .Items(146).FindMatchesLong("DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID", lngSigSystemId, alngMatches) Then
                                        For Each lngRecordNr In alngMatches
                                            If Not String.IsNullOrEmpty(.Items(146).Fields("DSDBM_MDC1200_ANI_SEQUENCE_HEX").ValueString(lngRecordNr)) Then
                                                CheckANISetting = True
                                                Exit For
                                            End If
                                        Next
                                    End If

                                    If Not CheckANISetting Then
                                        strMessages = TerminalSupportSoftwareResources.Properties.Resources.TheCurrentNetworkIsUsingMdc1200SignallingTheSignallingSystemMustHaveItsAniSequenceDefinedForEmergenc

                                        objTier.Messenger.MsgBox(strMessages, MsgBoxStyle.Exclamation, vbNewLine)
                                    End If
                            End Select

                        End If
                    Case "DSDBM_53_CHANNEL_NUMBER", "DSDBM_53_ZONE_ID"

                        ' Yes turns cycling ANI off on this record so the channel can still be
                        ' chosen. No returns False.
                        If Not gobjLocalTier.Channels.CheckChannelHasANI(objTier, lngZone, lngChannelNumber) Then
                            strMessages = TerminalSupportSoftwareResources.Properties.Resources.Channel_DoesNotHaveAnAniSequenceDefined_ChoosingThisChannelAsTheDedicatedEmergencyChannel
                            strChannel = gobjLocalTier.Channels.GetChannelLabelForMessage(objTier.CurrentProvider, lngZone, lngChannelNumber)
                            If objTier.Messenger.MsgBox(strMessages, MsgBoxStyle.YesNo Or MsgBoxStyle.Information, lngChannelNumber.ToString, strChannel, vbNewLine) = MsgBoxResult.Yes Then
                                .Items(53).Fields("CyclingANI").ValueLong(lngRec) = 0
                            Else
                                CheckANISetting = False
                            End If
                        End If
                End Select

            End If

        End With

    End Function

    'emergency callout checking done in Add /update validation
    'callout type has already been check with network callout
    'as gui does not have callout callout present
    Public Function CheckEmCalloutSetting(ByVal objTier As Itier, _
                        ByVal strUIID As String, _
                        ByVal lngZone As Integer, _
                        ByVal lngChannelNumber As Integer, _
                        ByVal lngEmChannelType As Integer, _
                        ByVal lngRec As Integer) As Boolean
        Dim lngNetworkRec As Integer
            Dim objCalloutType As IdbField
        Dim alngMatchrecords() As Integer
        Dim alngMatch() As Integer
        Dim aValue() As Object = Nothing
        Dim strSequence As String = String.Empty
        Dim lngRecordNr As Integer
        Dim lngSigType As Integer
        Dim strMessages As String = String.Empty

        With objTier.CurrentProvider
            Dim itmCibTable As IdbItem = .Items(53)
            Dim lngCibRecordNr As Integer
            Dim lngChannelProfileRecNr As Integer
            Dim lngModulationType As Integer
            Dim lngSignallingType As Integer
            Dim lngDualMode As Integer

            ''Validate
            CheckEmCalloutSetting = True

            objCalloutType = itmCibTable.Fields("CalloutType")

            ''If user is changing the Dedicated Emergency channel
            Select Case strUIID
                Case "EmChannelType"
                    If lngEmChannelType <> 0 Then
                        'validation is needed only for the type 0
                        Exit Function
                    End If
                    ''Validate the Callout for the Network
                    'if they try to enable em callout in the network then we really want to 
                    'check that the newly enabled callout has em sequence
                    If objCalloutType.ValueLong(lngRec) = 0 Then
                        'if none, no need to check for the em sequence
                        Exit Function
                    End If

                    ''Last resort
                    With .Items(21).Fields
                        'get the network for this network type
                        lngNetworkRec = !NetworkSignallingID.ValueLong(lngRec)
                        ' lngNetworkRec holds the NetworkSignallingID here, and the lookups below
                        ' match it against signalling system id fields.
                        lngSigType = !SignallingType.ValueLong(lngRec)

                    End With

                    Select Case lngSigType
                        Case 1
                            If .Items(1081).CountMatchesLong("DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID", lngNetworkRec) = 0 Then

                                strMessages = TerminalSupportSoftwareResources.Properties.Resources.EmergencyCalloutIsCurrentlyEnabledButTheSignallingSystemAssociatedWithThisNetworkDoesNotHaveAnyEmerg
                                objTier.Messenger.MsgBox(strMessages, MsgBoxStyle.Exclamation)
                                Return False
                            End If
                        Case 2
                            ' Preset sequence types 106 to 110 are searched here, where the ANI
                            ' check uses 101 to 105. If no record of those types exists at all, no
                            ' message is shown and the result stays True.
                            If .Items(66).GetMatchingRecordsRangeLong("DTMFNetworkPresetSeqType", 106, 110, alngMatchrecords) Then
                                If .Items(66).GetValuesAtRecNumsByFilterLong("DTMFNetworkPresetSeqSigSysID", lngNetworkRec _
                                                        , False, alngMatchrecords, aValue, "DSDBM_DTMF_NETWORK_PRESET_SEQ_SEQUENCE_UI") Then
                                    'condition true
                                    'do nothing
                                Else
                                    strMessages = TerminalSupportSoftwareResources.Properties.Resources.EmergencyCalloutIsCurrentlyEnabledButTheSignallingSystemAssociatedWithThisNetworkDoesNotHaveAnyEmerg
                                    objTier.Messenger.MsgBox(strMessages, MsgBoxStyle.Exclamation)
                                    Return False
                                End If
                            End If

                        Case 4
                            ' The result starts False, and only a non-empty MDC1200 emergency
                            ' sequence for this signalling system sets it True. The message does
                            ' not end the function; False is returned at the end.
                            CheckEmCalloutSetting = False

                            If .Items(146).FindMatchesLong("DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID", lngNetworkRec, alngMatch) Then
                                For Each lngRecordNr In alngMatch
                                    If Not String.IsNullOrEmpty(.Items(146).Fields("DSDBM_MDC1200_EMERGENCY_SEQUENCE_HEX").ValueString(lngRecordNr)) Then
                                        CheckEmCalloutSetting = True
                                        Exit For
                                    End If
                                Next
                            End If

                            If Not CheckEmCalloutSetting Then
                                strMessages = TerminalSupportSoftwareResources.Properties.Resources.EmergencyCalloutIsCurrentlyEnabledButTheSignallingSystemAssociatedWithThisNetworkDoesNotHaveAnyEmerg
                                objTier.Messenger.MsgBox(strMessages, MsgBoxStyle.Exclamation)
                            End If

                    End Select

                    ''Validate the Cib channel emergency
                Case "DSDBM_53_CHANNEL_NUMBER", "DSDBM_53_ZONE_ID"
                    lngCibRecordNr = .Items(1123).FindMatchBinary({"ZoneID", "DSDBM_CHANNEL_CHANNEL_NUMBER"}, New Object() {lngZone, lngChannelNumber})
                    ''GetChannelProfile
                    lngChannelProfileRecNr = gobjLocalTier.Channels.GetChannelProfileRecord(objTier, lngCibRecordNr, 1123)
                    With objTier.CurrentProvider
                        lngModulationType = .Field("DSDBM_NETWORK_MODULATION_TYPE").ValueLong(lngChannelProfileRecNr)
                        lngSignallingType = .Field("SignallingType").ValueLong(lngChannelProfileRecNr)
                        lngDualMode = .Field("DSDBM_APCO_DUAL_TX_MODE").ValueLong(lngChannelProfileRecNr)
                    End With
                    
                    'Validation applies if one of the dedicated channels is a voice channel and dual tx mode is not consecutive voice data
                    If (lngModulationType = 1) Or ((lngModulationType = 2) And (lngDualMode = 0)) Then
                        ' The test above is the same voice-channel rule as in IsAudioTxChannel:
                        ' modulation 1, or modulation 2 with dual mode 0. CalloutType is read from
                        ' item 53 at the channel profile record, not at lngRec.
                        If .Items(53).Fields("CalloutType").ValueLong(lngChannelProfileRecNr) <> 0 Then

                            ' Only signalling types 2 and 4 supply a sequence. For any other type
                            ' strSequence stays empty, so an enabled callout always fails the
                            ' check below. As with any String compared with Nothing, an empty
                            ' sequence also fails.
                            Select Case lngSignallingType
                                Case 2
                                    strSequence = .Field("DTMFEmergencySequence").ValueString(lngChannelProfileRecNr)
                                Case 4
                                    strSequence = .Items(146).Fields("DSDBM_MDC1200_EMERGENCY_SEQUENCE_HEX").ValueString(lngChannelProfileRecNr)
                            End Select
                            If strSequence = Nothing Then
                                strMessages = TerminalSupportSoftwareResources.Properties.Resources.EmergencyCalloutIsCurrentlyEnabledOnTheNetworkThatTheDedicatedChannelIsOnButTheChannelDoesNotHaveAnE
                                objTier.Messenger.MsgBox(strMessages, MsgBoxStyle.Exclamation)
                                Return False
                            End If
                        End If
                    End If

            End Select

        End With

    End Function

    ''' <summary>
    ''' Copies the network's NetworkIDTracker into the APCO profile id fields at the same record
    ''' number, and always returns True.
    ''' </summary>
    Public Function GetProfileIDs(ByVal provider As Iprovider, ByVal recordNumber As Integer) As Boolean
        Dim profileId = provider.Items(21).Fields("NetworkIDTracker").ValueLong(recordNumber)
        provider.Items(200).Fields("DSDBM_NETWORK_APCO_PROFILE_ID").ValueLong(recordNumber) = profileId
        provider.Items(230).Fields("DSDBM_APCO_TRUNKED_PROFILE_ID").ValueLong(recordNumber) = profileId
        ' Item 229 may be absent, so the phase 2 id is written only when it exists. Items 200, 230
        ' and 237 are written without that check. All take the id at the same record number as
        ' item 21.
        If provider.Items.Exists(229) Then
            provider.Items(229).Fields("DSDBM_APCO_TRUNKED_PHASE2_PROFILE_ID").ValueLong(recordNumber) = profileId
        End If
        provider.Items(237).Fields("DSDBM_APCO_REPEATER_PROFILE_ID").ValueLong(recordNumber) = profileId
        Return True
    End Function

#End Region

#End Region

End Class
