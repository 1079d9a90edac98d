Option Strict On
Option Explicit On
Option Infer Off

Imports Garteno.XpaPublicInterface
Imports Types
Imports XpaCore

Friend Module modvalT8200FormValidation

    ''' <summary>
    ''' Runs the checks for one form when the user leaves it or changes the parent navigator. Forms
    ''' not listed here go to the delegate tier's validator with the same arguments.
    ''' </summary>
    Public Function FormValidationByFormName(ByVal formName As String, ByVal tier As Itier, ByVal delegateTier As Itier, ByVal closingForm As Boolean, ByVal isParentNavigatorChange As Boolean) As Boolean

        Dim strMsg As String = String.Empty
        Dim blnFormIsValid As Boolean
        Dim intNetworkId As Integer

        ' This starts as True, so cases that only run side effects, or that do nothing, report the
        ' form as valid.
        blnFormIsValid = True
        ' UCase makes the match ignore the caller's casing, so every case label must be upper
        ' case.
        Select Case UCase(formName)
            Case "USRCTLMPTTRUNKEDCHANBLOCKS", "USRCTLTRUNKEDCHANNELS"
                ' Trunking channel blocks - bug 17948
                Return gobjLocalTier.TrunkedChannelBlocks.ValidateTrunkedChanBlocks(tier)

            Case "USRCTLMPTHUNTINGPARAMS"
                ' MPT Hunting Parameters form validations (MTS21809)
                blnFormIsValid = gobjLocalTier.TrunkedChannelBlocks.ValidateHuntingParams(tier)
                ' The virtual hunting item is copied to raw whether or not the hunting parameters
                ' passed.
                CopyVirtualHuntingItemToRaw(tier)

            Case "USRCTLFREEFORMAT"
                ' Free format preset sequences form validation
                blnFormIsValid = gobjLocalTier.SelcallNetworkPresets.ValidateSequences(tier)
                ' Filtered preset calls and channels are updated only once the sequences are
                ' valid. The home status labels then decide the result.
                If blnFormIsValid Then
                    gobjLocalTier.SelcallNetworkPresets.SetFilteredPresetCalls(tier)
                    gobjLocalTier.Networks.UpdateChannelsForPresetSequences(tier)
                End If
                If blnFormIsValid Then
                    Return gobjLocalTier.Statuses.SetFilteredHomeStatusLabels(tier)
                End If

            Case "USRCTLCHANNELS"
                ' Channels form validation (MTS22140)
                blnFormIsValid = gobjLocalTier.ZoneChannels.OnFormValidateHiddenChannels(tier) ' to avoid losing in TM tab values (MTS7433)
                If blnFormIsValid Then
                    ' Zone and channel links are committed only when the form is closing.
                    If closingForm Then
                        ' To avoid storing unnecessary Zone - Channel relationships,
                        ' make the decision to store the current zone / channels when we leave the form (Task#7745)
                        gobjLocalTier.ZoneUtilities.CommitChannelsForCurrentZone(tier)
                    End If
                    ' Preset calls are validated only if the DTMF channel sequences pass. Filtered
                    ' channel sequences are refreshed even when the preset check fails.
                    If gobjLocalTier.DTMF.FormValidateChannelSequences(tier) Then
                        ' To validate DTMF Calls on Channels with CallAttribute 'On Change In'
                        If gobjLocalTier.SelcallChannelPresets.FormValidation(tier) Then
                            gobjLocalTier.SelcallChannelPresets.CommitCurrentChannel(tier)
                        Else
                            blnFormIsValid = False
                        End If
                        gobjLocalTier.DTMF.SetFilteredChannelSequences(tier)
                    Else
                        blnFormIsValid = False
                    End If
                    If blnFormIsValid Then
                        ' Zones are sorted only on a valid form, and only when leaving it or
                        ' changing the parent navigator.
                        If closingForm OrElse isParentNavigatorChange Then
                            gobjLocalTier.ZoneChannels.SortZones(tier)
                        End If
                    End If
                End If
                ' Sorting of cross band repeater channels in the filter is needed for the TM tab  
                ' BUG 6963 XPA T8200 v1.24 Hardkey tab- Allows duplicated selection of keys when adding in hardkey tab
                ' Call the select channels to filter method only for MOTOTRBO
                If tier.CurrentProvider.Items.Exists(dsdbm_items_main.DSDBM_CROSS_BAND_REPEATER) Then
                    ' Channels are published on close whether or not the channel checks above
                    ' passed.
                    If closingForm Then
                        gobjLocalTier.Selectors.PublishChannelsToFilter(tier, False, True, -1)
                    End If
                End If

            Case "USRCTLKEYSETTINGS", "USRCTLMPTKEYSETTINGS", "USRCTLKEYSETTINGSAPCO"
                Return gobjLocalTier.KeySettings.FormIsValid(tier, formName)

            Case "USRCTLMPTFLEETIDENTITY"
                Return gobjLocalTier.FleetIdentity.FormIsValid(tier)

            Case "USRCTLMPTFLEETPARAMETERS"
                If gobjLocalTier.FleetParameters.FormIsValid(tier) Then
                    gobjLocalTier.KeySettings.RemoveInvalidMptEmergencyKeys(tier)
                    Return True
                Else
                    Return False
                End If

            Case "USRCTLMPTRADIOUNITID"
                Return gobjLocalTier.RadioUnitId.FormIsValid(tier)

            Case "USRCTLDTMF"
                ' DTMF form validation for details list
                blnFormIsValid = delegateTier.Validator.FormValidationByFormName("usrctldtmf", True, False)
                If blnFormIsValid Then
                    gobjLocalTier.DTMF.SetFilteredSequences(tier)
                End If

            ' This form has no checks of its own and falls through to return True.
            Case "USRCTLSERIALPROTOCOL"
                ' Serial protocol form validation for details list

            Case "USRCTLCONVDATAPARAMS"
                Return gobjLocalTier.GPS.ValidateConvDataForm(tier)


            Case "USRCTLSTATUSLABELS"
                Return gobjLocalTier.Statuses.SetFilteredHomeStatusLabels(tier)

            Case "USRCTLSELCALLSETUP"
                'Validate the total number of X characters ensure it is one 
                blnFormIsValid = gobjLocalTier.SelcallChannelPresets.ValidateTotalXChar(tier)
                ' Dtmf form validation for details list
                If blnFormIsValid Then
                    blnFormIsValid = delegateTier.Validator.FormValidationByFormName("usrctlSelcallSetup9000", True, False)
                End If
                If blnFormIsValid Then
                    Return gobjLocalTier.Statuses.SetFilteredHomeStatusLabels(tier)
                End If

            Case "USRCTLDTMFPATCH"
                ' Saves the Patch call details after validation
                Return gobjLocalTier.PatchCalls.SaveCurrentPatchCalls(tier)

            Case "USRCTLPROGIO"
                ' Fix for MTS 16349 - Store BCD events
                blnFormIsValid = delegateTier.Validator.FormValidationByFormName("usrctlProgIO9000", True, False)
                If blnFormIsValid Then
                    Return gobjLocalTier.ProgIO.FormValidateBcdEvents(tier)
                End If

            Case "USRCTLSCANGROUPS"
                ' scan groups form validation for details list
                With tier.CurrentProvider
                    ' Scan group members validation
                    If .Items(dsdbm_items_main.DSDBM_AVAILABLE_SCAN_MEMBERS).RecordCount <> 0 AndAlso .Items(dsdbm_items_main.DSDBM_SELECTED_SCAN_MEMBERS).RecordCount = 0 Then
                        strMsg = TerminalSupportSoftwareResources.Properties.Resources.PleaseAddAtLeastOneGroupMemberToTheCurrentScanGroup
                        tier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation)
                        Return False
                    End If
                End With
                ' Scan groups validation
                blnFormIsValid = gobjLocalTier.ScanGroups.SetGroupsFormVal(tier, closingForm)
                If blnFormIsValid Then
                    If tier.CurrentProvider.Items.Exists(dsdbm_items_main.DSDBM_CROSS_BAND_REPEATER) Then
                        ' Channels are published to the filter only when the scan groups are valid
                        ' and a cross band repeater item exists.
                        gobjLocalTier.Selectors.PublishChannelsToFilter(tier, False, True, -1)
                    End If
                End If

            Case "USRCTLALERTS"
                Return gobjLocalTier.ExternalAlerts.ValidateCadenceTable(tier)

            Case "USRCTLCONTROLSTATUS"
                ' Control Status form Validations
                blnFormIsValid = delegateTier.Validator.FormValidationByFormName("USRCTLCONTROLSTATUS9000", closingForm, False)
                If blnFormIsValid Then
                    Return gobjLocalTier.Statuses.SetFilteredHomeStatusLabels(tier)
                End If

            Case "USRCTLMPTCONVMODEPRESETS"
                Return gobjLocalTier.MPTConventionalChannels.OnFormValidate(tier)

            Case "USRCTLMPTPRESETCALLS"
                Return gobjLocalTier.MPTPresetCalls.OnFormValidate(tier)

            Case "USRCTLMPTNETWORKPARAMETERS"
                With tier.CurrentProvider
                    ' MPT Network identity Paramters Validation: MT522106 - T8200, GartenoTerminalSupportSoftware: Pass MPT network id to validator where it checks that TL value
                    ' is 10 seconds if Background Hunt is enabled
                    ' In the first validation, if Background Hunt is enabled and TL Secs is less than 10 (One or both values were not entered or are entered as zero),
                    ' a warning is displayed.
                    intNetworkId = CInt(.Items(dsdbm_items_main.DSDBM_CURRENT_MPT_NETWORK_ID).Fields.Item("DSDBM_CURRENT_MPT_NETWORK_ID").ValueLong(1))
                    ' The current MPT network id is used as the record index for both background
                    ' hunt and TL.
                    If .Items(dsdbm_items_main.DSDBM_MPT_BACKGROUND_HUNT).Fields.Item("DSDBM_MPT_BACKGROUND_HUNT").ValueLong(intNetworkId) = eFlag.eFlagTrue Then
                        With .Items(dsdbm_items_main.DSDBM_MPT_TL_SECS)
                            ' TL is counted in seconds as minutes times 60 plus seconds. For
                            ' example, 0 minutes and 8 seconds gives 8 and is refused, while 1
                            ' minute and 0 seconds gives 60 and passes.
                            If (.Fields.Item("DSDBM_MPT_TL_MINS").ValueLong(intNetworkId) * 60) + _
                                .Fields.Item("DSDBM_MPT_TL_SECS").ValueLong(intNetworkId) < 10 Then
                                strMsg = TerminalSupportSoftwareResources.Properties.Resources.TheMinimumValueOfTlMustBeGreaterThanOrEqualTo10Seconds
                                tier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation)
                                Return False
                            End If
                        End With
                    End If
                End With
            Case "USRCTLNETWORKFEATURES"
                ' Network form validation
                blnFormIsValid = delegateTier.Validator.FormValidationByFormName(formName, True, False)
                If blnFormIsValid Then
                    blnFormIsValid = gobjLocalTier.AniDecode.OnFormValidate(tier)
                End If
            Case "USRCTLFIXEDFORMATBURSTS"
                blnFormIsValid = delegateTier.Validator.FormValidationByFormName(formName, True, False)
                If blnFormIsValid Then
                    Return gobjLocalTier.Statuses.SetFilteredHomeStatusLabels(tier)
                End If
            Case "USRCTLMPTACQUISITIONDATA"
                Return gobjLocalTier.Acquisition.IsformValid(tier)
            Case "USRCTLMPTNETWORKIDENTITY"
                Return gobjLocalTier.MPTNetworks.IsformValid(tier)

            Case "USRCTLMPTDATAPARAMS"
                'MPT Data parameters form validation
                gobjLocalTier.DataParams.IsformValid(tier)
                Return True

            Case "USRCTL5DIGITLOOKUP"
                ' form validation for details list
                Return gobjLocalTier.FiveDigitLookup.IsFormValid(tier)

            Case "USRCTLMPTSTATUSMSG"
                ' Validate the Status message count 
                Return gobjLocalTier.MPTStatusMsg.IsformValid(tier)

            Case "USRCTLMPTNETWORKS"
                ' The networks are sorted only on close. Otherwise the case falls through and
                ' returns True.
                If closingForm Then
                    ' By default Network list will be sorted based on network id. So sorting is required only 
                    ' when closing, so get the sort information from frmMPT_table
                    Return gobjLocalTier.MPT.SortMpt(tier)
                End If

            Case "USRCTLEMERGENCY"
                Return gobjLocalTier.Networks.ValidateEmergencyForm(tier)

            Case "USRCTLTDMACHANNELS"
                Return gobjLocalTier.TDMA.IsformValid(tier)

            Case "USRCTLTCPIP"
                ' Store the changes to NAT list to network address translation table
                gobjLocalTier.NetworkAddressTranslation.PersistCurrentNATList(tier.CurrentProvider)

                ' The TCP/IP form is validated only when closing; otherwise it returns True.
                If closingForm Then
                    'Sort the network address translation lists before closing the form 
                    gobjLocalTier.NetworkAddressTranslation.SortNATLists(tier.CurrentProvider)

                    ' Validate the device config form
                    Return gobjLocalTier.Ppp.ValidateTCPIPForm(tier)
                End If

            Case "USRCTLPTTPORTABLE"
                ' Validating the PTT priority Fix for REQ 2107
                If tier.CurrentProvider.Field("PTTPriority1_t9k").ValueLong(1) = tier.CurrentProvider.Field("PTTPriority2_t9k").ValueLong(1) Then
                    strMsg = TerminalSupportSoftwareResources.Properties.Resources.TheSamePttPriorityHasBeenAssignedToMoreThanOnePtt
                    tier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation)
                    Return False
                End If
                Return True

            Case "USRCTLMDC1200"
                With tier.CurrentProvider.Items(dsdbm_items_main.DSDBM_MDC1200)
                    ' Duplicate NAC values are allowed - for sorting purposes ONLY
                    .SortValuesByField(New IdbField() {.Fields.Item("DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID")}, -1)
                End With
                Return True

            Case "USRCTLZONES"
                ' The zone id order and sequence are checked here as well as on save. The form
                ' always passes.
                gobjLocalTier.ZoneIdInvariant.CheckSortOrderAndSequence(tier.CurrentProvider.Items(dsdbm_items.DSDBM_ZONE))
                Return True

            Case "USRCTLTALKGROUPS"
                Return gobjLocalTier.Talkgroups.OnValidateForm(tier, closingForm)

            Case "USRCTLCALLLISTS"
                Return gobjLocalTier.CallLists.OnValidateForm(tier, closingForm)

            Case "USRCTLSTATUSLISTS"
                Return gobjLocalTier.StatusLists.OnValidateForm(tier, closingForm)

            Case "USRCTLLOCATIONREPORTTRIGGERS", "USRCTLLOCATIONREPORTTRIGGERSDMR"
                Return gobjLocalTier.GPS.FormValidateReportTriggerProfiles(tier.CurrentProvider, tier.Messenger)

            Case Else
                ' Unlisted forms keep the caller's closingForm and isParentNavigatorChange values.
                Return delegateTier.Validator.FormValidationByFormName(formName, closingForm, isParentNavigatorChange)
        End Select

        ' Reached by cases that set blnFormIsValid without returning, and by a False result from
        ' the statement above.
        Return blnFormIsValid
    End Function

End Module
