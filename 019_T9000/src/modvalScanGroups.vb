Option Explicit On

Imports XpaCore
Imports Types
Imports TerminalSupportSoftwareResources.Properties

''' <summary>
''' Each validator returns False to reject the new field value. Some also write dependent fields of
''' the same record directly.
''' </summary>
Module modvalScanGroups

    '************************************************************************************
    'Name:      ValidateHiddenChannels
    'Parameters:
    '           objtier
    'Purpose:  Checks that all the necessary parameters are correctly set to allow
    '           hidden channels to work. Currently only implemented for T9000r3
    '
    'Date:      Dec 2004

    ' failures  4125
    Public Function ValidateHiddenChannels(ByRef objTier As Types.Itier) As Boolean

        Dim strMessage As String = String.Empty

        With objTier.CurrentProvider 'all analysis in this block refers to the provider values

            [ValidateHiddenChannels] = True

            ' when all of the channels are included as scan group members all of the time and
            ' hidden channels is enabled then the program would be unable to determine which group
            ' member channel to display. There is no screen available to the operator at the time
            ' the group is activated which would prompt the operator to select a member
            If .Field("HiddenChannels_t9k").ValueLong(1) = 1 AndAlso AllChannelsAreMembers(objTier) _
                    AndAlso (Not (.Field("GroupActivityOnPowerUp_t9k").ValueLong(1) = 1) _
                    Or .Field("StopScanOnPTT_t9k").ValueLong(1) = 1) Then

                ' Rejected when hidden channels is on, every channel is a member, and group
                ' activity on power-up is not 1 or stop scan on PTT is 1. All settings are read at
                ' record 1.
                strMessage = Resources.WhenAllOfTheChannelsAreIncludedAsScanGroupMembersAndHiddenChannelsIsEnabledYouMustActivateGroupActiv

                objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation)
                Return False
            End If

        End With 'all analysis above in this block refers to the provider values

    End Function

    '************************************************************************************
    'Name:      ValidateScanGroup
    'Parameters:
    '           strUIID     - uiid
    '           Value       - Newvalue
    '           lngRecordNr - index

    'Outputs:   TRUE if procesing was completed succesfully
    '           FALSE if an unrecoverable error occured
    'Purpose:  Validates that passed value is in agreement with other (dependant)
    '           control values
    'Changes:
    '               030805 - original
    ' failures  432, 912, 3270, 3367, 4125
    '************************************************************************************
    Public Function ValidateScanGroup(ByVal objTier As Itier _
                                    , ByVal strUIID As String _
                                    , ByVal Value As Object _
                                    , ByVal lngRecordNr As Integer) As Boolean

        'Notes:
        '       - This function helps a task to execute allowed value-checking routines
        '       - This method follows "recoverability" style of error handling
        '           and ... returns FALSE only at Severe Error conditions, even
        '           in the error conditions this function reports to the Notification
        '           Output

        Dim lngPrtyScn As Integer = -1
        Dim strMessage As String = String.Empty
        Dim strSubCaption As String = String.Empty
        Dim strName As String = String.Empty ' holds a fields name, used for error handling
        Dim prtSupported As Integer
        Dim objMsg As ITransMessage = objTier.Messenger
        Dim bEnabled As Boolean

        ' True means accept the new value. Unknown UIIDs fall through the Select and are accepted.
        ValidateScanGroup = True

        ' Records are 1-based; a record number below 1 is rejected before any field is read.
        If lngRecordNr < 1 Then Return False

        strSubCaption = objTier.Messenger.GetFieldLabel(strUIID)

        With objTier.CurrentProvider 'all analysis in this block refers to the provider values
            ' UCase makes the UIID match case-insensitive, so all Case labels must be upper case.
            Select Case UCase(strUIID)
                Case "GROUPTYPE_T9K"
                    Select Case Value
                        Case 0 'Conventional-Conven_t9k
                        Case 1 'Trunked - Trunked_t9k
                            ' Trunked groups need scan type, priority and dual priority at 0. Each
                            ' is checked first through its own rule. And (not AndAlso) runs all
                            ' three checks, so each can show its own message. Nothing is written
                            ' unless all pass.
                            If ValidateScanGroup(objTier _
                                , "ScanType_t9k" _
                                , 0 _
                                , lngRecordNr) And _
                                ValidateScanGroup(objTier _
                                , "PriorityScan_t9k" _
                                , 0 _
                                , lngRecordNr) And _
                                ValidateScanGroup(objTier _
                                , "DualPriorityScan_t9k" _
                                , 0 _
                                , lngRecordNr) Then

                                ' StopScanOnPTT and DSDBM_PROG_GROUP_ENABLED are written below
                                ' without running their own rules.
                                .Field("ScanType_t9k").ValueLong(lngRecordNr) = pscvcs_scanType_t.PSCVCS_STANDARD_SCANNING
                                .Field("PriorityScan_t9k").ValueLong( _
                                    lngRecordNr) = XpaCore.cpcvgr_priorityChannelOption_t.CPCVGR_NO_PRIORITY_CHANNEL
                                .Field("DualPriorityScan_t9k").ValueLong( _
                                    lngRecordNr) = XpaCore.cpcvgr_priorityChannelOption_t.CPCVGR_NO_PRIORITY_CHANNEL
                                .Field("StopScanOnPTT_t9k").ValueLong(lngRecordNr) = 0
                                .Field("DSDBM_PROG_GROUP_ENABLED").ValueLong(lngRecordNr) = 0
                            Else
                                Return False
                            End If
                    End Select

                Case "SCANTYPE_T9K"
                    Select Case Value
                        Case pscvcs_scanType_t.PSCVCS_STANDARD_SCANNING
                            ' Priority value 2 is allowed only for non-standard scan types. On No
                            ' the scan type change is rejected and no field is touched.
                            If (.Field("PriorityScan_t9k").ValueLong(lngRecordNr) = 2) _
                                Or (.Field("DualPriorityScan_t9k").ValueLong(lngRecordNr) = 2) Then

                                If IsApcoProgTier(objTier.CurrentTierInfo.TierName) Then
                                    strMessage = Resources.TheScanTypeMustBeBackgroundInzoneOrTalkgroupToHaveSelectedInThePriorityScanFieldIfYouProceedThenPrio
                                Else
                                    strMessage = Resources.TheScanTypeMustBeBackgroundToHaveSelectedInThePriorityScanFieldIfYouProceedThenPriorityScanWillBeSet
                                End If

                                Dim lngNewValue As Integer
                                strName = objTier.Messenger.GetFieldLabel("PriorityScan_t9k")

                                If objMsg.MsgBox(strMessage, MsgBoxStyle.YesNo + MsgBoxStyle.Information, strName) = MsgBoxResult.Yes Then

                                    With .Field("PriorityScan_t9k")

                                        ' The reset comes before the nested rule run so that run
                                        ' sees the reset value. Its result is not checked, so the
                                        ' reset stays either way.
                                        .ResetToDefault(lngRecordNr)

                                        lngNewValue = .ValueLong(lngRecordNr)
                                        ValidateScanGroup(objTier, "PriorityScan_t9k", lngNewValue, lngRecordNr)

                                    End With

                                    With .Field("DualPriorityScan_t9k")

                                        .ResetToDefault(lngRecordNr)

                                        lngNewValue = .ValueLong(lngRecordNr)
                                        ValidateScanGroup(objTier, "DualPriorityScan_t9k", lngNewValue, lngRecordNr)

                                    End With
                                Else
                                    Return False
                                End If

                            End If

                            ' These writes come after the priority reset. Clearing include current
                            ' channel while a priority scan is still 2 would break the rule at
                            ' 258.
                            .Field("ScanInclCurrentChan_t9k").ValueLong(lngRecordNr) = 0
                            .Field("ScanTxChannelSelect_t9k").ValueLong(lngRecordNr) = 0
                            .Field("ScanDefaultTxChannel_t9k").ValueLong(lngRecordNr) = 0
                            ' This is a combo index, not a stored option code.
                            .Field("ScanGroupDisplayIndicator_t9k").ValueLong(lngRecordNr) = 1 'index starting from zero

                        Case pscvcs_scanType_t.PSCVCS_TALKGROUP_SCANNING, pscvcs_scanType_t.PSCVCS_INZONE_SCANNING, pscvcs_scanType_t.PSCVCS_FLEXI_SCANNING
                            .Field("ScanInclCurrentChan_t9k").ValueLong(lngRecordNr) = 1
                            .Field("ScanTxChannelSelect_t9k").ValueLong(lngRecordNr) = 1
                            .Field("ScanDefaultTxChannel_t9k").ValueLong(lngRecordNr) = 3

                            ' Not every tier offers display index 4, so 2 is used when the combo
                            ' list lacks it.
                            lngPrtyScn = 4
                            If .Field("ScanGroupDisplayIndicator_t9k").ComboIndexArray.Contains(lngPrtyScn.ToString) Then
                                .Field("ScanGroupDisplayIndicator_t9k").ValueLong( _
                                    lngRecordNr) = lngPrtyScn
                            Else
                                .Field("ScanGroupDisplayIndicator_t9k").ValueLong(lngRecordNr) = 2
                            End If

                            ' Only talkgroup-in-zone turns on user editing. The other two types
                            ' leave it as it is.
                            If Value = pscvcs_scanType_t.PSCVCS_INZONE_SCANNING Then
                                .Field("DSDBM_PROG_GROUP_ENABLED").ValueLong(lngRecordNr) = 1
                            End If

                    End Select

                Case "SCANINCLCURRENTCHAN_T9K"

                    'REVUE-128 - Adding selected error message and prompt before deselecting priority scan.
                    If (Value = 0) And (.Field("PriorityScan_t9k").ValueLong(lngRecordNr) = 2 Or .Field("DualPriorityScan_t9k").ValueLong(lngRecordNr) = 2) Then

                        'Get the label for display
                        strMessage = Resources.ThisCheckBoxMustBeSelectedToHaveSelectedInThePriorityScanFieldIfYouProceedThenPriorityScanWillBeSetT
                        strName = objTier.Messenger.GetFieldLabel("PriorityScan_t9k")

                        ' On Yes, priority 1 returns to its field default but priority 2 is forced
                        ' to 0. On No, include current channel stays set.
                        If objMsg.MsgBox(strMessage, MsgBoxStyle.YesNo + MsgBoxStyle.Information, strSubCaption, strName) = MsgBoxResult.Yes Then

                            If .Field("PriorityScan_t9k").ValueLong(lngRecordNr) = 2 Then

                                ' Only a priority field at 2 is changed, so a setting of 1 or 3
                                ' survives.
                                Dim lngNewVal As Integer = .Field("PriorityScan_t9k").DefaultValueLong
                                .Field("PriorityScan_t9k").ValueLong(lngRecordNr) = lngNewVal
                                ValidateScanGroup(objTier, "PriorityScan_t9k", lngNewVal, lngRecordNr)
                            End If
                            If .Field("DualPriorityScan_t9k").ValueLong(lngRecordNr) = 2 Then
                                .Field("DualPriorityScan_t9k").ValueLong(lngRecordNr) = 0
                                ValidateScanGroup(objTier, "DualPriorityScan_t9k", 0, lngRecordNr)
                            End If

                        Else
                            Return False
                        End If

                    End If

                Case "PRIORITYSCAN_T9K"

                    ' User editing is read from the scan group item (16) at the same record
                    ' number.
                    prtSupported = objTier.CurrentProvider.Items(16).Fields("DSDBM_PROG_GROUP_ENABLED").ValueLong(lngRecordNr)

                    If Value = CType(3, XpaCore.cpcvgr_priorityChannelOption_t) _
                        And prtSupported = 0 Then

                        ' Value 3 needs user editing of the scan group enabled.
                        strMessage = Resources.PriorityOneScanCannotBeSetToOperatorSelectableIfEnableUserEditingOfScanGroupIsUnchecked
                        objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation)
                        Return False

                    ElseIf objTier.CurrentProvider.Field("SCANDEFAULTTXCHANNEL_T9K").ValueLong(lngRecordNr) = 4 _
                            And Value = 0 Then

                        ' Initiate call channel 4 points at priority 1, so priority 1 cannot be 0
                        ' while it does. The rule at 380 is the reverse check.
                        strMessage = Resources.PriorityOneScanCannotBeSetToDisabledIfInitiateCallChannelIsSetToPriority1
                        objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation)
                        Return False

                    ElseIf objTier.CurrentProvider.Field("DUALPRIORITYSCAN_T9K").ValueLong(lngRecordNr) = 2 _
                            And Value = CType(2, XpaCore.cpcvgr_priorityChannelOption_t) Then

                        ' Priority 1 and priority 2 cannot both be 2.
                        strMessage = Resources.PriorityOneScanCannotBeSetToSelectedIfPriorityTwoScanIsSetToSelected
                        objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation)
                        Return False

                    ElseIf (Not .Field("ScanType_t9k").ValueLong(lngRecordNr) = 1) _
                            And Not .Field("ScanInclCurrentChan_t9k").ValueLong(lngRecordNr) = 1 _
                            And Value = 2 Then

                        ' Value 2 needs scan type 1 or include current channel in scan regime set
                        ' to 1; either one is enough. The ElseIf chain reports only the first rule
                        ' that fails.
                        If IsApcoProgTier(objTier.CurrentTierInfo.TierName) Then
                            strMessage = Resources.PriorityScanCanOnlyBeSetToSelectedForBackgroundInzoneOrTalkgroupScanGroupsWithTheIncludeCurrentChann
                        Else
                            strMessage = Resources.PriorityScanCanOnlyBeSetToSelectedForBackgroundScanGroupWithIncludeCurrentChannelInScanRegimeEnabled
                        End If

                        strName = objTier.Messenger.GetFieldLabel("ScanInclCurrentChan_t9k")
                        objMsg.MsgBox(strMessage, MsgBoxStyle.Exclamation, strSubCaption, strName)

                        Return False

                    Else
                        bEnabled = (Value = CType(1, XpaCore.cpcvgr_priorityChannelOption_t) _
                            Or Value = CType(3, XpaCore.cpcvgr_priorityChannelOption_t))

                        If Not bEnabled Then

                            ' This catches what the rule above lets through. Example: scan type 1,
                            ' include current channel 0 and Value 2 passes that rule but is
                            ' rejected here. Values 1 and 3 skip this test.
                            ValidateScanGroup = Not (.Field("ScanInclCurrentChan_t9k").ValueLong(lngRecordNr) = 0 _
                                And Value = CType(2, XpaCore.cpcvgr_priorityChannelOption_t))

                            If Not ValidateScanGroup Then

                                strMessage = Resources.IncludeCurrentChannelInScanRegimeMustBeSelectedToHaveSelectedInThePriorityScanField
                                objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation)
                                ' ValidateScanGroup is already False, so this returns False and
                                ' skips the nuisance delete flag update below.
                                Exit Function

                            End If

                        End If

                    End If

                    ' if the priority scan option is OFF or OPERATOR SELECTED force the
                    ' Nuisance Delete Channels flag to be disabled also
                    If .DoesFieldExist("NuisanceDeletePriority1Channels") Then
                        ' Only one of these two flag fields exists in a given provider. The flag
                        ' is 0 exactly when Value is 2.
                        .Field("NuisanceDeletePriority1Channels").ValueLong(lngRecordNr) = Not Value = CType(2, XpaCore.cpcvgr_priorityChannelOption_t)
                    Else
                        .Field("DeletePriorityChannels_t9k").ValueLong(lngRecordNr) = Not Value = CType(2, XpaCore.cpcvgr_priorityChannelOption_t)
                    End If

                Case "DUALPRIORITYSCAN_T9K"

                    ' This branch mirrors the priority 1 rules, with initiate call channel 5 for
                    ' priority 2.
                    prtSupported = objTier.CurrentProvider.Items(16).Fields("DSDBM_PROG_GROUP_ENABLED").ValueLong(lngRecordNr)

                    If Value = CType(3, XpaCore.cpcvgr_priorityChannelOption_t) _
                        And prtSupported = 0 Then

                        strMessage = Resources.PriorityTwoScanCannotBeSetToOperatorSelectableIfEnableUserEditingOfScanGroupIsUnchecked
                        objMsg.MsgBox(strMessage, MsgBoxStyle.Exclamation)
                        Return False

                    ElseIf objTier.CurrentProvider.Field("SCANDEFAULTTXCHANNEL_T9K").ValueLong(lngRecordNr) = 5 _
                            And Value = 0 Then

                        strMessage = Resources.PriorityTwoScanCannotBeSetToDisabledIfInitiateCallChannelIsSetToPriority2
                        objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation)
                        Return False

                    ElseIf objTier.CurrentProvider.Field("PRIORITYSCAN_T9K").ValueLong(lngRecordNr) = 2 _
                            And Value = 2 Then

                        strMessage = Resources.PriorityTwoScanCannotBeSetToSelectedIfPriorityOneScanIsSetToSelected
                        objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation)
                        Return False

                    ElseIf (Not .Field("ScanType_t9k").ValueLong(lngRecordNr) = 1) _
                            And Not .Field("ScanInclCurrentChan_t9k").ValueLong(lngRecordNr) = 1 _
                            And Value = 2 Then

                        If IsApcoProgTier(objTier.CurrentTierInfo.TierName) Then
                            strMessage = Resources.PriorityScanCanOnlyBeSetToSelectedForBackgroundInzoneOrTalkgroupScanGroupsWithTheIncludeCurrentChann
                        Else
                            strMessage = Resources.PriorityScanCanOnlyBeSetToSelectedForBackgroundScanGroupWithIncludeCurrentChannelInScanRegimeEnabled
                        End If

                        strName = objTier.Messenger.GetFieldLabel("ScanInclCurrentChan_t9k")
                        objMsg.MsgBox(strMessage, MsgBoxStyle.Exclamation, strSubCaption, strName)
                        Return False

                    Else
                        ' Value 2 clears both priority 2 delete flags. Any other value sets both
                        ' to 1.
                        If Value = CType(2, XpaCore.cpcvgr_priorityChannelOption_t) Then
                            objTier.CurrentProvider.Field("NuisanceDeletePriority2Channels").ValueLong(lngRecordNr) = 0
                            objTier.CurrentProvider.Field("PERMANENTDELETEP2CHANNEL").ValueLong(lngRecordNr) = 0
                        Else
                            objTier.CurrentProvider.Field("PERMANENTDELETEP2CHANNEL").ValueLong(lngRecordNr) = 1
                            objTier.CurrentProvider.Field("NuisanceDeletePriority2Channels").ValueLong(lngRecordNr) = 1
                        End If

                    End If

                Case "SCANDEFAULTTXCHANNEL_T9K"
                    Select Case Value
                        Case uicm_groupDefaultTxChannel_t.uicm_selected 'Selected

                        Case uicm_groupDefaultTxChannel_t.uicm_lastCaptured 'Last Captured

                            ' Last captured is refused while ScanTxChannelSelect is 1.
                            If .Field("ScanTxChannelSelect_t9k").ValueLong(lngRecordNr) = 1 Then
                                strMessage = Resources.TheInitiateCallChannelCanNotBeSetToLastCapturedWhenChannelToRespondOnIsSetToDefault
                                objMsg.MsgBox(strMessage, MsgBoxStyle.Exclamation)
                                Return False
                            End If

                        Case uicm_groupDefaultTxChannel_t.uicm_lastFree 'Last Free

                            ' This mirrors the display indicator rule at 423, so the pair cannot
                            ' be reached from either side.
                            If .Field("ScanGroupDisplayIndicator_t9k").ValueLong(lngRecordNr) = 2 Then

                                Dim strLabel As String = objTier.Messenger.GetFieldLabel("ScanGroupDisplayIndicator_t9k")
                                strMessage = Resources.TheInitiateCallChannelCanNotBeSetToLastFreeWhenScanGroupDisplayIndicatorIsSetToTxChannel

                                objMsg.MsgBox(strMessage, MsgBoxStyle.Exclamation, strSubCaption, strLabel)
                                Return False

                            End If

                            If .Field("ScanTxChannelSelect_t9k").ValueLong(lngRecordNr) = 1 Then
                                strMessage = Resources.TheInitiateCallChannelCanNotBeSetToLastFreeWhenRespondOnCapturedChannelIsSetToDefault
                                objMsg.MsgBox(strMessage, MsgBoxStyle.Exclamation)
                                Return False
                            End If

                        Case uicm_groupDefaultTxChannel_t.uicm_lastUsed 'Last Used

                            ' Last used is refused for scan type 0.
                            If .Field("ScanType_t9k").ValueLong(lngRecordNr) = 0 Then

                                If IsApcoProgTier(objTier.CurrentTierInfo.TierName) Then
                                    strMessage = Resources.TheInitiateCallChannelCanOnlyBeSetToSelectedForAScanTypeOfBackgroundInzoneOrTalkgroup
                                Else
                                    strMessage = Resources.TheInitiateCallChannelCanOnlyBeSetToSelectedForAScanTypeOfBackground
                                End If

                                objMsg.MsgBox(strMessage, MsgBoxStyle.Exclamation, strSubCaption)
                                Return False
                            End If

                        Case uicm_groupDefaultTxChannel_t.uicm_priority_1_channel 'Priority 1 Channel

                            ' if valid the set the zone and channel combo box to the priority1 values
                            If objTier.CurrentProvider.Field("PriorityScan_t9k").ValueLong(lngRecordNr) = 0 Then

                                strMessage = Resources.InitiateCallChannelCannotBeSetToPriority1IfPriority1ScanIsDisabled
                                objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation)
                                Return False
                            Else
                                ' The preset Tx zone and channel are copied from priority 1 so the
                                ' combos show the channel actually used.
                                objTier.CurrentProvider.Field("DSDBM_SCAN_PRESET_TX_CHANNEL_ZONE_ID").ValueLong( _
                                    lngRecordNr) = objTier.CurrentProvider.Field("DSDBM_PRIORITY_1CHANNEL_ZONE_ID").ValueLong(lngRecordNr)
                                objTier.CurrentProvider.Field("ScanpresetTxChannel_t9k").ValueLong( _
                                    lngRecordNr) = objTier.CurrentProvider.Field("Priority1Channel_t9k").ValueLong(lngRecordNr)
                            End If

                        Case uicm_groupDefaultTxChannel_t.uicm_priority_2_channel 'Priority 2 Channel

                            ' if valid the set the zone and channel combo box to the priority2 values
                            If objTier.CurrentProvider.Field("DualPriorityScan_t9k").ValueLong(lngRecordNr) = 0 Then

                                strMessage = Resources.InitiateCallChannelCannotBeSetToPriority2IfPriority2ScanIsDisabled
                                objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation)
                                Return False
                            Else
                                objTier.CurrentProvider.Field("DSDBM_SCAN_PRESET_TX_CHANNEL_ZONE_ID").ValueLong( _
                                    lngRecordNr) = objTier.CurrentProvider.Field("DSDBM_PRIORITY_2CHANNEL_ZONE_ID").ValueLong(lngRecordNr)
                                objTier.CurrentProvider.Field("ScanpresetTxChannel_t9k").ValueLong( _
                                    lngRecordNr) = objTier.CurrentProvider.Field("Priority2Channel_t9k").ValueLong(lngRecordNr)
                            End If

                    End Select

                Case "SCANTXCHANNELSELECT_T9K"
                    Select Case Value
                        Case XpaCore.cpcvgr_txChannelSelectOption_t.CPCVGR_DEFAULT_TX_CHANNEL
                            If (.Field("ScanDefaultTxChannel_t9k").ValueLong(lngRecordNr) = 1) Or (.Field("ScanDefaultTxChannel_t9k").ValueLong(lngRecordNr) = 2) Then
                                ' Initiate call values 1 and 2 are moved to 0 only if 0 passes its
                                ' own rules. If that check fails, the old value stays.
                                If ValidateScanGroup(objTier, "ScanDefaultTxChannel_t9k", 0, lngRecordNr) Then
                                    .Field("ScanDefaultTxChannel_t9k").ValueLong(lngRecordNr) = 0
                                End If
                            End If
                    End Select

                Case "SCANGROUPDISPLAYINDICATOR_T9K"
                    'Lookup the TX channel Priority scan setting

                    If Value = CType(2, uifmch_groupDisplayOptions_t) _
                        And .Field("ScanDefaultTxChannel_t9k").ValueLong(lngRecordNr) = 2 Then

                        strName = objTier.Messenger.GetFieldLabel("ScanDefaultTxChannel_t9k")
                        strMessage = Resources.ScanGroupDisplayIndicatorCanNotBeSetToTxChannelIfTheInitiateCallChannelIsSetToLastFree

                        objMsg.MsgBox(strMessage, MsgBoxStyle.Exclamation, strSubCaption, strName)
                        Return False

                    ElseIf Value = 4 _
                        And .Field("Scantype_t9k").ValueLong(lngRecordNr) = 0 Then

                        strMessage = Resources.ScanGroupDisplayIndicatorCanNotBeSetToSelectedTxChannelIfTheScanTypeIsSetToStandard

                        objMsg.MsgBox(strMessage, MsgBoxStyle.Exclamation)
                        Return False

                    End If

                Case "OFFHOOKSCAN_T9K"

                    ' Turning off-hook scan off forces resume on hook to 1 and stop scan on PTT to
                    ' 0.
                    If Value = 0 Then
                        .Field("ResumeScanWhenPutOnHook_t9k").ValueLong(lngRecordNr) = 1
                        .Field("StopScanOnPTT_t9k").ValueLong(lngRecordNr) = 0

                    Else
                        .Field("ResumeScanWhenPutOnHook_t9k").ValueLong(lngRecordNr) = 0
                    End If

                Case "CAPTUREDCHANPRISAMPLETIME_T9K"
                    ' The stored value is still the old one here. Busy priority sample time
                    ' follows only when it equalled it. Example: both are 500 and the new value is
                    ' 700, so busy becomes 700. If busy were 400 it would stay 400.
                    If .Field("CapturedChanPriSampleTime_t9k").ValueLong(lngRecordNr) = .Field("BusyPrioritySampleTime_t9k").ValueLong(lngRecordNr) Then
                        ' SubaudScanPriority is a single-record setting, so it is read at record
                        ' 1. It decides only whether the user is told.
                        If .Field("SubaudScanPriority_t9k").ValueLong(1) = 1 Then
                            strMessage = Resources.ChangingThisValueWillAlsoCauseTheBusyPrioritySampleTimeToChangeWhenTheTwoValuesAreTheSame
                            objMsg.MsgBox(strMessage, MsgBoxStyle.Information)
                        End If
                        .Field("BusyPrioritySampleTime_t9k").ValueLong(lngRecordNr) = CInt(Value)
                    End If
            End Select
        End With 'all analysis above in this block refers to the provider values

    End Function

    ' failures - 3869
    Public Function ValidateGroupID(ByRef objTier As Itier _
                                    , ByRef strUIID As String _
                                    , ByRef Value As Object _
                                    , ByRef lngRecordNr As Integer) As Boolean
        '**********************************************************************
        'Name:      ValidateGroupID
        'Created:   16 FEB 2004
        'Inputs:
        '           strUIID      -uiid
        '           Value        -New value
        '           lngRecordNr   -recordnr
        'Outputs:   TRUE if procesing was completed succesfully
        '           FALSE if an unrecoverable error occured

        'Purpose:   If a group ID is changed, we need to update all
        '           references in the function printout.

        'Notes:     This function helps a task to execute allowed value-checking routines
        '           based on human readable labels
        '***********************************************************************
        Dim lngTmpValue As Integer
        Dim lngChan As Integer
        Dim lngObjNr As Integer
        Dim strTmpFieldName As String
        Dim strFieldchar As String
        Dim strMessage As String = String.Empty
        Dim blnResult As Boolean = False
        Dim myRes As MsgBoxResult = MsgBoxResult.No
        strMessage = Resources.ChangingThisGroupIdWillCauseAllReferencesToItToBeUpdatedDoYouWishToProceed

        With objTier.CurrentProvider 'all analysis in this block refers to the provider values

            'load original value in order to be able to change all references
            lngChan = .Field(strUIID).ValueLong(lngRecordNr)

            ' An unchanged ID needs no reference update and no prompt.
            If lngChan = CInt(Value) Then
                Return True
            End If

            ' Function keys are numbered 1 to the record count of item 15. Keys without their own
            ' item are skipped.
            For lngObjNr = 1 To .Items(15).RecordCount
                strFieldchar = "FunctionKey" & lngObjNr
                If .DoesFieldExist(strFieldchar) Then
                    lngTmpValue = .Field(strFieldchar).ValueLong(1)
                    ' Only key types 10 and 30 keep a group ID in their Parameter1 field, so only
                    ' those are rewritten.
                    If (lngTmpValue = 10) Or (lngTmpValue = 30) Then 'ScanZone 10 or GroupBroadCast 30
                        strTmpFieldName = "FK" & lngObjNr & "Parameter1"
                        ' Parameter1 is held as a string and compared against the old numeric ID.
                        If .Field(strTmpFieldName).ValueString(1) = lngChan Then

                            ' The user is asked only at the first matching key. After Yes, the
                            ' remaining matches are updated without asking again.
                            If myRes <> MsgBoxResult.Yes Then
                                myRes = objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.YesNo + MsgBoxStyle.Information)
                                If myRes <> MsgBoxResult.Yes Then
                                    ' No can only come at the first match, so every reference
                                    ' stays unchanged and the new ID is rejected.
                                    GoTo fExit
                                End If
                            End If
                            'value should be updated.
                            .Field(strTmpFieldName).ValueString(1) = CStr(Value)
                        End If
                    End If
                End If
            Next

        End With 'all analysis above in this block refers to the provider values

        Return True

fExit:

        Return blnResult

    End Function

    '**********************************************************************
    'Name:      UpdateGroupMemberRefs
    'Inputs:    ByVal vntValue = new value for Channel combo
    '           ByVal lngRec = current record
    'Outputs:   TRUE if procesing was completed succesfully
    '           FALSE if an unrecoverable error occured

    'Purpose:   If a Group Member is changed, we need to update all
    '           references in the function printout.

    'Notes:     This function helps a task to execute allowed value-checking routines
    '           based on human readable labels
    ' failures  2150, 3869, 3995
    '***********************************************************************
    Public Function UpdateGroupMemberRefs(ByRef objTier As Itier, ByVal vntValue As Object, ByVal lngRec As Integer) As Boolean

        ' vntValue is converted once; every matched reference gets this same channel number.
        Dim intNewChan As Integer = CInt(vntValue)
        Dim blnPriority1 As Boolean
        Dim blnPriority2 As Boolean
        Dim blnDefChan As Boolean
        Dim fldGroupChannel As IdbField
        Dim itmPriorityScanGrp As IdbItem
        Dim blnUpd As Boolean
        Dim lngCurGroup As Integer
        Dim strMsg As String = String.Empty
        Dim lngChan As Integer
        Dim blnPrtyEnabled As Boolean
        Dim blnPrty2Enabled As Boolean
        Dim blnDefEnabled As Boolean
        Dim blnPrtySelected As Boolean
        Dim strRes As MsgBoxResult

        blnPriority1 = False
        blnPriority2 = False

        With objTier.CurrentProvider 'all analysis in this block refers to the provider values
            'Save Field and Item variables for later use
            'This speed up modifying G&GH data
            fldGroupChannel = .Items(18).Fields("GroupChannelUI")
            itmPriorityScanGrp = .Items(16)
            lngCurGroup = .Field("CurrentScanGroup").ValueLong(1)

        End With 'all analysis above in this block refers to the provider values

        With itmPriorityScanGrp

            ' The member list still holds the old channel at this point, so references to it can
            ' be found before the new value is written.
            lngChan = fldGroupChannel.ValueLong(lngRec) ' we get the old value from originating field ...
            blnPriority1 = (.Fields("Priority1ChannelUI").ValueLong(lngCurGroup) = lngChan)
            blnPriority2 = (.Fields("Priority2ChannelUI").ValueLong(lngCurGroup) = lngChan)
            blnDefChan = (.Fields("ScanPresetTxChannelUI").ValueLong(lngCurGroup) = lngChan)

            blnPrtyEnabled = Not (.Fields("PriorityScan").ValueLong(lngCurGroup) = 0)
            blnPrty2Enabled = Not (.Fields("DualPriorityScan").ValueLong(lngCurGroup) = 0)
            ' The preset Tx channel counts only while its field is enabled for the current group.
            blnDefEnabled = GetEnabledStateByUIID(objTier, "ScanPresetTxChannel_t9k", lngCurGroup)

        End With
        ' A preset Tx reference counts only when its field is enabled and the group has more than
        ' one member. A priority reference counts only when that priority scan is not 0.
        If ((blnPriority1 And blnPrtyEnabled) Or (blnPriority2 And blnPrty2Enabled)) _
            And (blnDefChan And blnDefEnabled And Not (fldGroupChannel.RecordCount = 1)) Then

            blnPrtySelected = True

            strMsg = Resources.ThisGroupMemberChannelIsInUseBothAsAPriorityScanChannelAndAPresetTxChannelUpdatingItHereWillAlsoUpda
        ElseIf (blnPriority1 And blnPrtyEnabled) Or (blnPriority2 And blnPrty2Enabled) Then

            blnPrtySelected = True

            strMsg = Resources.ThisGroupMemberChannelIsInUseAsAPriorityScanChannelUpdatingItHereWillAlsoUpdateThePriorityScanChanne

        ElseIf (blnDefChan) And blnDefEnabled And Not (fldGroupChannel.RecordCount = 1) Then

            blnPrtySelected = True

            strMsg = Resources.ThisGroupMemberChannelIsInUseAsAPresetTxChannelUpdatingItHereWillAlsoUpdateThePresetTxChannelDoYouWi

        Else

            blnPrtySelected = False

        End If

        ' Answering No clears all three match flags so no reference is rewritten. It also returns
        ' False so the list keeps the old channel.
        If blnPrtySelected Then
            strRes = objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.YesNo + MsgBoxStyle.Information)

            If strRes = MsgBoxResult.Yes Then
                blnUpd = True
            Else
                blnPriority1 = False
                blnPriority2 = False
                blnDefChan = False
                blnUpd = False
            End If
        Else
            ' When no reference uses the channel, the change goes ahead without a prompt.
            blnUpd = True
        End If

        'Both priority scan channels are now a known value

        If blnPriority1 Then itmPriorityScanGrp.Fields("Priority1ChannelUI").ValueLong(lngCurGroup) = intNewChan
        If blnPriority2 Then itmPriorityScanGrp.Fields("Priority2ChannelUI").ValueLong(lngCurGroup) = intNewChan

        If blnDefChan Then

            Dim fldPreTxChan As IdbField
            fldPreTxChan = itmPriorityScanGrp.Fields("ScanPresetTxChannelUI")

            ' The preset Tx field is rewritten only for these two mapping IDs. Otherwise it keeps
            ' the old channel while the priority fields are updated.
            Select Case fldPreTxChan.MappingID

                Case 602, 734
                    fldPreTxChan.ValueLong(lngCurGroup) = intNewChan

            End Select

            fldPreTxChan = Nothing

        End If

        fldGroupChannel = Nothing
        itmPriorityScanGrp = Nothing

        'Return value determines if list value will be updated
        Return blnUpd

    End Function

    '******************************************************************************
    'Name:      DeleteScanGroupMember
    'Created:   03 FEB 2004
    'Inputs:
    '           objTier       - tier object
    '           lngRec        - current record
    'Outputs:   None
    'Purpose:   Setup the group channel reference list
    'Notes:
    '           IsItemEditable is blocking default grid operations to copy, delete, insert
    '           but not for searching! This requires an extra check for these
    '           operations. Doing via CanItemXXX() for this specific item.

    ' failures  432, 912, 3869
    Public Function DeleteScanGroupMember(ByRef objTier As Itier, ByVal lngRec As Integer) As Boolean
        '********************************************************************************

        Dim strMsg As String = String.Empty ' holds mesage text
        Dim varNextRef As Object = Nothing
        Dim lngSrc As Integer

        With objTier.CurrentProvider 'all analysis in this block refers to the provider values

            ' A group must keep at least one member, so the last one cannot be deleted.
            If .Items(18).RecordCount <= 1 Then
                strMsg = Resources.AScanGroupMustHaveAtLeast1ChannelDefined
                objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation)
                Return False
            End If

            'Find next available group member reference from the list
            For lngSrc = 1 To .Field("18.GroupChannelUI").RecordCount

                'Skip call record reference, it'll be edited later
                If lngSrc <> lngRec Then

                    ' The first member other than the deleted record becomes the replacement.
                    ' Example: deleting record 1 of members 5, 7, 9 moves references from 5 to 7.
                    ' The result of the update decides whether the delete proceeds, so a No at the
                    ' prompt keeps the member.
                    varNextRef = .Field("18.GroupChannelUI").ValueLong(lngSrc)

                    Exit For
                End If
            Next

        End With 'all analysis above in this block refers to the provider values

        'update any references to the deleted group member
        Return UpdateGroupMemberRefs(objTier, varNextRef, lngRec)
    End Function

End Module
