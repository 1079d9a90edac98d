Imports Types

Friend Module modvalTM9000FinalValidation
    ''' <summary>
    ''' Checks run in this order, and the first failure ends the run with False. Steps such as the
    ''' sorts below change settings, so those changes stay even if a later check fails.
    ''' </summary>
    Public Function RunFinalValidation(ByVal tier As Itier) As Boolean
        gobjLocalTier.ZoneIdInvariant.CheckSortOrderAndSequence(tier.CurrentProvider.Items(1119))
        Dim strMessage As String = String.Empty
        Dim IdbFields(0) As IdbField

        'Encrypetd Tifhh radio with Aus. 80 standard settign not available
        If (tier.CurrentProvider.Field("Band_t9k").ValueLong(1) = 8 And tier.CurrentProvider.Field("DSDBM_GLOBAL_STANDARDS_COMPLIANCE").ValueLong(1) = 2) Then
            ' Band value 8 with compliance standard 2 is refused before any profile or channel
            ' check runs.
            strMessage = TerminalSupportSoftwareResources.Properties.Resources.AustralianComplianceStandardsAreNotAvailableForK5Band
            tier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation)
            Return False
        End If

        gobjLocalTier.ChannelProfile.RefreshAllProfileKeyTypes(tier)

        ' Only this result ever sets blnIsValid, so past this point it stays True and the final
        ' return is always True.
        Dim blnIsValid As Boolean = gobjLocalTier.ChannelProfile.ValidateEmChannel(tier)

        If Not blnIsValid Then
            Return blnIsValid
        End If

        ' Both lists are sorted by ChannelIDTracker before the scan group and zone checks run.
        With tier.CurrentProvider.Items(5)
            IdbFields(0) = .Fields("ChannelIDTracker")
            .SortValuesByField(IdbFields, -1)
        End With

        With tier.CurrentProvider.Items(1123)
            IdbFields(0) = .Fields("ChannelIDTracker")
            .SortValuesByField(IdbFields, -1)
        End With

        If Not gobjLocalTier.ScanGroups.FinalValidateScanGroupMembers(tier) Then
            Return False
        End If

        If Not gobjLocalTier.Zones.FinalValidateHiddenChannels(tier) Then
            Return False
        End If

        If Not gobjLocalTier.Zones.FinalValidateDistressFrequencies(tier) Then
            Return False
        End If

        If Not gobjLocalTier.Data.FinalValidateFlowControl(tier) Then
            Return False
        End If

        ' This call's result is not checked, so it never stops the run.
        gobjLocalTier.ChannelProfile.FinalValidateAudibleSideTones(tier, TerminalSupportSoftwareResources.Properties.Resources.SelectAudibleSideTonesForAllChannelProfiles)

        Dim blnOldUpdateUIOnFieldChange As Boolean = tier.CurrentProvider.UpdateUIOnFieldChange
        ' The grid refresh needs UI updates on field change. Finally restores the caller's setting
        ' even if the refresh throws.
        Try
            tier.CurrentProvider.UpdateUIOnFieldChange = True
            tier.Messenger.RefreshGridByUIID("DSDBM_CHANNEL_CHANNEL_NUMBER")
        Finally
            tier.CurrentProvider.UpdateUIOnFieldChange = blnOldUpdateUIOnFieldChange
        End Try

        If Not gobjLocalTier.ProgIO.FinalValidateAudio(tier) Then
            Return False
        End If

        If Not gobjLocalTier.ProgIO.FinalValidateVOXAndEPTT2(tier) Then
            Return False
        End If

        If Not gobjLocalTier.Channels.ValidateChannelFreedIndicator(tier, tier.CurrentProvider.Field("DSDBM_CHANNEL_FREED_INDIC").ValueLong(1), True) Then
            Return False
        End If

        If Not gobjLocalTier.ProgIO.FinalValidateActiveState(tier) Then
            Return False
        End If

        If Not gobjLocalTier.Emergency.FinalValidatePriorityCall(tier) Then
            Return False
        End If

        If Not gobjLocalTier.MenuEdit.FinalValidateMenuItems(tier) Then
            Return False
        End If

        If Not gobjLocalTier.TrunkedNetwork.FinalValidation(tier) Then
            Return False
        End If

        If Not gobjLocalTier.ControlChannelLists.FinalValidation(tier) Then
            Return False
        End If

        If Not gobjLocalTier.ChannelProfile.FinalValidateAllP25RadioIDsIdentical(tier) Then
            Return False
        End If
        If Not gobjLocalTier.ChannelProfile.ValidateIPAddresses(tier) Then
            Return False
        End If
        ' Selector channel checks apply only to portable tiers. The 3-way encryption check applies
        ' only when the 3-way assignment field is 1.
        If IsPortableTier(tier.CurrentTierInfo.TierName) Then
            If Not gobjLocalTier.SixteenWaySelector.FinalValidateAllSelectorChannels(tier) Then
                Return False
            End If
            If tier.CurrentProvider.Items(220).Fields("DSDBM_3WAY_SELECTOR_ASSIGNMENT").ValueLong(1) = 1 Then
                If Not gobjLocalTier.SixteenWaySelector.FinalValidate3WaySelectorEncryptionSetting(tier) Then
                    Return False
                End If
            End If
        End If

        If Not gobjLocalTier.KeySettings.FinalValidateFunctionKeys(tier) Then Return False

        If Not gobjLocalTier.TwoToneSignalling.ValidateType99NetworksTonesets(tier) Then Return False

        ' Channel and group numbers must be unique across zones only when across-zone dialling is
        ' 1.
        If tier.CurrentProvider.Items(38).Fields("DSDBM_ACROSS_ZONE_CHANNEL_DIALLING").ValueLong(1) = 1 Then
            If Not gobjLocalTier.Channels.EnsureChannelAndGroupNumbersUniqueAcrossZones(tier) Then Return False
        End If

        If Not gobjLocalTier.GPS.FinalValidateSendOnPttMode(tier) Then
            Return False
        End If

        If Not gobjLocalTier.RepeaterNetwork.FinalValidateRepeaterSetup(tier) Then
            Return False
        End If

        If Not gobjLocalTier.Emergency.FinalValidateManualResponse(tier, gobjLocalTier.ChannelProfile) Then
            Return False
        End If

        If Not gobjLocalTier.TrunkedNetwork.DisableDynamicPowerControl(tier.CurrentProvider) Then
            Return False
        End If

        If Not gobjLocalTier.Emergency.FinalValidateEmergency(tier) Then
            Return False
        End If
        ' The cast throws if GPS is not a LocationServices object.
        If Not gobjLocalTier.GPS.FinalValidateGpsDisplayOptions(tier) Then
            Return False
        End If
        ' Runs only after every check has passed.
        gobjLocalTier.Audio.ForceInternalOptionsAudioIfRequired(tier)
        Return blnIsValid
    End Function

End Module
