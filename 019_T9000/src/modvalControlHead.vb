Imports Types

Module modvalControlHead

    ' Purpose : Validates whether or not the attached control head is compatible with the programming record.

    ' Inputs  : objTier - Current tier object.

    ' Outputs : Returns TRUE if the attached control head is compatible with the programming
    '           record, FALSE if it is not.
    '
    ' Assumptions: The programming record is loaded on the provider contained in the Tier.
    ' ****************************************************************************************
    Public Function IsValidDataForControlHead(ByVal objTier As Types.Itier) As Boolean

        ' Get base Radio Platform from message
        Dim radioPlatform As String = objTier.Messenger.GetLastDecodedConfigData.ControlHead

        ' Perform base platform specific validation
        IsValidDataForControlHead = False
        ' An unknown head is treated as TMAC2, so it passes with no checks rather than being
        ' rejected.
        If radioPlatform = "Unknown" Then
            ' May be ACIM or PCIM Archlog, assume TMAC2
            radioPlatform = "TMAC2"
        End If
        ' Only TMAC5 is checked. TMAC6 and any platform not listed reach the final Return True, so
        ' they are accepted.
        Select Case radioPlatform
            Case "TMAC1"
                ' Nothing to validate
                Return True
            Case "TMAC5"
                ' Perform Cyclops Radio validation
                If ValidateCyclopsRadio(objTier) = False Then
                    ' The function result was set to False above, so leaving here reports the head
                    ' as incompatible.
                    Exit Function
                Else
                    Return True
                End If
            Case "TMAC2"
                ' Nothing to validate
                Return True
            Case "TMAC4"
                ' Nothing to validate yet
                Return True
            Case "TMAC6"
                ' Nothing to validate yet
        End Select
        Return True
    End Function

    ''' <summary>
    ''' Each warning offers Yes, No or Cancel. Yes goes on to the next check. No skips the remaining
    ''' checks but still returns True. Only Cancel makes this return False. All reads are against
    ''' the record loaded on the tier's current provider.
    ''' </summary>
    Private Function ValidateCyclopsRadio(ByVal objTier As Types.Itier) As Boolean
        Dim i As Integer
        Dim j As Integer
        Dim messageText As String
        Dim cyclopsPresent As Boolean
        Dim OtherPresent As Boolean
        Dim msgResult As MsgBoxResult
        Dim IOField As Types.IdbField
        Dim ProgIOActionIndex As Integer
        Dim Provider As Types.Iprovider
        Dim ProgIOActionType As String
        Dim ProgIOActionKey As String
        Dim UpdateUIOnFieldChange As Boolean
        Dim callerMessage As String = TerminalSupportSoftwareResources.Properties.Resources.TheFollowingErrorOccurredWhileProgrammingTheRadio
        Dim msgInstructionText As String = TerminalSupportSoftwareResources.Properties.Resources.DisplaySubsequentErrorMessages
        messageText = String.Empty
        ' Starts as Yes so the checks run even when no warning has been shown yet.
        msgResult = MsgBoxResult.Yes
        Provider = objTier.CurrentProvider
        cyclopsPresent = False
        OtherPresent = False
        ProgIOActionType = String.Empty
        ProgIOActionKey = String.Empty
        ValidateCyclopsRadio = False
        ' The caller's UI-update setting is saved here and restored in Finally, even if a field
        ' read throws. Updates are turned off while fields are read.
        UpdateUIOnFieldChange = Provider.UpdateUIOnFieldChange
        Try
            Provider.UpdateUIOnFieldChange = False
            ' Check the Channel ID list to decide whether there's at least one channel Id in the "Other" range or the "Cyclops" range
            For i = 1 To Provider.Items(5).RecordCount
                If IsCyclopsChannelID(Provider.Field("ChannelID_t9k").ValueLong(i)) Then
                    cyclopsPresent = True
                Else
                    OtherPresent = True
                End If
            Next
            If Not cyclopsPresent Then
                ' The attached radio is a Cyclops.  But there are no channel IDs of 9 or less in the Channel ID list to handle Cyclops channel IDs.
                messageText = TerminalSupportSoftwareResources.Properties.Resources.Tk0__Tk1_OnlyChannelsWithAnIdInTheRange0To_Tk2_AreValidForTheAttachedRadioAtLeastOneChannelMustBeInT
                ' The 9 shown to the user must match the limit in IsCyclopsChannelID.
                msgResult = objTier.Messenger.MsgBox(messageText, vbYesNoCancel + vbInformation, _
                        New String() {callerMessage, vbNewLine & vbNewLine, (9).ToString(), vbNewLine & vbNewLine, msgInstructionText})
            ElseIf OtherPresent Then
                ' The attached radio is a Cyclops.  But there are channel Ids OUTSIDE of the Cyclops range in the channel Id list.
                messageText = TerminalSupportSoftwareResources.Properties.Resources.Tk0__Tk1_ChannelIdsInTheRange_Tk2_To_Tk3_AreNotValidForTheAttachedRadioChannelSelectionWillBeLimited
                ' The range shown runs from 10, one above the Cyclops limit, up to the field's
                ' Max.
                msgResult = objTier.Messenger.MsgBox(messageText, vbYesNoCancel + vbInformation, _
                        New String() {callerMessage, vbNewLine & vbNewLine, (10).ToString(), Provider.Field("ChannelID_t9k").Max.ToString(), _
                        (9).ToString(), vbNewLine & vbNewLine, msgInstructionText})
            End If
            If msgResult = vbYes And OtherPresent Then
                ValidateCyclopsRadio = False
                ' Check the Em Channel Ids for Cyclops channels that are serving the "Other" channels
                For i = 1 To Provider.Items("21").RecordCount
                    Dim EmChannelId As Integer
                    EmChannelId = CInt(Provider.Field("EmChannel").ValueLong(i))
                    ' A non-Cyclops emergency channel only raises a warning when its network ID is
                    ' also served by a Cyclops channel in the channel list.
                    If Not IsCyclopsChannelID(EmChannelId) Then
                        ' The EmChannel is an Other channel Id instead of a Cyclops one.  Check whether this is actually a problem.  In the Net-Channel mapping, is there an "other" channel serviced by a Cyclops channel and this particular network
                        ' id ?
                        For j = 1 To Provider.Items(5).RecordCount
                            If IsCyclopsChannelID(Provider.Field("ChannelID_t9k").ValueLong(j)) _
                            AndAlso Provider.Field("ChannelNetworkId_t9k").ValueLong(j) = Provider.Field("NetworkID").ValueLong(i) Then
                                messageText = TerminalSupportSoftwareResources.Properties.Resources.Tk0__Tk1_AnEmergencyChannelValueOf_Tk2_IsNotValidForTheAttachedRadioEmergencyModeMayNotWorkAsExpecte
                                msgResult = objTier.Messenger.MsgBox(messageText, vbYesNoCancel + vbInformation, _
                                        New String() {callerMessage, vbNewLine & vbNewLine, EmChannelId.ToString(), vbNewLine & vbNewLine, msgInstructionText})
                                ' Only one emergency-channel warning is shown per validation.
                                ValidateCyclopsRadio = True
                                Exit For
                            End If
                        Next
                    End If
                    If (ValidateCyclopsRadio) Then Exit For
                Next
            End If
            ' Check the ProgIO Actions which involve a channel Id
            If msgResult = vbYes And OtherPresent Then
                If IsProgIOActionInList("1108.Action", TerminalSupportSoftwareResources.Properties.Resources.HomeChannel, objTier) Then
                    Dim homeChannelID As Integer
                    ' Only the first record of the home channel parameter is checked.
                    homeChannelID = CInt(Provider.Field("ActionParamHomeChannel").ValueLong(1))
                    If Not IsCyclopsChannelID(homeChannelID) Then
                        messageText = TerminalSupportSoftwareResources.Properties.Resources.Tk0__Tk1_AProgrammableIoHomeChannelIdOf_Tk2_IsNotValidForTheAttachedRadioProgrammableIoChannelSelect
                        msgResult = objTier.Messenger.MsgBox(messageText, vbYesNoCancel + vbInformation, _
                                New String() {callerMessage, vbNewLine & vbNewLine, homeChannelID.ToString(), vbNewLine & vbNewLine, msgInstructionText})
                    End If
                End If
            End If
            If msgResult = vbYes And OtherPresent Then
                If IsProgIOActionInList("1108.Action", TerminalSupportSoftwareResources.Properties.Resources.PresetChannel, objTier) Then
                    ' Only the first record of the preset channel parameter is checked.
                    If Not IsCyclopsChannelID(CInt(Provider.Field("ActionParamPresetChannel").ValueLong(1))) Then
                        Dim presetChannelID As Integer
                        presetChannelID = CInt(Provider.Field("ActionParamPresetChannel").ValueLong(1))
                        messageText = TerminalSupportSoftwareResources.Properties.Resources.Tk0__Tk1_AProgrammableIoPresetChannelIdOf_Tk2_IsNotValidForTheAttachedRadioProgrammableIoChannelSele
                        msgResult = objTier.Messenger.MsgBox(messageText, vbYesNoCancel + vbInformation, _
                                New String() {callerMessage, vbNewLine & vbNewLine, presetChannelID.ToString(), vbNewLine & vbNewLine, msgInstructionText})
                    End If
                End If
            End If
            ' Check non-zero input groups, which compose the "Group" menu with communication options.  (A zero value on any of these three fields
            '  indicates no group defined, the options are greyed-out.  With a non-zero value the fields should consist of channel IDs
            '  for Conventional radios.
            ' GroupID field in Structure
            If msgResult = vbYes Then
                ' This check, and the scan preset check below, run even when every channel is in
                ' range. A zero group passes because IsCyclopsChannelID accepts 0.
                If Not IsCyclopsChannelID(Provider.Field("GroupID_t9k").ValueLong(1)) Then
                    messageText = TerminalSupportSoftwareResources.Properties.Resources.Tk0__Tk1_AGroupIdOf_Tk2_IsNotValidForTheAttachedRadioGroupOperationMayNotWorkAsExpected_Tk3__Tk4_
                    msgResult = objTier.Messenger.MsgBox(messageText, vbYesNoCancel + vbInformation, _
                            New String() {callerMessage, vbNewLine & vbNewLine, Provider.Field("GroupID_t9k").ValueLong(1).ToString(), vbNewLine & vbNewLine, msgInstructionText})
                End If
            End If
            ' Scan Preset Channel - Tx in Structure
            If msgResult = vbYes Then
                If Not IsCyclopsChannelID(Provider.Field("ScanPresetTxChannel_t9k").ValueLong(1)) Then
                    messageText = TerminalSupportSoftwareResources.Properties.Resources.Tk0__Tk1_AGroupWithAPresetTxChannelId_Tk2_IsNotValidForTheAttachedRadioGroupOperationMayNotWorkAsExp
                    msgResult = objTier.Messenger.MsgBox(messageText, vbYesNoCancel + vbInformation, _
                            New String() {callerMessage, vbNewLine & vbNewLine, Provider.Field("ScanPresetTxChannel_t9k").ValueLong(1).ToString(), vbNewLine & vbNewLine, msgInstructionText})
                End If
            End If
            ' Group-Channel List, consisting of input group members in the "Group" menu, excluding the "Home" channel
            If msgResult = vbYes And OtherPresent Then
                ' Only the first out-of-range group member is reported.
                For i = 1 To Provider.Field("GroupChannelUI_t9k").RecordCount
                    If Not IsCyclopsChannelID(CInt(Provider.Field("GroupChannelUI_t9k").ValueLong(i))) Then
                        Dim GroupMemberId As Integer = CInt(Provider.Field("GroupChannelUI_t9k").ValueLong(i))
                        messageText = TerminalSupportSoftwareResources.Properties.Resources.Tk0__Tk1_AGroupMemberWithAChannelId_Tk2_IsNotValidForTheAttachedRadioGroupOperationMayNotWorkAsExpec
                        msgResult = objTier.Messenger.MsgBox(messageText, vbYesNoCancel + vbInformation, _
                                New String() {callerMessage, vbNewLine & vbNewLine, GroupMemberId.ToString(), vbNewLine & vbNewLine, msgInstructionText})
                        Exit For
                    End If
                Next
            End If
            ' GPS polling response channel
            If msgResult = vbYes And OtherPresent Then
                If Not IsCyclopsChannelID(CInt(Provider.Field("GPSPollResponseChannel").ValueLong(1))) Then
                    Dim GpsPollChannelValue As Integer
                    GpsPollChannelValue = CInt(Provider.Field("GPSPollResponseChannel").ValueLong(1))
                    messageText = TerminalSupportSoftwareResources.Properties.Resources.Tk0__Tk1_AGpsChannelIdOf_Tk2_IsNotValidForTheAttachedRadioGpsOperationMayNotWorkAtExpected_Tk3__Tk4_
                    msgResult = objTier.Messenger.MsgBox(messageText, vbYesNoCancel + vbInformation, _
                            New String() {callerMessage, vbNewLine & vbNewLine, GpsPollChannelValue.ToString(), vbNewLine & vbNewLine, msgInstructionText})
                End If
            End If
            If msgResult = vbYes And OtherPresent Then
                IOField = Provider.Field("1108.Action")
                ProgIOActionIndex = 0
                For i = 1 To IOField.RecordCount
                    ProgIOActionType = IOField.ValueString(i)
                    ProgIOActionKey = objTier.ProgIODefinitions.GetDigitalIOActionKey(ProgIOActionType, True)
                    ' Matches are counted, not distinct keys. Five matching actions raise the
                    ' warning, even if some keys repeat.
                    If (StrComp(ProgIOActionKey, "BCD_INPUT_0") = 0) Or _
                       (StrComp(ProgIOActionKey, "BCD_INPUT_1") = 0) Or _
                       (StrComp(ProgIOActionKey, "BCD_INPUT_2") = 0) Or _
                       (StrComp(ProgIOActionKey, "BCD_INPUT_3") = 0) Or _
                       (StrComp(ProgIOActionKey, "BCD_INPUT_4") = 0) Then
                        ProgIOActionIndex = ProgIOActionIndex + 1
                        ' The BCD warning appears once the fifth matching action is found. After
                        ' that the loop stops.
                        If ProgIOActionIndex = 5 Then
                            messageText = TerminalSupportSoftwareResources.Properties.Resources.Tk0__Tk1_ChannelIdsInTheRange_Tk2_To_Tk3_AreNotValidViaProgrammableIoBcdLinesProgrammableIoChannelSe
                            msgResult = objTier.Messenger.MsgBox(messageText, vbYesNoCancel + vbInformation, _
                                    New String() {callerMessage, vbNewLine & vbNewLine, (10).ToString(), Provider.Field("ChannelID_t9k").Max.ToString(), _
                                    vbNewLine & vbNewLine, msgInstructionText})
                            Exit For
                        End If
                    End If
                Next
                IOField = Nothing

            End If

            ' Any answer except Cancel, including when no warning was shown, accepts the record.
            ValidateCyclopsRadio = Not (msgResult = vbCancel)

        Finally
            ' This restore runs on every exit path, so the provider's UI-update setting is never
            ' left turned off.
            Provider.UpdateUIOnFieldChange = UpdateUIOnFieldChange
        End Try
    End Function

    ''' <summary>
    ''' Every value of 9 or less counts as in range, including 0 and negative numbers. For example,
    ''' 0, 9 and -1 pass, while 10 fails.
    ''' </summary>
    Private Function IsCyclopsChannelID(ByVal channelID As Integer) As Boolean
        ' Answers question whether a channelID value is in the channel I.D range for the Cyclops radio
        IsCyclopsChannelID = (channelID <= 9)
    End Function

End Module
