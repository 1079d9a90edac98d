Imports Types
Imports TerminalSupportSoftwareResources.Properties

Module modvalKeySettings

    ''' <summary>
    ''' Checks one function-key choice as it is assigned. value is the key function code. Returns
    ''' False only for the scanning and backlight rules; the other cases only warn.
    ''' </summary>
    Public Function ValidateFunctionKeys(ByVal tier As Types.Itier, ByVal uiid As String, ByVal value As Integer, ByVal recordNumber As Integer) As Boolean
        Dim SigCount39 As Integer = Nothing
        Dim SigCount46 As Integer = Nothing
        Dim LoopNo As Integer = Nothing
        Dim blnMessage As Boolean = Nothing

        Dim prov As Iprovider = Nothing

        prov = tier.CurrentProvider
        Select Case value
            ' Network preset call: the choice is always accepted, and the messages below are
            ' advisory.
            Case 17 'Call network preset
                SigCount39 = prov.Field("ToneSigSystemID").RecordCount
                SigCount46 = prov.Field("DTMFNetworkSigSystemID").RecordCount

                'for tone......
                'at least one sig system has to be capable of network call
                If SigCount39 < 1 And SigCount46 < 1 Then
                    ' No tone or DTMF system exists, so the warning is shown and the key is still
                    ' allowed.
                    tier.Messenger.MsgBox(Resources.ThisOptionIsNotValidAsThereAreNoDtmfOrSelcallSystemsDefinedEitherDefineASystemWithNetworkPresetCalls, MsgBoxStyle.Exclamation)
                Else
                    'But also each system defined has to have at least one section complete 
                    'Loop through all tone systems checking
                    blnMessage = False
                    For LoopNo = 1 To SigCount39
                        ' A tone system qualifies only if it has at least one populated
                        ' free-format sequence.
                        If modPhoenixCommon.CountPopulatedFreeFormatSequencesForSigSys(tier, prov.Items(29).Fields("SignalSystemId").ValueLong(LoopNo)) = 0 Then
                            blnMessage = True
                            Exit For
                        End If
                    Next LoopNo
                    'And Loop through all DTMF systems checking
                    For LoopNo = 1 To SigCount46
                        ' A DTMF system qualifies if any of its four network sequences is
                        ' non-empty.
                        If String.IsNullOrEmpty(prov.Field("DTMFNetworkSequence1").ValueString(LoopNo)) _
                        AndAlso String.IsNullOrEmpty(prov.Field("DTMFNetworkSequence2").ValueString(LoopNo)) _
                        AndAlso String.IsNullOrEmpty(prov.Field("DTMFNetworkSequence3").ValueString(LoopNo)) _
                        AndAlso String.IsNullOrEmpty(prov.Field("DTMFNetworkSequence4").ValueString(LoopNo)) Then
                            blnMessage = True
                            Exit For
                        End If
                    Next LoopNo
                    ' A single warning is shown, however many systems fail.
                    If blnMessage = True Then
                        tier.Messenger.MsgBox(Resources.OneOrMoreSelectiveSystemsInUseDoNotHaveAnyNetworkPresetCallsDefinedThisFunctionKeyOptionMayNotWorkAs, MsgBoxStyle.Exclamation)
                    End If
                End If


            ' Emergency keys warn once if any network lacks emergency mode, and are still
            ' accepted.
            Case 8, 60, 61 'Start or put in emergency mode

                'If any network in the project does not have emergency mode enabled 
                'then output a warning message.
                For LoopNo = 1 To prov.Field("NetworkID").RecordCount
                    ' Any value other than 1 counts as not enabled.
                    If prov.Field("EmergencyEnabled").ValueLong(LoopNo) <> 1 Then
                        tier.Messenger.MsgBox(Resources.OneOrMoreNetworksDoNotHaveEmergencyModeEnabledThisMayResultInTheFunctionKeyHavingNoEffect, MsgBoxStyle.Exclamation)
                        Exit For
                    End If
                Next LoopNo


            Case 10, 30   'Scanning/Monitoring
                ' Scanning keys are refused when hidden channels are on and every channel is
                ' already a member.
                If prov.Field("HiddenChannels_t9k").ValueLong(1) = 1 Then
                    If modProjectGlobals.AllChannelsAreMembers(tier) = True Then
                        tier.Messenger.MsgBox(Resources.FunctionKeysCanNotBeAssignedToActivateScanningOrScanningnuisanceDeleteWhenAllOfTheChannelsAreInclude, MsgBoxStyle.Exclamation)
                        Return False
                    End If
                End If


            Case 3, 5   'Backlight Timer/Backlight Timer toggle


                ' Backlight keys need BacklightMode 1. The field label and a line break fill the
                ' two message placeholders.
                If prov.Field("BacklightMode").ValueLong(1) <> 1 Then
                    Dim strFieldName As String = tier.Messenger.GetFieldLabel(uiid)
                    Dim strMessage As String = String.Format(Resources.YouCanOnlySet_Tk0_ToBacklightingTimerOrBacklightTimertoggle_Tk1_WhenTheBacklightModeIsWithActivity, strFieldName, Environment.NewLine)
                    tier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation)

                    Return False
                End If

        End Select

        prov = Nothing

        Return True
    End Function

    ''' <summary>
    ''' Re-checks every assigned function key before saving. It stops at the first failing key, so
    ''' only one message is shown.
    ''' </summary>
    Public Function FunctionKeysFinalValidation(ByRef objTier As Types.Itier) As Boolean

        Dim lngKeySetting As Integer
        Dim lngLoop As Integer
        Dim strMessage As String = String.Empty
        Dim blnResult As Boolean = True
        Dim prov As Iprovider
        prov = objTier.CurrentProvider
        'Loop through Function Keys. Alarm if group members options
        'are selected, but channels do not have group members.
        For lngLoop = 1 To prov.Items(15).RecordCount

            'Get the current key setting
            lngKeySetting = prov.Field("FunctionKey" & lngLoop).ValueLong(1)

            'Test the current key setting
            Select Case lngKeySetting
                ' These checks run only when at most one channel has group members.
                Case 10, 30     'Scanning/monitoring
                    'If none or only one channel has group members, create failure message.
                    If modProjectGlobals.MultipleChannelMembers(objTier) = False Then

                        'A Function Key requiring Channel Group Members has been set
                        'to Scanning or Scan Nuisance Delete. As only one Channel
                        'exists with Scan Group Members, this function may not work as expected.
                        'The channel has No Scan Groups defined. If Scan Group Members are 
                        '(STAR) specified values the function may not work as expected.

                        'CQ00265976 - Need to know whether there is just one channel
                        'in the project or not 
                        If prov.Field("ChannelID_t9k").RecordCount < 2 Then
                            ' With fewer than two channels, scanning cannot work at all.
                            strMessage = _
                            Resources.ScanningRequiresAtLeastTwoChannelsInTheChannelsFormYouMustAddAnotherChannelInTheChannelsFormToEnable

                            objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation)

                            Return False

                        Else

                            ' ScanType 0 means no scan group membership, so scanning is refused.
                            If prov.Field("ScanType_t9k").ValueLong(1) = 0 Then
                                'no group membership has been specified therefore no scanning
                                strMessage = Resources.ThereMustBeAtLeastTwoChannelsInTheScanGroupMembersToActivateScanningYouMustAddAnotherChannelToTheGro
                                objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation)
                                'completely exit function because we know the other option will result in anomalies with the scanning
                                Return False
                            End If

                            'Check to see if the scanning is still unset. This is a problem if there 
                            'are hidden channels, as we are wanting to scan the hidden channels.
                            'don't want to do this check id current channel is a hidden channel
                            'scaninguseCurentChan was flagged c/w hidden channels so that the
                            'scan group would include current channel 
                            If prov.Field("HiddenChannels_t9k").ValueLong(1) <> 1 Then
                                ' Without hidden channels, the current channel must be included in
                                ' the scan for scanning to be allowed.
                                If prov.Field("ScanInclCurrentChan_t9k").ValueLong(1) <> 1 Then
                                    strMessage = Resources.ThereMustBeAtLeastTwoScanGroupMembersToActivateScanningYouMustAddAnotherChannelToTheGroupMembershipL
                                    objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation)
                                    Return False
                                End If
                            End If
                        End If

                    End If

                    ' This applies to every scanning key, whether or not the checks above ran. It
                    ' is the same rule ValidateFunctionKeys applies on assignment.
                    If prov.Field("HiddenChannels_t9k").ValueLong(1) = 1 _
                    AndAlso modProjectGlobals.AllChannelsAreMembers(objTier) Then
                        strMessage = Resources.FunctionKeysCanNotBeAssignedToActivateScanningOrScanningnuisanceDeleteWhenAllOfTheChannelsAreInclude
                        objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation)
                        Return False
                    End If

            End Select
        Next lngLoop
        prov = Nothing
        Return blnResult

    End Function

End Module
