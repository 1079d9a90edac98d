Imports System.Windows.Forms
Imports DorteTia.VB6Library
Imports Types
Imports XpaCore

Module modvalNetworks
    Public Function ValidateAutoAckType(ByRef objTier As Itier, ByRef strUIID As String, ByRef vntValue As Object, ByRef lngRecordNr As Integer) As Boolean

        ' Setting None also clears the priority and both individual auto-acknowledge responses, so
        ' no response type is left behind without an auto-ack. Beep and Sequence are accepted as
        ' they are, and any other value is rejected.
        Select Case vntValue
            Case eAutoAckType.eAutoAckNone
                With objTier.CurrentProvider
                    .Field("PriorityAutoAck_t9k").ValueLong(lngRecordNr) = eCV64PAU_RESPONSE_TYPE_t.SelCallRspNone
                    .Field("SelcallIndAutoAckOne").ValueLong(lngRecordNr) = cpc_selcallRsp_t.cpc_selcallRspNone
                    .Field("SelcallIndAutoAckTwo").ValueLong(lngRecordNr) = cpc_selcallRsp_t.cpc_selcallRspNone
                End With
            Case eAutoAckType.eAutoAckBeep, eAutoAckType.eAutoAckSequence
            Case Else
                Return False
        End Select
        Return True
    End Function


    Public Function ValidateSignallingOnPTTRelease(ByRef objTier As Itier, ByRef UIID As String, ByRef Value As Object, ByRef RecordNr As Integer) As Boolean

        Dim strMessage As String = String.Empty
        Dim blnReturn As Boolean = True
        Dim lngCurrentNetworkNr As Integer

        With objTier.CurrentProvider
            Select Case Value
                Case ePTTReleaseValues.ePTTReleaseNone

                Case ePTTReleaseValues.ePTTReleaseBEEP

                Case ePTTReleaseValues.ePTTReleaseANI
                    ' The network is taken from the current-network pointer in record 1, not from
                    ' RecordNr.
                    lngCurrentNetworkNr = .Field("CurrentNetworkNr").ValueLong(1)
                    Select Case .Field("SignallingType").ValueLong(lngCurrentNetworkNr)
                        ' Types 0 and 3 cannot carry ANI on PTT release, so the value is rejected.
                        ' All other release values are accepted unchanged.
                        Case 0, 3
                            strMessage = TerminalSupportSoftwareResources.Properties.Resources.ThisOptionNotAvailableWhenTheNetworkSignallingTypeIsSetToTwotoneOrNone
                            objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation)
                            Return False
                    End Select

            End Select
        End With

        Return blnReturn

    End Function

    ''' <summary>
    ''' The period is stored first, so the repeat interval refresh that follows reads the new value.
    ''' </summary>
    Public Sub OnChangeGapPeriod(objTier As Itier, ByVal UIID As String, Value As Object, RecordNr As Integer)
        ' Set field value
        objTier.CurrentProvider.Field("GapPeriod").ValueLong(RecordNr) = Value
        ' Update repeat interval selcall
        UpdateSelcallRepeatInterval(objTier, UIID, Value, RecordNr)
    End Sub

    Public Sub OnChangeTonePeriod(ByRef objTier As Itier, ByRef UIID As String, ByRef Value As Object, ByRef RecordNr As Integer)
        ' Set field value
        objTier.CurrentProvider.Field("TonePeriod").ValueLong(RecordNr) = Value
        ' Update repeat interval selcall
        UpdateSelcallRepeatInterval(objTier, UIID, Value, RecordNr)
    End Sub

    Public Sub OnChangeDTMFGapPeriod(ByRef objTier As Itier, ByRef UIID As String, ByRef Value As Object, ByRef RecordNr As Integer)
        ' Set field value
        objTier.CurrentProvider.Field("DTMFIntertoneGap").ValueLong(RecordNr) = Value
        ' Update repeat interval dtmf
        UpdateDTMFRepeatInterval(objTier, UIID, Value, RecordNr)
    End Sub

    Public Sub OnChangeDTMFTonePeriod(ByRef objTier As Itier, ByRef UIID As String, ByRef Value As Object, ByRef RecordNr As Integer)
        ' Set field value
        objTier.CurrentProvider.Field("DTMFStandardTonePeriod").ValueLong(RecordNr) = Value
        ' Update repeat interval dtmf
        UpdateDTMFRepeatInterval(objTier, UIID, Value, RecordNr)
    End Sub

    ''' <summary>
    ''' The repeat interval is refreshed only for networks that use the currently selected selcall
    ''' system, have a callout type other than None, and have callout number 1.
    ''' </summary>
    Private Sub UpdateSelcallRepeatInterval(ByRef objTier As Itier, ByRef UIID As String, ByRef Value As Object, ByRef RecordNr As Integer)

        Dim lngCount As Integer
        Dim lngSelcallNr As Integer
        Dim lngCurrentSignallingSystem As Integer
        Dim lngSignallingIDNr As Integer

        With objTier.CurrentProvider

            ' Determine current selcall signalling system
            lngSelcallNr = .Field("CurrentSelcallNumber").ValueLong(1)
            ' The selected selcall system's ID is compared with each network's signalling ID.
            lngCurrentSignallingSystem = .Field("SignalSystemId_t9k").ValueLong(lngSelcallNr)

            ' Loop through selcall/dtmf idenities
            For lngCount = 1 To .Field("NetworkID").RecordCount

                ' Determine identity's signalling system
                lngSignallingIDNr = .Field("NetworkSignallingID").ValueLong(lngCount)

                ' If this identity uses the current system and has a first callout then update the repeat interval
                If lngSignallingIDNr = lngCurrentSignallingSystem _
                    AndAlso .Field("EmCalloutType").ValueLong(lngCount) <> eSelectableTypes.ieNone _
                    AndAlso .Field("EMCalloutNumber").ValueLong(lngCount) = 1 Then

                    modvalEmergency.ValidateRepeatInterval1(objTier, "EmCalloutRepeatInterval", lngCount)

                End If

            Next

        End With

    End Sub

    ''' <summary>
    ''' This mirrors the selcall version, but takes the system from the current DTMF system record.
    ''' </summary>
    Private Sub UpdateDTMFRepeatInterval(ByRef objTier As Itier, ByRef UIID As String, ByRef Value As Object, ByRef RecordNr As Integer)

        Dim lngCount As Integer
        Dim lngDTMFSystem As Integer
        Dim lngCurrentSignallingSystem As Integer
        Dim lngSignallingIDNr As Integer

        With objTier.CurrentProvider

            ' Determine current dtmf signalling system
            lngDTMFSystem = .Field("CurrentDTMFNr").ValueLong(1)
            lngCurrentSignallingSystem = .Field("DTMFNetworkSigSystemID").ValueLong(lngDTMFSystem)

            ' Loop through selcall/dtmf idenities
            For lngCount = 1 To .Field("NetworkID").RecordCount

                ' Determine identity's signalling system
                lngSignallingIDNr = .Field("NetworkSignallingID").ValueLong(lngCount)

                ' If this identity uses the current system and has a first callout then update the repeat interval
                If lngSignallingIDNr = lngCurrentSignallingSystem _
                    AndAlso .Field("EmCalloutType").ValueLong(lngCount) <> eSelectableTypes.ieNone _
                    AndAlso .Field("EMCalloutNumber").ValueLong(lngCount) = 1 Then

                    modvalEmergency.ValidateRepeatInterval1(objTier, "EmCalloutRepeatInterval", lngCount)

                End If

            Next

        End With

    End Sub

    Public Function DeleteNetwork(ByRef objTier As Itier, ByRef RecordNr As Integer) As Boolean

        Dim strMessage As String = String.Empty
        Dim lngChannelNr As Integer

        ' The network may be deleted only when no channel refers to its ID. The first channel
        ' found with that ID stops the delete with a message, and nothing is removed.
        DeleteNetwork = True
        ' check that it is not used on the channel partition
        ' the channel partition delete can happen first
        ' because that can not make the network undeletable
        With objTier.CurrentProvider
            For lngChannelNr = 1 To .Field("ChannelID_t9k").RecordCount
                If .Field("ChannelNetworkId_t9k").ValueLong(lngChannelNr) = .Field("NetworkID").ValueLong(RecordNr) Then
                    strMessage = TerminalSupportSoftwareResources.Properties.Resources.ThisNetworkIsBeingUsedByOneOrMoreChannelsAndCanNotBeDeleted

                    objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation)

                    DeleteNetwork = False
                    Exit Function

                End If
            Next


            ' Delete referenced tables
            .Items(53).DeleteRecord(RecordNr)
            ' The same record number is deleted from each related table, so their rows stay
            ' aligned with each other by position.
            .Items(36).DeleteRecord(RecordNr)
            .Items(75).DeleteRecord(RecordNr)
            .Items(67).DeleteRecord(RecordNr)
            .Items(72).DeleteRecord(RecordNr)

            'Reset display to previous network if last network deleted.
            If .Field("NetworkID").RecordCount = .Field("CurrentNetworkNr").ValueLong(1) Then
                .Field("CurrentNetworkNr").ValueLong(1) = .Field("NetworkID").RecordCount - 1
            End If

        End With

    End Function

    Function ValidateNetworkID(ByVal objTier As Itier, ByVal UIID As String, ByVal Value As Object, ByVal RecordNr As Integer) As Boolean

        Dim lngCount As Integer
        Dim enuThinkTank As MsgBoxResult

        Dim strMessage As String = TerminalSupportSoftwareResources.Properties.Resources.ChangingThisNetworkIdWillCauseAllReferencesToItToBeUpdatedDoYouWishToProceed
        enuThinkTank = MsgBoxResult.No


        ValidateNetworkID = False

        With objTier.CurrentProvider

            'Referenced channel values are shifted across to the new NetworkID when changed.

            For lngCount = 1 To .Field("ChannelID_t9k").RecordCount
                ' The record's NetworkID still holds the old ID here, so matching channels are
                ' found by the old value. The network tables are written only after this loop, and
                ' the order must stay that way.
                If .Field("ChannelNetworkId_t9k").ValueLong(lngCount) = .Field("NetworkID").ValueLong(RecordNr) Then

                    ' The user is asked once, at the first matching channel, before any channel is
                    ' changed. Declining leaves every channel and the network ID untouched and
                    ' returns False. If no channel uses the network, no prompt is shown.
                    If enuThinkTank <> MsgBoxResult.Yes Then

                        enuThinkTank = objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.Information)

                        If enuThinkTank <> MsgBoxResult.Yes Then
                            Exit Function
                        End If

                    End If

                    ' Change Network Id in this row to new value

                    .Field("ChannelNetworkId_t9k").ValueLong(lngCount) = Value
                End If
            Next

            ' Update field
            .Field("53.NetworkID").ValueLong(RecordNr) = Value
            .Field("75.SIBTNetworkID").ValueLong(RecordNr) = Value

        End With


        ValidateNetworkID = True

    End Function


    ''' <summary>
    ''' Any signalling type other than 0 needs a signalling ID other than 0 before the form is
    ''' accepted.
    ''' </summary>
    Public Function ValidateBasicSettingsForm(ByRef objTier As Itier) As Boolean

        Dim lngCurrentNetworkNr As Integer
        Dim strMessage As String = String.Empty
        Dim blnReturn As Boolean = True

        With objTier.CurrentProvider

            lngCurrentNetworkNr = .Field("CurrentNetworkNr").ValueLong(1)

            If .Field("SignallingType").ValueLong(lngCurrentNetworkNr) <> 0 Then
                If .Field("NetworkSignallingID").ValueLong(lngCurrentNetworkNr) = 0 Then
                    strMessage = TerminalSupportSoftwareResources.Properties.Resources.YouMustSelectASignallingIdWhenASignallingTypeOtherThanNoneHasBeenSelected
                    objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation)
                    Return False
                End If
            End If

        End With

        Return blnReturn

    End Function

    Public Function ValidatePTTSignallingForm(ByRef objTier As Itier) As Boolean

        Dim blnReturn As Boolean = True
        Dim lngCurrentNetworkNr As Integer
        Dim strMessage As String = String.Empty

        With objTier.CurrentProvider

            lngCurrentNetworkNr = .Field("CurrentNetworkNr").ValueLong(1)

            'If PTT signalling on press or release defined, but no PTT is selected to include the signalling, display an error.
            If .Field("SignallingOnPTTPress_t9k").ValueLong(lngCurrentNetworkNr) <> .Field("SignallingOnPTTPress_t9k").DefaultValueLong OrElse _
                .Field("SignallingOnPTTRelease_t9k").ValueLong(lngCurrentNetworkNr) <> .Field("SignallingOnPTTPress_t9k").DefaultValueLong Then

                If .Field("IncludePTTSignallingWithPTT_t9k").ValueLong(lngCurrentNetworkNr) <> 1 _
                    AndAlso .Field("IncludePTTSignallingWithEPTT1_t9k").ValueLong(lngCurrentNetworkNr) <> 1 _
                    AndAlso .Field("IncludePTTSignallingWithEPTT2_t9k").ValueLong(lngCurrentNetworkNr) <> 1 _
                    Then

                    strMessage = TerminalSupportSoftwareResources.Properties.Resources.YouHaveDefinedSignallingOnAPttPressOrReleaseButNotSelectedAnyPttToIncludeTheSignallingWithSelectOneO
                    objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation)
                    Return False

                End If


            End If

        End With

        Return blnReturn

    End Function

    ''' <summary>
    ''' Each related table is sorted by its own network ID field. The one-element array holds the
    ''' single sort key, and an empty network table is left as it is.
    ''' </summary>
    Public Sub SortNetworks(ByRef objTier As Itier)

        Dim Sort(0) As IdbField

        With objTier.CurrentProvider

            If .Field("NetworkID").RecordCount = 0 Then
                Exit Sub
            End If

            Sort(0) = .Field("NetworkID")

            .Items.GetItemByUiid("NetworkID").SortValuesByField(Sort, 0)

            Sort(0) = .Field("EmNetworkID")

            .Items.GetItemByUiid("EmNetworkID").SortValuesByField(Sort, 0)
            Sort(0) = .Field("SIBTNetworkID_t9k")

            .Items.GetItemByUiid("SIBTNetworkID_t9k").SortValuesByField(Sort, 0)

            Sort(0) = .Field("DTMFPatchNetworkID_t9k")
            .Items.GetItemByUiid("DTMFPatchNetworkID_t9k").SortValuesByField(Sort, 0)

            Sort(0) = .Field("DTMFPatchTonesNetworkID_t9k")

            .Items.GetItemByUiid("DTMFPatchTonesNetworkID_t9k").SortValuesByField(Sort, 0)

        End With

    End Sub

    Public Function ValidateSignallingType(ByRef objTier As Itier, ByRef UIID As String, ByRef vntValue As Object, ByRef lngRecordNr As Integer) As Boolean

        Dim astrReplacements() As String
        Dim lngCurrentNr As Integer
        Dim strSubject As String = String.Empty
        Dim strMessage As String = String.Empty
        Dim objMsgBox As Types.ITransMessage = objTier.Messenger
        Dim blnReturn As Boolean = True
        Dim lngSignallingType As Integer

        'Check that something can be selected.
        With objTier.CurrentProvider
            ' A type can only be chosen when at least one signalling system of that kind exists.
            ' None and any value not listed always pass this check.
            Select Case CInt(vntValue)
                Case eNetworkSignallingTypes.enstNone
                Case eNetworkSignallingTypes.enstSelcall
                    ' A result of False here also picks the message to show below.
                    blnReturn = (.Field("SignalSystemId_t9k").RecordCount > 0)
                    strMessage = TerminalSupportSoftwareResources.Properties.Resources.NoSelcallSignallingSystemsExistYouCanCreateThemFromTheSelcallIdentityForm
                Case eNetworkSignallingTypes.enstDtmf
                    blnReturn = (.Field("DTMFNetworkSigSystemID").RecordCount > 0)
                    strMessage = TerminalSupportSoftwareResources.Properties.Resources.NoDtmfSignallingSystemsExistYouCanCreateThemFromTheDtmfSignallingForm
                Case eNetworkSignallingTypes.enstTwoTone
                    blnReturn = (.Field("T99NetworkID_t9k").RecordCount > 0)
                    strMessage = TerminalSupportSoftwareResources.Properties.Resources.NoTwoToneSignallingSystemsExistYouCanCreateThemFromTheTwoToneSignallingForm
                Case eNetworkSignallingTypes.enstMDC1200
                    blnReturn = (.Field("DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID").RecordCount > 0)
                    strMessage = TerminalSupportSoftwareResources.Properties.Resources.NoMdc1200SignallingSystemsExistYouCanCreateThemFromTheMdc1200SignallingForm
            End Select
        End With

        ' The check fails before anything is written, so a refusal leaves the network unchanged.
        If blnReturn = False Then

            objMsgBox.MsgBox(strMessage, MsgBoxStyle.Exclamation)
            Return blnReturn

        End If

        With objTier.CurrentProvider
            ' The stored type here is still the old one; vntValue is the new one. Each old-to-new
            ' pair decides whether emergency settings must be confirmed, adjusted or refused
            ' before anything else is written.
            Select Case .Field("21.SignallingType").ValueLong(lngRecordNr)
                Case 0 ''Old -> new- any
                Case 1 ''Old Selcall
                    If vntValue = eNetworkSignallingTypes.enstDtmf Then
                        ' For a move from selcall to DTMF, cycling ANI can only stay on if the
                        ' DTMF system in record 1 has an ANI sequence. Otherwise the user must
                        ' agree to turn it off, and "No" cancels the whole type change.
                        If _
                            .Field("EmergencyEnabled").ValueLong(lngRecordNr) = 1 _
                                And .Field("EmCyclingANI").ValueLong(lngRecordNr) = 1 _
                                And Len6(.Field("DTMFANISequence").ValueString(1)) = 0 _
                                Then

                            ReDim astrReplacements(0)
                            ' Record 1's system ID is filled into the {0} placeholder of the
                            ' message.
                            astrReplacements(0) = .Field("DTMFNetworkSigSystemID").ValueLong(1)
                            strMessage = TerminalSupportSoftwareResources.Properties.Resources.EmergencyAniIsEnabledButDtmfSystem_Tk0_DoesNotHaveAValidAniSequenceEmergencyAniWillBeDisabledIfYouCo

                            If objMsgBox.MsgBox(strMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.Information, _
                                                     astrReplacements) _
                                = MsgBoxResult.No Then

                                Return False
                            End If

                            ' The user has confirmed, so emergency cycling ANI is switched off for
                            ' this network.
                            .Field("EmCyclingANI").ValueLong(lngRecordNr) = 0
                        End If
                    ElseIf vntValue = eNetworkSignallingTypes.enstMDC1200 Then
                        If _
                            .Field("EmergencyEnabled").ValueLong(lngRecordNr) = 1 _
                                And .Field("EmCyclingANI").ValueLong(lngRecordNr) = 1 _
                                And Len6(.Field("DSDBM_MDC1200_ANI_SEQUENCE_HEX").ValueString(1)) = 0 _
                                Then

                            ReDim astrReplacements(0)
                            astrReplacements(0) = .Field("DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID").ValueLong(1)
                            strMessage = TerminalSupportSoftwareResources.Properties.Resources.EmergencyAniIsEnabledButMdc1200System_Tk0_DoesNotHaveAValidAniSequenceEmergencyAniWillBeDisabledIfYo

                            If objMsgBox.MsgBox(strMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.Information, _
                                                     astrReplacements) _
                                = MsgBoxResult.No Then

                                Return False
                            End If

                            .Field("EmCyclingANI").ValueLong(lngRecordNr) = 0
                        End If
                    ElseIf vntValue <> eNetworkSignallingTypes.enstSelcallRspOnly Then
                        If _
                            .Field("EmergencyEnabled").ValueLong(lngRecordNr) = 1 _
                                AndAlso .Field("EMCalloutType").ValueLong(lngRecordNr) <> 0 _
                                Then

                            '' New Emergency
                            strMessage = TerminalSupportSoftwareResources.Properties.Resources.EmergencyIsEnabledForThisNetworkAndHasCalloutSpecifiedYouMustSetTheCalloutTypeToDisabledOnTheEmergen1
                            objMsgBox.MsgBox(strMessage, MsgBoxStyle.Exclamation)
                            Return False
                        End If
                    End If
                ' This has the same rules as the selcall case. Moving to selcall checks the ANI
                ' sequence of selcall system record 1, and moving to MDC1200 checks MDC1200 system
                ' record 1.
                Case 2 'Old DTMF
                    If vntValue = eNetworkSignallingTypes.enstSelcall Then
                        If _
                            .Field("EmergencyEnabled").ValueLong(lngRecordNr) = 1 _
                                And .Field("EmCyclingANI").ValueLong(lngRecordNr) = 1 _
                                And Len6(.Field("FreeFormSequence5").ValueString(1)) = 0 _
                                Then

                            ReDim astrReplacements(0)
                            astrReplacements(0) = .Field("SignalSystemId_t9k").ValueLong(1)
                            strMessage = TerminalSupportSoftwareResources.Properties.Resources.EmergencyAniIsEnabledButSelcallSystem_Tk0_DoesNotHaveAValidAniSequenceEmergencyAniWillBeDisabledIfYo
                            If objMsgBox.MsgBox(strMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.Information, _
                                                     astrReplacements) _
                                = MsgBoxResult.No Then

                                Return False
                            End If
                            .Field("EmCyclingANI").ValueLong(lngRecordNr) = 0
                        End If
                    ElseIf vntValue = eNetworkSignallingTypes.enstMDC1200 Then
                        If _
                            .Field("EmergencyEnabled").ValueLong(lngRecordNr) = 1 _
                                And .Field("EmCyclingANI").ValueLong(lngRecordNr) = 1 _
                                And Len6(.Field("DSDBM_MDC1200_ANI_SEQUENCE_HEX").ValueString(1)) = 0 _
                                Then
                            ReDim astrReplacements(0)
                            astrReplacements(0) = .Field("DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID").ValueLong(1)

                            strMessage = TerminalSupportSoftwareResources.Properties.Resources.EmergencyAniIsEnabledButMdc1200System_Tk0_DoesNotHaveAValidAniSequenceEmergencyAniWillBeDisabledIfYo
                            If objMsgBox.MsgBox(strMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.Information, _
                                                     astrReplacements) _
                                = MsgBoxResult.No Then
                                Return False
                            End If

                            .Field("EmCyclingANI").ValueLong(lngRecordNr) = 0
                        End If
                    ElseIf vntValue <> eNetworkSignallingTypes.enstSelcallRspOnly Then

                        If _
                            .Field("EmergencyEnabled").ValueLong(lngRecordNr) = 1 _
                                AndAlso .Field("EMCalloutType").ValueLong(lngRecordNr) <> 0 _
                                Then

                            '' New Emergency
                            strMessage = TerminalSupportSoftwareResources.Properties.Resources.EmergencyIsEnabledForThisNetworkAndHasCalloutSpecifiedYouMustSetTheCalloutTypeToDisabledOnTheEmergen1
                            objMsgBox.MsgBox(strMessage, MsgBoxStyle.Exclamation)
                            Return False
                        End If
                    End If
                ' Leaving two-tone needs no emergency checks.
                Case 3 ''Old Two Tone
                Case 4 ''Old MDC1200 (signaling Type)
                    ' This has the same rules as the selcall case, with DTMF and selcall as the
                    ' targets whose ANI sequence is checked.
                    If vntValue = eNetworkSignallingTypes.enstDtmf Then
                        If _
                            .Field("EmergencyEnabled").ValueLong(lngRecordNr) = 1 _
                                And .Field("EmCyclingANI").ValueLong(lngRecordNr) = 1 _
                                And Len6(.Field("DTMFANISequence").ValueString(1)) = 0 _
                                Then

                            ReDim astrReplacements(0)
                            astrReplacements(0) = .Field("DTMFNetworkSigSystemID").ValueLong(1)

                            strMessage = TerminalSupportSoftwareResources.Properties.Resources.EmergencyAniIsEnabledButDtmfSystem_Tk0_DoesNotHaveAValidAniSequenceEmergencyAniWillBeDisabledIfYouCo

                            If objMsgBox.MsgBox(strMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.Information, _
                                                     astrReplacements) _
                                = MsgBoxResult.No Then
                                Return False
                            End If

                            .Field("EmCyclingANI").ValueLong(lngRecordNr) = 0
                        End If
                    ElseIf vntValue = eNetworkSignallingTypes.enstSelcall Then

                        If _
                            .Field("EmergencyEnabled").ValueLong(lngRecordNr) = 1 _
                                And .Field("EmCyclingANI").ValueLong(lngRecordNr) = 1 _
                                And Len6(.Field("FreeFormSequence5").ValueString(1)) = 0 _
                                Then
                            ReDim astrReplacements(0)
                            astrReplacements(0) = .Field("SignalSystemId_t9k").ValueLong(1)
                            strMessage = TerminalSupportSoftwareResources.Properties.Resources.EmergencyAniIsEnabledButSelcallSystem_Tk0_DoesNotHaveAValidAniSequenceEmergencyAniWillBeDisabledIfYo

                            If objMsgBox.MsgBox(strMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.Information, _
                                                     astrReplacements) _
                                = MsgBoxResult.No Then

                                Return False
                            End If
                            .Field("EmCyclingANI").ValueLong(lngRecordNr) = 0
                        End If

                    ElseIf vntValue <> eNetworkSignallingTypes.enstSelcallRspOnly Then
                        If _
                            .Field("EmergencyEnabled").ValueLong(lngRecordNr) = 1 _
                                AndAlso .Field("EMCalloutType").ValueLong(lngRecordNr) <> 0 _
                                Then

                            '' New Emergency
                            strMessage = TerminalSupportSoftwareResources.Properties.Resources.EmergencyIsEnabledForThisNetworkAndHasCalloutSpecifiedYouMustSetTheCalloutTypeToDisabledOnTheEmergen1
                            objMsgBox.MsgBox(strMessage, MsgBoxStyle.Exclamation)
                            Return False
                        End If
                    End If
            End Select

            ' The type is read again, but the block above only writes EmCyclingANI, so this is
            ' still the old type. The cases below undo settings that belonged to it.
            lngSignallingType = .Field("21.SignallingType").ValueLong(lngRecordNr)
            Select Case lngSignallingType
                Case 0
                    ''Nothing 

                Case 1 ''Selcall init selcall locals
                    strSubject = .Field("NetworkID").ValueLong(lngRecordNr)
                    .Field("CallMute").ValueLong(lngRecordNr) = dsdbm_enable_t.DSDBM_DISABLED
                    .Field("HookswitchMonitorOverrides_t9k").ValueLong(lngRecordNr) = dsdbm_enable_t.DSDBM_ENABLED
                    .Field("MonitorOverrides_t9k").ValueLong(lngRecordNr) = dsdbm_enable_t.DSDBM_ENABLED

                    .Field("InhibitPTTWhenCallInactive_t9k").ValueLong(lngRecordNr) = dsdbm_enable_t.DSDBM_DISABLED
                    .Field("InhibitEPTT1WhenCallInactive_t9k").ValueLong(lngRecordNr) = dsdbm_enable_t.DSDBM_DISABLED
                    .Field("InhibitEPTT2WhenCallInactive_t9k").ValueLong(lngRecordNr) = dsdbm_enable_t.DSDBM_DISABLED

                    .Field("ToneBlankingTimer").ValueLong(lngRecordNr) = cpcvnw_toneBlanktimer_t.beepOnDcd

                    ' An ANI choice on PTT release is kept, and any other release choice is reset
                    ' to None.
                    If .Field("SignallingOnPTTRelease_t9k").ValueLong(lngRecordNr) <> _
                        ePTTReleaseValues.ePTTReleaseANI Then
                        .Field("SignallingOnPTTRelease_t9k").ValueLong(lngRecordNr) = ePTTReleaseValues.ePTTReleaseNone
                    End If

                    .Field("SignallingOnPTTPress_t9k").ValueLong(lngRecordNr) = _
                        eSignallingOnPttPress.enspNone


                    ' Auto-acknowledge goes back to None, and its three response fields go back to
                    ' their defaults.
                    .Field("AutoAckType").ValueLong(lngRecordNr) = eAutoAckType.eAutoAckNone
                    .Field("PriorityAutoAck_t9k").ResetToDefault(lngRecordNr)
                    .Field("SelcallIndAutoAckOne").ResetToDefault(lngRecordNr)
                    .Field("SelcallIndAutoAckTwo").ResetToDefault(lngRecordNr)

                    .Field("21.MonitorCallReceived").ResetToDefault(lngRecordNr)
                    .Field("21.MonitorOnCallAck").ResetToDefault(lngRecordNr)

                    'Add default to_blankingTimer selcall
                    .Field("ToneBlankingTimer").ValueLong(lngRecordNr) = cpcvnw_toneBlanktimer_t.beepOnDcd


                    .Field("StealthtoggleCycling").ValueLong(lngRecordNr) = dsdbm_enable_t.DSDBM_DISABLED

                Case 2 ''DTMF init dtmf
                    strSubject = .Field("NetworkID").ValueLong(lngRecordNr)

                    ' strSubject holds the network ID as text, and CInt turns it back into a
                    ' number for the comparison. Only channels on this network lose their DTMF
                    ' preset sequence.
                    For lngCurrentNr = 1 To .Field("5.ChannelNetworkIdUI").RecordCount
                        If CInt(strSubject) = .Field("5.ChannelNetworkIdUI").ValueLong(lngCurrentNr) Then
                            .Field("DTMFPresetCallSequence").ValueString(lngCurrentNr) = String.Empty
                        End If
                    Next

                    .Field("CallMute").ValueLong(lngRecordNr) = dsdbm_enable_t.DSDBM_DISABLED
                    .Field("HookswitchMonitorOverrides_t9k").ValueLong(lngRecordNr) = dsdbm_enable_t.DSDBM_ENABLED
                    .Field("MonitorOverrides_t9k").ValueLong(lngRecordNr) = dsdbm_enable_t.DSDBM_ENABLED

                    .Field("InhibitPTTWhenCallInactive_t9k").ValueLong(lngRecordNr) = dsdbm_enable_t.DSDBM_DISABLED
                    .Field("InhibitEPTT1WhenCallInactive_t9k").ValueLong(lngRecordNr) = dsdbm_enable_t.DSDBM_DISABLED
                    .Field("InhibitEPTT2WhenCallInactive_t9k").ValueLong(lngRecordNr) = dsdbm_enable_t.DSDBM_DISABLED

                Case 3 ''Two tone
                    strSubject = .Field("NetworkID").ValueLong(lngRecordNr)

                    .Field("CallMute").ValueLong(lngRecordNr) = dsdbm_enable_t.DSDBM_DISABLED

                    .Field("InhibitPTTWhenCallInactive_t9k").ValueLong(lngRecordNr) = dsdbm_enable_t.DSDBM_DISABLED
                    .Field("InhibitEPTT1WhenCallInactive_t9k").ValueLong(lngRecordNr) = dsdbm_enable_t.DSDBM_DISABLED
                    .Field("InhibitEPTT2WhenCallInactive_t9k").ValueLong(lngRecordNr) = dsdbm_enable_t.DSDBM_DISABLED

                Case 4 ''MDC1200
                    .Field("InhibitPTTWhenCallInactive_t9k").ValueLong(lngRecordNr) = dsdbm_enable_t.DSDBM_DISABLED
                    .Field("InhibitEPTT1WhenCallInactive_t9k").ValueLong(lngRecordNr) = dsdbm_enable_t.DSDBM_DISABLED
                    .Field("InhibitEPTT2WhenCallInactive_t9k").ValueLong(lngRecordNr) = dsdbm_enable_t.DSDBM_DISABLED

            End Select

            ' After the old type's settings are undone, defaults for the new type are applied. A
            ' False written to a long field stores 0.
            Select Case vntValue
                Case eNetworkSignallingTypes.enstNone

                    .Field("SubaudValidate_t9k").ValueLong(lngRecordNr) = False
                    .Field("DSDBM_NETWORK_AUDIBLE_SIDETONES").ValueLong(lngRecordNr) = False

                    .Field("SignallingOnPTTPress_t9k").ValueLong(lngRecordNr) = ePTTReleaseValues.ePTTReleaseNone

                    If .Field("SignallingOnPTTRelease_t9k").ValueLong(lngRecordNr) <> _
                        ePTTReleaseValues.ePTTReleaseANI Then
                        .Field("SignallingOnPTTRelease_t9k").ValueLong(lngRecordNr) = ePTTReleaseValues.ePTTReleaseNone
                    End If

                    .Field("SuppressPTTPressWhenBusy_t9k").ValueLong(lngRecordNr) = dsdbm_enable_t.DSDBM_DISABLED

                    .Field("IncludePTTSignallingWithPTT_t9k").ValueLong(lngRecordNr) = dsdbm_enable_t.DSDBM_DISABLED
                    .Field("IncludePTTSignallingWithEPTT1_t9k").ValueLong(lngRecordNr) = dsdbm_enable_t.DSDBM_DISABLED
                    .Field("IncludePTTSignallingWithEPTT2_t9k").ValueLong(lngRecordNr) = dsdbm_enable_t.DSDBM_DISABLED

                    .Field("EMCYCLINGANI").ValueLong(lngRecordNr) = dsdbm_enable_t.DSDBM_DISABLED

                Case eNetworkSignallingTypes.enstSelcall

                    .Field("SubaudValidate_t9k").ValueLong(lngRecordNr) = 1

                    If .Field("EmCalloutType").ValueLong(lngRecordNr) = eSelectableTypes.ieSelcall Then
                        ' The new type is written into the edited field only when the emergency
                        ' callout is selcall. That happens before the repeat interval refresh, so
                        ' the refresh sees the new type.
                        .Field(UIID).ValueLong(lngRecordNr) = vntValue

                        ' Update repeat interval
                        If .Field("EmCalloutNumber").ValueLong(lngRecordNr) = 1 Then
                            modvalEmergency.ValidateRepeatInterval1(objTier, "EmCalloutRepeatInterval", lngRecordNr)
                        End If
                    End If

                ' DTMF has no auto-acknowledge or expected acknowledge, so these and the selcall
                ' remote-monitor settings are reset.
                Case eNetworkSignallingTypes.enstDtmf
                    .Field("AutoAckType").ValueLong(lngRecordNr) = eAutoAckType.eAutoAckNone
                    .Field("ExpectAck").ValueLong(lngRecordNr) = dsdbm_enable_t.DSDBM_DISABLED

                    .Field("SelcallRMRAcknowledge").ResetToDefault(lngRecordNr)
                    .Field("SelcallRMRAlert").ResetToDefault(lngRecordNr)
                    .Field("SelcallRMRCallClear").ResetToDefault(lngRecordNr)
                    .Field("SignallingOnPTTPress_t9k").ResetToDefault(lngRecordNr)
                    .Field("SubaudValidate_t9k").ValueLong(lngRecordNr) = False

                    If .Field("EmCalloutType").ValueLong(lngRecordNr) = eSelectableTypes.ieSelcall Then
                        'Set value to null if network signalling is set to a signalling dll.
                        .Field(UIID).ValueLong(lngRecordNr) = vntValue

                        'Update Repeat Interval
                        If .Field("EmCalloutNumber").ValueLong(lngRecordNr) = 1 Then
                            modvalEmergency.ValidateRepeatInterval1(objTier, "EmCalloutRepeatInterval", lngRecordNr)
                        End If
                    End If
                ' Moving to two-tone resets monitoring, SIBT, acknowledge, tone blanking, deferred
                ' calling, PTT signalling and emergency callout to their defaults or to off.
                Case eNetworkSignallingTypes.enstTwoTone

                    .Field("DSDBM_NETWORK_AUDIBLE_SIDETONES").ValueLong(lngRecordNr) = False
                    .Field("SubaudValidate_t9k").ValueLong(lngRecordNr) = 1

                    ' Reset values
                    .Field("MonitorOnCallAck_t9k").ValueLong(lngRecordNr) = _
                        CInt(.GetDefaultValueByUIID("MonitorOnCallAck_t9k"))
                    .Field("MonitorCallReceived_t9k").ValueLong(lngRecordNr) = _
                        CInt(.GetDefaultValueByUIID("MonitorCallReceived_t9k"))
                    .Field("SIBTEnabled_t9k").ValueLong(lngRecordNr) = dsdbm_enable_t.DSDBM_DISABLED
                    ' Running the SIBT validation straight after the write lets its dependent
                    ' settings follow the disabled state.
                    modvalT9000FieldValidation.ValidatingByUIID("SIBTEnabled_t9k", dsdbm_enable_t.DSDBM_DISABLED, lngRecordNr, objTier)
                    .Field("SIBTTxCyclingEnabled_t9k").ValueLong(lngRecordNr) = dsdbm_enable_t.DSDBM_DISABLED
                    .Field("AutoAckType").ValueLong(lngRecordNr) = _
                        CInt(.GetDefaultValueByUIID("AutoAckType"))
                    .Field("ExpectAck").ValueLong(lngRecordNr) = dsdbm_enable_t.DSDBM_DISABLED
                    .Field("ToneBlankingTimer").ValueLong(lngRecordNr) = 0
                    .Field("DeferredCalling_t9k").ValueLong(lngRecordNr) = dsdbm_enable_t.DSDBM_DISABLED
                    .Field("SignallingOnPTTPress_t9k").ValueLong(lngRecordNr) = _
                        CInt(.GetDefaultValueByUIID("SignallingOnPTTPress_t9k"))
                    ' An ANI choice on PTT release is kept even under two-tone. Anything else
                    ' becomes None.
                    If .Field("SignallingOnPTTRelease_t9k").ValueLong(lngRecordNr) <> _
                        ePTTReleaseValues.ePTTReleaseANI Then
                        .Field("SignallingOnPTTRelease_t9k").ValueLong(lngRecordNr) = ePTTReleaseValues.ePTTReleaseNone
                    End If
                    ' The callout type goes back to its default and is validated again, so
                    ' settings that depend on it are refreshed as well.
                    .Field("EmCalloutType").ValueLong(lngRecordNr) = _
                        CInt(.GetDefaultValueByUIID("EmCalloutType"))
                    objTier.Validator.ValidatingByUIID("EmCalloutType", False, lngRecordNr)
                    .Field("EMCYCLINGANI").ValueLong(lngRecordNr) = dsdbm_enable_t.DSDBM_DISABLED
                    .Field("SEQUENCE1ALERTTYPE").ValueLong(lngRecordNr) = 1
                    .Field("RXSEQTWOMONITORON").ValueLong(lngRecordNr) = dsdbm_enable_t.DSDBM_DISABLED
                    .Field("SEQUENCE2ALERTTYPE").ValueLong(lngRecordNr) = dsdbm_alert_t.dsdbm_alert_none
                    .Field("GROUPCALLALERTTYPE").ValueLong(lngRecordNr) = 1
                    .Field("ALLCALLALERTTYPE").ValueLong(lngRecordNr) = 1

                Case eNetworkSignallingTypes.enstMDC1200
                    If .Field("EmCalloutType").ValueLong(lngRecordNr) = eSelectableTypes.ieSelcall Then
                        'Set value to null if network signalling is set to a signalling dll.
                        .Field(UIID).ValueLong(lngRecordNr) = vntValue
                        'Update Repeat Interval
                        If .Field("EmCalloutNumber").ValueLong(lngRecordNr) = 1 Then
                            modvalEmergency.ValidateRepeatInterval1(objTier, "EmCalloutRepeatInterval", lngRecordNr)
                        End If
                    End If

                    ' Moving to MDC1200 always turns off stealth false power-down.
                    .Field("StealthFalsePowerdown").ValueLong(lngRecordNr) = dsdbm_enable_t.DSDBM_DISABLED

            End Select
        End With

        Return blnReturn

    End Function

    Public Function ValidateCallMute(objTier As Itier, ByVal UIID As String, ByVal Value As Object, _
                              ByVal RecordNr As Integer) As Boolean

        Dim strMessage As String = String.Empty
        Dim blnValue As Boolean

        blnValue = True
        If Value = dsdbm_enable_t.DSDBM_DISABLED Then
            With objTier.CurrentProvider
                ' Turning call mute off needs both monitor overrides set to 1. If either is 0, the
                ' user must agree to set both, and "No" rejects the change with nothing written.
                If (.Field("HookswitchMonitorOverrides_t9k").ValueLong(RecordNr) = dsdbm_enable_t.DSDBM_DISABLED Or _
                    .Field("MonitorOverrides_t9k").ValueLong(RecordNr) = dsdbm_enable_t.DSDBM_DISABLED) Then

                    strMessage = TerminalSupportSoftwareResources.Properties.Resources.HookswitchMonitorOverridesAndMonitorOverridesWillNowBeSetToAllMutesDoYouWishToProceed

                    If objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.Information) = MsgBoxResult.No Then

                        Return False
                    End If

                    .Field("HookswitchMonitorOverrides_t9k").ValueLong(RecordNr) = 1
                    .Field("MonitorOverrides_t9k").ValueLong(RecordNr) = 1
                End If


                ' The three inhibit-when-inactive settings go back to their defaults whenever call
                ' mute is turned off.
                .Field("InhibitPTTWhenCallInactive_t9k").ResetToDefault(RecordNr)
                .Field("InhibitEPTT1WhenCallInactive_t9k").ResetToDefault(RecordNr)
                .Field("InhibitEPTT2WhenCallInactive_t9k").ResetToDefault(RecordNr)
            End With

        End If

        Return blnValue

    End Function

    Public Function ValidateSignallingID(objTier As Itier, Value As Object, RecordNr As Integer) As Boolean

        Dim lngAllCount As Integer
        Dim lngSignallingType As Integer
        Dim lngCount As Integer
        Dim enuThinkTank As MsgBoxResult
        Dim ofldDestination As Types.IdbField
        Dim strMessage As String = String.Empty
        Dim strPID As String = String.Empty
        Dim blnReturn As Boolean = True
        Dim vntArrayFields As Object = Nothing

        With objTier.CurrentProvider

            strMessage = TerminalSupportSoftwareResources.Properties.Resources.ChangingTheSignallingIdWillResetTheSignallingPresetsOnTheChannelsFormToNoneDoYouWantToContinue

            strPID = .Field("NetworkID").ValueLong(RecordNr)
            enuThinkTank = MsgBoxResult.Retry
            ' Only channels on this network are checked. A channel counts as affected if either
            ' its call burst sequence or its DTMF preset sequence is not empty.
            For lngAllCount = 1 To .Field("5.ChannelNetworkIdUI").RecordCount
                If strPID = .Field("5.ChannelNetworkIdUI").ValueLong(lngAllCount) Then

                    If Not String.IsNullOrEmpty(.Field("5.TXCallBurstSeq").ValueString(lngAllCount)) Or _
                        Not String.IsNullOrEmpty(.Field("DTMFPresetCallSequence").ValueString(lngAllCount)) Then

                        ' Retry marks "not yet asked", so the user is prompted at most once, at
                        ' the first affected channel and before any sequence has been cleared.
                        ' Declining returns False with nothing changed.
                        If enuThinkTank = MsgBoxResult.Retry Then

                            enuThinkTank = objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.YesNo Or _
                                                               MsgBoxStyle.Information)

                            If enuThinkTank = MsgBoxResult.No Then

                                Return False

                            End If
                        End If

                        .Field("DTMFPresetCallSequence").ValueString(lngAllCount) = String.Empty
                        .Field("5.TXCallBurstSeq").ValueString(lngAllCount) = String.Empty

                    End If
                End If
            Next

            'Determine value of Emergency Cycling ANI
            If .Field("EmergencyEnabled").ValueLong(RecordNr) = 1 And .Field("EmCyclingANI").ValueLong(RecordNr) = 1 _
                Then

                'Validate Entry Fields for DTMF, Selcall and MDC1200
                lngSignallingType = .Field("SignallingType").ValueLong(RecordNr)
                strMessage = String.Empty
                Select Case lngSignallingType
                    Case eNetworkSignallingTypes.enstDtmf
                        ' The new signalling ID in Value is used as the record number into the
                        ' system's ANI sequence table. An empty sequence there means cycling ANI
                        ' cannot be kept.
                        If Len6(.Field("DTMFANISequence").ValueString(CInt(Value))) = 0 Then
                            strMessage = TerminalSupportSoftwareResources.Properties.Resources.EmergencyAniIsEnabledButThisDtmfSystemDoesNotHaveAValidAniSequenceEmergencyAniWillBeDisabledIfYouCon
                        End If
                    Case eNetworkSignallingTypes.enstSelcall
                        If Len6(.Field("FreeFormSequence5").ValueString(CInt(Value))) = 0 Then
                            strMessage = TerminalSupportSoftwareResources.Properties.Resources.EmergencyAniIsEnabledButThisSelcallSystemDoesNotHaveAValidAniSequenceEmergencyAniWillBeDisabledIfYou
                        End If
                    Case eNetworkSignallingTypes.enstMDC1200
                        If Len6(.Field("DSDBM_MDC1200_ANI_SEQUENCE_HEX").ValueString(CInt(Value))) = 0 Then
                            strMessage = TerminalSupportSoftwareResources.Properties.Resources.EmergencyAniIsEnabledButThisMdc1200SystemDoesNotHaveAValidAniSequenceEmergencyAniWillBeDisabledIfYou
                        End If
                End Select

                'Set Emergency Cycling ANI to "Disabled" if enabled and messagebox shown.
                If Len6(strMessage) > 0 Then
                    If objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.Information) = MsgBoxResult.No Then
                        Return False
                    End If
                    .Field("EmCyclingANI").ValueLong(RecordNr) = 0
                End If


            End If


            ' The new ID is stored before the repeat interval is refreshed, so that refresh sees
            ' the new signalling ID rather than the old one.
            .Field("21.NetworkSignallingID").ValueLong(RecordNr) = Value
            ' The repeat interval is refreshed only for a selcall callout with callout number 1.
            If .Field("EmCalloutType").ValueLong(RecordNr) = eSelectableTypes.ieSelcall AndAlso _
                .Field("EmCalloutNumber").ValueLong(RecordNr) = 1 Then

                ' The signalling id has changed, so update the repeat interval too
                modvalEmergency.ValidateRepeatInterval1(objTier, "EmCalloutRepeatInterval", RecordNr)

            End If

            ' These acknowledge and tone-blanking settings are reset to their defaults whenever
            ' the ID changes. The array holds 13 names, indexed 0 to 12.
            vntArrayFields = New String() {"AutoAckType", "AutoAckDelay", "ExpectAck", "SelcallRMRAcknowledge", _
                                            "SelcallRMRAlert", "SelcallRMRCallClear", "ToneBlankingTimer", _
                                            "DeferredCalling_t9k", "NetworkPreemphasiseSignalling_t9k", _
                                            "NoAckRetryNumber", "WaitForAckTime", _
                                            "ToneBlankingDeactivationTimer", "NetworkToneBlanking"}

            For lngCount = LBound6(vntArrayFields, 1) To UBound6(vntArrayFields, 1)
                ofldDestination = .Field(vntArrayFields(lngCount))
                ofldDestination.ResetToDefault(RecordNr)

            Next

        End With

        Return blnReturn

    End Function

    Public Function ValidateSignallingOnPTTPress(objTier As Itier, value As Object, recordNr As Integer) As Boolean

        Dim strMessage As String = String.Empty
        Dim blnReturn As Boolean = True

        With objTier.CurrentProvider
            Select Case value
                Case eSignallingOnPttPress.enspNone
                    .Field("SuppressPTTPressWhenBusy_t9k").ValueLong(recordNr) = dsdbm_enable_t.DSDBM_DISABLED
                ' Priority signalling on PTT press needs the network type to be selcall. Choosing
                ' None also turns off suppress-when-busy, and other values are accepted unchanged.
                Case eSignallingOnPttPress.enspPriority
                    'If Priority on the press check that selcall is selected as network signalling
                    If .Field("SignallingType").ValueLong(recordNr) <> eNetworkSignallingTypes.enstSelcall Then
                        strMessage = TerminalSupportSoftwareResources.Properties.Resources.ThisOptionIsOnlyAvailableWhenTheNetworkSignallingTypeIsSetToSelcall
                        objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation)
                        Return False
                    End If
            End Select

        End With

        Return blnReturn

    End Function


End Module
