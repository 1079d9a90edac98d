Imports Types

Friend Module modvalTM9000FormValidation
    ''' <summary>
    ''' The form name is upper-cased before matching, so case does not matter. Names not listed go
    ''' to delegateTier's validator unchanged.
    ''' </summary>
    Public Function FormValidationByFormName(ByVal formName As String, ByVal tier As Itier, ByVal delegateTier As Itier, ByVal closingForm As Boolean, ByVal isParentNavigatorChange As Boolean) As Boolean
        Dim blnIsValid = True
        Dim currentNetworkNr As Integer
        Dim signallingType As Integer

        Select Case UCase(formName)
            ' These pages need no checks of their own and always pass.
            Case "USRCTL16WAYSELECTOR"
                Return True

            Case "USRCTLADVANCEDAPCO"
                Return True

            Case "USRCTLALERTSAPCO"
                Return True

            Case "USRCTLAPCOP25COMMON"
                ' The virtual inhibit list is copied to raw data only after the encryption
                ' settings pass. On failure this case falls through and returns False.
                blnIsValid = gobjLocalTier.Encryption.OnValidateForm(tier, closingForm)
                If blnIsValid Then
                    gobjLocalTier.ChannelProfile.TransferVirtualInhibitListDataToRaw(tier)
                    Return True
                End If

            Case "USRCTLAUDIOSERVICESAPCO"
                Return True

            Case "USRCTLECONOMYAPCO"
                Return True

            Case "USRCTLSPECIFICATIONSAPCO"
                Return True

            Case "USRCTLSTARTUPAPCO"
                Return True

            Case "USRCTLUIPREFERENCESAPCO"
                Return True

            Case "USRCTLUIPREFERENCESAPCOPORTABLE"
                Return True

            Case "USRCTLZONESAPCO"
                Return gobjLocalTier.Zones.OnValidateForm(tier, delegateTier, closingForm)

            Case "USRCTLSCANGROUPSAPCO"
                If Not gobjLocalTier.ScanGroups.FormValidation(tier) Then
                    Return False
                End If
                ' The local scan group check runs first. The base page check then runs with
                ' isParentNavigatorChange forced to False.
                Return delegateTier.Validator.FormValidationByFormName("usrctlScanGroups", closingForm, False)

            Case "USRCTLNETWORKSAPCO"
                blnIsValid = gobjLocalTier.ChannelProfile.OnValidateForm(tier, delegateTier, closingForm)
                If blnIsValid Then
                    Return gobjLocalTier.ChannelProfile.IsDynamicAliasValidAccrossAllNetworks(tier)
                End If

            Case "USRCTLCHANNELSAPCO"
                Return gobjLocalTier.Channels.OnValidateForm(tier, delegateTier, closingForm, isParentNavigatorChange)

            Case "USRCTLTALKGROUPSAPCO"
                Return gobjLocalTier.TalkGroups.OnValidateForm(tier, closingForm)

            Case "USRCTLPHONECALLLISTSAPCO"
                Return gobjLocalTier.PhoneCallLists.OnValidateForm(tier)

            Case "USRCTLSITELISTSAPCO"
                Return gobjLocalTier.SiteLists.OnValidateForm(tier, closingForm)

            Case "USRCTLAPCOP25TRUNKED"
                Return gobjLocalTier.TrunkedNetwork.ValidateForm(tier)

            Case "USRCTLCCHLISTSAPCO"
                Return gobjLocalTier.ControlChannelLists.FormValidation(tier)

            Case "USRCTLAPCOTERMINALREPEATER"
                Return gobjLocalTier.RepeaterNetwork.ValidateForm(tier)

            Case "USRCTLMESSAGELISTSAPCO"
                Return gobjLocalTier.MessageLists.OnValidateForm(tier)

            Case "USRCTLSTATUSLISTSAPCO"
                Return delegateTier.Validator.FormValidationByFormName("usrctlStatusLists", closingForm, isParentNavigatorChange)

            Case "USRCTLAPCOANALOG"
                ' The signalling type is read from the current network's record. Type 2 only
                ' refilters DTMF sequences, and type 3 must pass the two-tone check. Other types
                ' go straight to the PTT check.
                currentNetworkNr = tier.CurrentProvider.Field("CurrentNetworkNr").ValueLong(1)
                signallingType = tier.CurrentProvider.Items(21).Fields("SignallingType").ValueLong(currentNetworkNr)
                If signallingType = 2 Then
                    gobjLocalTier.DTMF.SetFilteredSequences(tier)
                ElseIf signallingType = 3 Then
                    blnIsValid = gobjLocalTier.TwoToneSignalling.ValidateType99Form(tier)
                End If
                If blnIsValid Then
                    Return delegateTier.Validator.FormValidationByFormName("usrctlnetworkPTT", closingForm, False)
                End If

            Case "USRCTLEMERGENCYAPCO"
                Return gobjLocalTier.Emergency.ValidateEmergencyForm(tier, 0)

            Case "USRCTLKEYSETTINGSAPCOMOBILE", "USRCTLKEYSETTINGSAPCO"
                Return gobjLocalTier.KeySettings.FormValFlexiScanKeys(tier)

            Case "USRCTLPROGIO8200"
                If gobjLocalTier.ProgIO.ValidateProgIOForm(tier) Then
                    Return gobjLocalTier.ProgIO.FormValidateBcdEvents(tier)
                Else
                    Return False
                End If

            Case "USRCTLPTTAPCO"
                Return delegateTier.Validator.FormValidationByFormName("usrctlPTT", closingForm, False)

            Case "USRCTLPTTAPCOPORTABLE"
                Return delegateTier.Validator.FormValidationByFormName("usrctlPTTPortable", closingForm, False)

            Case "USRCTLTAITRADIOAPI"
                Return gobjLocalTier.SerialPortSettings.ValidateCcdiAndGpsPort(tier)

            Case "USRCTLLOCATIONREPORTFORMATS"
                ' The cast throws if GPS is not a LocationServices object.
                Return gobjLocalTier.GPS.ValidateOneOrMorePayloadCheckBoxIsTicked(tier)
            Case Else
                Return delegateTier.Validator.FormValidationByFormName(formName, closingForm, isParentNavigatorChange)
        End Select

        ' The P25 common, networks and analog cases reach this line only after a failed check, so
        ' blnIsValid is False there.
        Return blnIsValid
    End Function

End Module
