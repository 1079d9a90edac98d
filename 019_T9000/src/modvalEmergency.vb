Option Explicit On
Imports Types
Imports XpaCore

Module modvalEmergency
    Function ValidateEmCyclingType(ByVal objTier As Itier, ByVal strUIID As String, ByVal vntValue As Object, ByVal lngRecordNr As Integer) As Boolean
        Dim lngNetworNr As Integer
        Dim strMessage As String = String.Empty
        Dim bReturn As Boolean = True
        With objTier.CurrentProvider
            ' The network number is read from record 1 and then used to index
            ' EmergencyEnabled. SignallingType is read at lngRecordNr instead.
            lngNetworNr = .Field("CurrentNetworkNr").ValueLong(1)
            ' Only cycling type 1 is checked. Every other value is accepted.
            Select Case CInt(vntValue)
                Case 1 'Infinite
                    'for non Selcall networks, Infinite is ok
                    If .Field("SignallingType").ValueLong(lngRecordNr) <> 1 Then      '1=Selcall
                        ' Non-Selcall networks get an information note only when emergency is
                        ' enabled, and the value is accepted either way.
                        If .Field("EmergencyEnabled").ValueLong(lngNetworNr) = 1 Then
                            strMessage = TerminalSupportSoftwareResources.Properties.Resources.TheCurrentNetworkDoesNotUseSelcallSignallingThereforeEmergencyCyclingCannotBeResetRemotelyConsiderUs
                            objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
                        End If
                    Else    'Selcall
                        strMessage = TerminalSupportSoftwareResources.Properties.Resources.SettingTheCyclingTypeToContinuousWillResultInAnInfiniteNumberOfTransmissionsIfNoAcknowledgementIsRec
                        ' For Selcall the user must confirm. Answering No rejects the value.
                        If objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Information + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                            Return False
                        End If
                    End If
            End Select
        End With
        Return bReturn
    End Function
    'Winscan 19 / 20
    Function ValidateEmergencyEnabled(ByVal objTier As Itier, ByVal strUIID As String, ByVal vntValue As Object, ByVal lngRecordNr As Integer) As Boolean
        'This validation routine will first determine if the current network is set to be the emergency network
        'it will then test if another network is set to be the emergency network.  Because you cannot have more than one network set as the
        ' emergency network, we will there for deny our attempt to enable emergency on our selected network.

        Dim lngRecordNumber As Integer
        Dim lngLoop As Integer
        Dim lngCurrentNetworkID As Integer
        Dim lngTestNetworkID As Integer
        Dim strChannel As String = String.Empty
        Dim strMessage As String = String.Empty
        Dim bReturn As Boolean = True
        Dim strChannelLabel As String
        Dim lngChannelNumber As Integer

        With objTier.CurrentProvider
            ' Only disabling is checked. Enabling (any non-zero value) passes straight through
            ' with True.
            If CInt(vntValue) = 0 Then  'we are turning off em
                lngCurrentNetworkID = .Field("NetworkID").ValueLong(lngRecordNr)
                ' The tx cycling reset runs after the conflict check below, so it is applied
                ' only when the disable is accepted. It is indexed by lngRecordNr.
                For lngLoop = 1 To .Field("EmChannelType").RecordCount

                    If lngLoop <> lngRecordNr Then 'make sure we do not check the current network, it will always be enabled at this point
                        If .Field("EmergencyEnabled").ValueLong(lngLoop) = 1 Then
                            ' Only networks whose emergency channel is dedicated (type 1) can
                            ' hold one of this network's channels.
                            If .Field("EmChannelType").ValueLong(lngLoop) = 1 Then  'if our test network uses em channel as dedicated then test

                                lngTestNetworkID = .Field("NetworkID").ValueLong(lngLoop)               'get the ID of our test network
                                strChannel = CStr(.Field("EmChannel").ValueLong(lngLoop))       'what channel number are we testing

                                For lngRecordNumber = 1 To .Field("ChannelID_t9k").RecordCount

                                    If strChannel = CStr(.Field("ChannelID_t9k").ValueLong(lngRecordNumber)) Then
                                        ' The disable is refused when the dedicated channel of
                                        ' another network belongs to the network being turned
                                        ' off.
                                        If .Field("ChannelNetworkID_t9k").ValueLong(lngRecordNumber) = lngCurrentNetworkID Then
                                            strMessage = TerminalSupportSoftwareResources.Properties.Resources.YouCanNotTurnOffEmergencyForThisNetworkBecauseItContainsChannel_WhichIsBeingUsedAsAnEmergencyDed
                                            ' Label and number come from Items(5) at the same
                                            ' record number as the matching ChannelID_t9k row.
                                            strChannelLabel = objTier.CurrentProvider.Items(5).Fields("ChannelLabel").ValueString(lngRecordNumber)
                                            lngChannelNumber = objTier.CurrentProvider.Items(5).Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(lngRecordNumber)
                                            ' The message arguments are the channel number, the
                                            ' channel label and the ID of the network that uses
                                            ' the channel.
                                            objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, lngChannelNumber.ToString, strChannelLabel,
                                                                     lngTestNetworkID.ToString)
                                            Return False
                                        End If
                                    End If
                                Next

                            End If
                        End If

                    End If

                Next lngLoop

                .Field("SIBTTxCyclingEnabled_t9k").ValueLong(lngRecordNr) = 0  'make sure the tx cycling enabled box gets reset

                ' This runs only when no other network depends on a channel here. It clears
                ' the dedicated-channel setup and sets cycling type 2.
                .Field("EmChannelType").ValueLong(lngRecordNr) = 0
                .Field("EmChannel").ValueLong(lngRecordNr) = 0
                .Field("EmCalloutType").ValueLong(lngRecordNr) = 0
                .Field("EmCyclingType").ValueLong(lngRecordNr) = 2

            End If
        End With

        Return bReturn
    End Function

    Function ValidateEmergencyANIEnabled(ByRef objTier As Itier, ByRef strUIID As String, ByRef vntValue As Object, ByRef lngRecordNr As Integer) As Boolean
        Dim lngSignallingID As Integer
        Dim eSignallingType As eNetworkSignallingTypes
        Dim bValidated As Boolean = True
        Dim strMessage As String = String.Empty

        With objTier.CurrentProvider
            ' Turning ANI off is always accepted. The check below runs only when ANI is
            ' being turned on.
            If CInt(vntValue) = 0 Then
                Return bValidated
            End If
            eSignallingType = .Field("SignallingType").ValueLong(lngRecordNr)
            lngSignallingID = .Field("NetworkSignallingID").ValueLong(lngRecordNr)
            Select Case eSignallingType
                Case eNetworkSignallingTypes.enstSelcall
                    ' ANI sequences are looked up by the signalling ID, not by the network
                    ' record number.
                    If String.IsNullOrEmpty(.Field("FreeFormSequence5").ValueString(lngSignallingID)) Then
                        strMessage = TerminalSupportSoftwareResources.Properties.Resources.YouCanNotEnableEmergencyAniForThisSelcallNetworkBecauseAnAniSequenceHasNotBeenDefinedPleaseDefineAnA
                        objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
                        bValidated = False
                    End If
                Case eNetworkSignallingTypes.enstDtmf
                    If String.IsNullOrEmpty(.Field("DTMFANISequence").ValueString(lngSignallingID)) Then
                        strMessage = TerminalSupportSoftwareResources.Properties.Resources.YouCanNotEnableEmergencyAniForThisDtmfNetworkBecauseAnAniSequenceHasNotBeenDefinedPleaseDefineAnAniS
                        objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
                        bValidated = False
                    End If
                ' Any other signalling type is rejected without a message.
                Case Else
                    bValidated = False
            End Select
        End With

        Return bValidated
    End Function

    Function ValidateRepeatInterval(ByVal objTier As Itier, ByVal strUIID As String, ByVal lngValue As Integer) As Boolean

        Dim strFieldLabel As String = String.Empty
        Dim strMessage As String = String.Empty
        Dim vntReturn As Boolean = True
        ' The minimum is checked first, so a value below 5000 shows only this message. For
        ' example, 4000 and 4500 both fail here.
        If lngValue < 5000 Then
            vntReturn = False
            strMessage = TerminalSupportSoftwareResources.Properties.Resources.The_Tk0_MustBeGreaterThan_Tk1_
            strFieldLabel = objTier.Messenger.GetFieldLabel(strUIID)
            objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, strFieldLabel, CStr(5000))
            ' Exit Function returns the function's own value, which is False, not vntReturn.
            Exit Function
        End If

        ' Values must be whole thousands, so 6000 passes and 5500 fails.
        If lngValue Mod 1000 <> 0 Then
            vntReturn = False
            strMessage = TerminalSupportSoftwareResources.Properties.Resources.The_Tk0_MustHaveAStepOf_Tk1_
            strFieldLabel = objTier.Messenger.GetFieldLabel(strUIID)
            objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, strFieldLabel, CStr(1000))
            Exit Function
        End If

        Return vntReturn

    End Function
    Public Function ValidateRepeatInterval1(ByRef objTier As Types.Itier, ByRef UIID As String, ByRef RecordNr As Integer) As Boolean

        'In Mobile 6.33 repeat interval is set to gap time + tone time + some extra
        'The gap time and tone time are taken from either the Selcall or DTMF tables

        Dim lngTones As Integer
        Dim lngSpecificGapTime As Integer
        Dim lngSpecificToneTime As Integer
        Dim lngLoop As Integer, lngSignallingID As Integer

        With objTier.CurrentProvider
            lngSignallingID = .Field("NetworkSignallingID").ValueLong(RecordNr)

            Select Case .Field("SignallingType").ValueLong(RecordNr)
                ' AutoCall and MFSK leave gap and tone at 0, so they always end up with the
                ' floor of 200.
                Case eNetworkSignallingTypes.enstAutoCall '0 = RBds
                    'Winscan 19
                Case eNetworkSignallingTypes.enstSelcall '1 = Selcall
                    ' The table row is found by matching the signalling ID. The loop index is
                    ' then used as that row.
                    For lngLoop = 1 To .Field("SignalSystemId_t9k").RecordCount
                        If .Field("SignalSystemId_t9k").ValueLong(lngLoop) = lngSignallingID Then
                            Exit For
                        End If
                    Next lngLoop
                    lngSpecificGapTime = .Field("GapPeriod").ValueLong(lngLoop)
                    lngSpecificToneTime = .Field("TonePeriod").ValueLong(lngLoop)
                    ' Codes outside 1 to 7 are kept as the raw TonePeriod value.
                    Select Case lngSpecificToneTime
                        'Values are defined as per Winscan14 Spec para. 3.27
                        Case 1 'short
                            lngSpecificToneTime = 20
                        Case 2 'standard
                            lngSpecificToneTime = 33
                        Case 3 '2.5/s
                            lngSpecificToneTime = 40
                        Case 4 '3.3/s
                            lngSpecificToneTime = 50
                        Case 5 '4/s
                            lngSpecificToneTime = 60
                        Case 6 '5/s
                            lngSpecificToneTime = 70
                        Case 7 'long
                            lngSpecificToneTime = 100
                    End Select
                Case eNetworkSignallingTypes.enstDtmf
                    'DTMF
                    For lngLoop = 1 To .Field("DTMFNetworkSigSystemID").RecordCount
                        If .Field("DTMFNetworkSigSystemID").ValueLong(lngLoop) = lngSignallingID Then
                            Exit For
                        End If
                    Next lngLoop
                    lngSpecificGapTime = .Field("DTMFIntertoneGap").ValueLong(lngLoop)
                    lngSpecificToneTime = .Field("DTMFStandardTonePeriod").ValueLong(lngLoop)
                Case eNetworkSignallingTypes.enstMFSK
            End Select

            ' The repeat interval is three gaps plus one tone, with a floor of 200. For
            ' example, gap 40 with tone code 2 (33) gives 153, which is raised to 200. Gap 60
            ' with code 4 (50) gives 230.
            lngTones = ((3 * lngSpecificGapTime) + lngSpecificToneTime)
            If lngTones < 200 Then
                lngTones = 200
            End If

            ' This writes the derived value straight into the field named by UIID. The
            ' function never rejects, so it always returns True.
            .Field(UIID).ValueLong(RecordNr) = lngTones
        End With
        Return True
    End Function

    Public Function ValidateChannelID(ByRef objTier As Types.Itier, ByRef UIID As String, ByRef Value As Object, ByRef RecordNr As Integer) As Boolean
        Dim lngTrackerID As Integer
        Dim lngBase As Integer
        Dim ChannelsDBM As IdbItem
        Dim NetworksDBM As IdbItem
        Dim strMessage As String = String.Empty

        With objTier.CurrentProvider
            ChannelsDBM = .Items(21)
            NetworksDBM = .Items(53)

            lngTrackerID = .Field("ChannelID_t9k").ValueLong(RecordNr)
            For lngBase = 1 To ChannelsDBM.RecordCount
                ' The same index lngBase is used for both Items(21) and Items(53), so their
                ' rows are taken to line up. A channel is locked if any emergency-enabled row
                ' uses it as a dedicated channel (type 1) through its tracker ID.
                If (ChannelsDBM.Fields("EmergencyEnabled").ValueLong(lngBase) = 1) AndAlso ((NetworksDBM.Fields("ChannelType").ValueLong(lngBase) = 1) And (NetworksDBM.Fields("ChannelIDTracker").ValueLong(lngBase) = lngTrackerID)) Then
                    strMessage = TerminalSupportSoftwareResources.Properties.Resources.YouCanNotChangeTheNetworkThisChannelBelongsToBecauseItIsBeingUsedAsAnEmergencyDedicatedChannel
                    objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
                    Return False
                End If
            Next lngBase

        End With
        ChannelsDBM = Nothing
        NetworksDBM = Nothing
        Return True
    End Function
    Function ValidateEmChannel(ByRef objTier As Itier, ByRef UIID As String, ByRef Value As Object, ByRef RecordNr As Integer) As Boolean
        Dim lngTrackerID As Integer
        Dim i As Integer
        Dim strMessage As String = String.Empty
        Dim bValid As Boolean = True

        ' An empty value means no dedicated channel, and it is accepted without checks.
        If String.IsNullOrEmpty(CStr(Value)) Then
            Return bValid
        End If

        With objTier.CurrentProvider
            ' Only the first channel whose tracker ID equals Value is examined. If none
            ' matches, the value is accepted.
            For i = 1 To .Field("5.ChannelIDTracker").RecordCount
                lngTrackerID = .Field("5.ChannelIDTracker").ValueLong(i)
                If lngTrackerID = CInt(Value) Then
                    ' A Tx power of 0 (off) is allowed only after the user answers Yes.
                    If .Field("TxPower_t9k").ValueLong(i) = 0 Then
                        strMessage = TerminalSupportSoftwareResources.Properties.Resources.TheChannelYouAreTryingToUseHasATxPowerSettingOfOffDoYouStillWantToUseTheChannel
                        If objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Information + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                            Return False
                        End If
                    End If
                    ' A channel on another network is allowed only after the user confirms. No
                    ' rejects the value.
                    If .Field("5.ChannelNetworkIdUI").ValueLong(i) <> .Field("NetworkID").ValueLong(RecordNr) Then
                        strMessage = TerminalSupportSoftwareResources.Properties.Resources.ThisChannelIsOnADifferentNetworkTheEmergencySequenceCalloutAndCyclingOptionsForTheDedicatedChannelsN
                        If objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Information + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                            Return False
                        End If
                    End If
                    Exit For
                End If
            Next
        End With
        Return bValid
    End Function

End Module
