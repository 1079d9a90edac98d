Option Strict On
Option Explicit On
Option Infer Off
Imports Garteno.XpaPublicInterface
Imports Types
Imports XpaCore

Friend Module modvalT8200FinalValidation
    ''' <summary>
    ''' Runs every save-time check in a fixed order and stops at the first failure. A later
    ''' check therefore only runs when every earlier check has passed. Returns True only when
    ''' all checks pass and the user answers Yes to every warning.
    ''' </summary>
    Public Function RunFinalValidation(ByRef objTier As Itier) As Boolean

        ' Validation to run during save and compare

        Dim strMsg As String = String.Empty
        ' This is a one-element array because SortValuesByField takes an array of sort fields.
        ' It is filled with the ZoneId field just before the final sort.
        Dim arrZoneIdField(0) As IdbField

        ' Tri-mode programming tiers skip both the zone id sequence check and the emergency
        ' channel check below.
        If Not IsTriModeProgTier(objTier.CurrentTierInfo.TierName) Then
            ' Zone validation
            gobjLocalTier.ZoneIdInvariant.CheckSortOrderAndSequence(objTier.CurrentProvider.Items(dsdbm_items.DSDBM_ZONE)) ' Ensure ZoneId is starting at 0 with interval of 1
        End If

        If Not IsTriModeProgTier(objTier.CurrentTierInfo.TierName) Then
            If Not gobjLocalTier.Networks.ValidateEmChannel(objTier) Then
                Return False
            End If
        End If

        If Not gobjLocalTier.ANN.ValidateDepFieldsOnFltStructure(objTier) Then
            Return False
        End If

        If Not gobjLocalTier.SelcallChannelPresets.FinalValidateCallDialSequences(objTier) Then
            Return False
        End If

        If Not gobjLocalTier.SelcallChannelPresets.FinalValidationPresetCalls(objTier) Then
            Return False
        End If

        ' Global preset validation
        If Not gobjLocalTier.GlobalPresets.FinalValidation(objTier) Then
            Return False
        End If

        If Not gobjLocalTier.Statuses.FinalValidateControlStatus(objTier) Then
            Return False
        End If

        If Not gobjLocalTier.ScanGroups.FinalValidateScanGroupMembers(objTier) Then
            Return False
        End If

        If Not gobjLocalTier.ZoneChannels.FinalValidateDistressFrequencies(objTier) Then
            Return False
        End If

        If Not gobjLocalTier.ChannelUtils.IsChannelFccCompliant(objTier) Then
            Return False
        End If

        If Not gobjLocalTier.SelcallChannelPresets.FinalValidateFixedFormat(objTier) Then
            Return False
        End If

        ' Group Format validation
        If Not gobjLocalTier.SelcallChannelPresets.ValidateGroupFormatFinal(objTier) Then
            Return False
        End If

        ' Audio validation
        If Not gobjLocalTier.ProgIO.FinalValidateAudio(objTier) Then
            Return False
        End If

        ' EPTT2 validation
        If Not gobjLocalTier.ProgIO.FinalValidateVOXAndEPTT2(objTier) Then
            Return False
        End If

        If Not gobjLocalTier.Data.FinalValidateFlowControl(objTier) Then
            Return False
        End If

        'Audible SideTones validation
        If Not IsTriModeProgTier(objTier.CurrentTierInfo.TierName) Then
            ' No result is tested here, so the audible side tones check can never stop the
            ' save.
            gobjLocalTier.Networks.FinalValidateAudibleSideTones(objTier, TerminalSupportSoftwareResources.Properties.Resources.ItIsRecommendedThatAudibleSideTonesIsSelectedForEachNetworkIfTheMicPttCallSetupIsSelectedSelectAudib)
        End If

        ' Home Status and Status Labels validation
        If Not gobjLocalTier.Statuses.FinalValidate(objTier) Then
            Return False
        End If

        ' Validate CTEKeyFunctionKeyMapping Table
        ' fix for MTS 22399
        Dim IsUIUpdationRequired As Boolean
        ' UpdateUIOnFieldChange is forced on only for this grid refresh. The Finally block
        ' puts back the caller's setting even if the refresh throws.
        With objTier.CurrentProvider
            'Save the propertyvalue 
            IsUIUpdationRequired = .UpdateUIOnFieldChange

            'Set the UpdateUIOnFieldChange property to true for the supported partitions
            .UpdateUIOnFieldChange = True

            Try
                objTier.Messenger.RefreshGridByUIID("DSDBM_CHANNEL_CHANNEL_NUMBER")
            Finally

                'Restore the property value
                .UpdateUIOnFieldChange = IsUIUpdationRequired
            End Try
        End With


        ' Key Settings validation - Function key validations
        If Not gobjLocalTier.KeySettings.FinalValidateFunctionKeys(objTier) Then
            Return False
        End If

        If Not gobjLocalTier.Compliance.EnsureTrunkedBlocksAreFccCompliant(dsdbm_items_main.DSDBM_CHANNEL_NETWORK_BLOCKS, objTier.CurrentProvider, objTier.Messenger) Then
            Return False
        End If

        ' ValidateEmTxPower
        If Not gobjLocalTier.Networks.FinalValidateEmTxPower(objTier) Then
            Return False
        End If

        Dim objLoneworker As IdbItem
        Dim objLoneWorkerEmergencyDuresses As IdbField
        Dim intTrunkedDuress As Integer
        Dim count As Integer

        ' Fix for MTS 22128 zone protection (MTS22128)
        ' Show warning message to user for Lone works and conv networks
        objLoneworker = objTier.CurrentProvider.Items(dsdbm_items_main.DSDBM_LONEWORKER)
        ' The lone-worker emergency check runs only when this provider has the trunked
        ' emergency type field.
        If objLoneworker.Fields.Exists("DSDBM_LONEWORKER_EMERGENCY_TYPE_TRUNKED") Then
            intTrunkedDuress = gobjLocalTier.LoneWorker.GetTrunkedRecordNumber(objTier.CurrentProvider)
            objLoneWorkerEmergencyDuresses = objLoneworker.Fields.Item("DSDBM_LONEWORKER_EMERGENCY_TYPE_TRUNKED")
            ' Any value other than 3 in the trunked record leads to the function key scan
            ' below.
            If objLoneWorkerEmergencyDuresses.ValueLong(intTrunkedDuress) <> 3 Then
                With objTier.CurrentProvider
                    ' Function keys are scanned from 7 up to the mapping's record count. The
                    ' first key found with function 50 decides the outcome, and Exit For then
                    ' ends the scan, so the warning is asked at most once.
                    For count = 7 To .Items(dsdbm_items_main.DSDBM_CTE_KEY_FUNCTION_KEY_MAPPING).RecordCount
                        If .Field("1099.FunctionKey" & count).ValueLong(1) = 50 Then
                            ' The warning appears when the number of emergency-enabled
                            ' networks differs from the total number of networks.
                            If gobjLocalTier.Emergency.MptDmrEmergencyEnabledNetworks(objTier.CurrentProvider).Count <> objTier.CurrentProvider.Items(dsdbm_items_main.DSDBM_CHANNEL_NETWORK).RecordCount Then
                                strMsg = TerminalSupportSoftwareResources.Properties.Resources.OneOrMoreTrunkedNetworksWillNotWorkWithLoneworkerAsTheyDoNotHaveEmergencyDoYouWishToContinue
                                ' Answering No cancels the save; Yes lets the remaining checks
                                ' run.
                                If objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.Critical) = MsgBoxResult.No Then
                                    Return False
                                End If
                            End If
                            Exit For
                        End If
                    Next
                End With
            End If
        End If

        ' Fix for story 1705, 
        ' Warn the user when the Lone Worker User Activity time plus User response time
        ' exceed the Auto Power Down timer.
        With objTier.CurrentProvider
            ' This check applies only when the auto power-down timer is non-zero and
            ' lone-worker startup is set. Both fields are read either way, because And does
            ' not short-circuit.
            If .Field("34.DSDBM_SPECS_AUTO_POWER_DOWN_TIMER").ValueLong(1) <> 0 And Not .Field("DSDBM_LONEWORKER_STARTUP").ValueLong(1) = 0 Then
                ' The power-down timer is multiplied by 60 before the comparison. For example,
                ' a timer of 5 gives 300, and checking 240 plus reset 90 gives 330, which is
                ' more than 300, so the warning is shown.
                If .Field("215.DSDBM_LONEWORKER_CHECKING_TIME").ValueLong(1) + .Field("215.DSDBM_LONEWORKER_RESET_TIME").ValueLong(1) > (.Field("34.DSDBM_SPECS_AUTO_POWER_DOWN_TIMER").ValueLong(1) * 60) Then
                    strMsg = TerminalSupportSoftwareResources.Properties.Resources.LoneWorkerUserActivityTimeAndUserResponseTimeCombinedExceedTheAutoPowerDownTimerThisCanResultInTheRad
                    If objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.Critical) = MsgBoxResult.No Then
                        Return False
                    End If
                End If
            End If
        End With
        ' Fix for story 1705
        With objTier.CurrentProvider
            ' Zones are re-sorted by ZoneId only after every check has passed; any failed
            ' check returns before this point.
            arrZoneIdField(0) = .Items(dsdbm_items.DSDBM_ZONE).Fields.Item("ZoneId")
            .Items(dsdbm_items.DSDBM_ZONE).SortValuesByField(arrZoneIdField, -1)
        End With

        Return True
    End Function

End Module
