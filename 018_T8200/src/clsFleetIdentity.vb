Imports Garteno.Utilities

Public Class clsFleetIdentity : Inherits XpaCore.CommonTier.FleetIdentity
    Public Function ValidateDiallingScheme(ByVal objTier As Types.Itier, ByVal lngValue As Integer, ByVal lngRecordNr As Integer) As Boolean
        Dim intMPTNetworkRecord As Integer
        Dim strMessage As String = String.Empty
        intMPTNetworkRecord = objTier.CurrentProvider.Items(1107).Fields("DSDBM_CURRENT_MPT_NETWORK_ID").ValueLong(1)
        Dim intMPTNetworkID As Integer
        intMPTNetworkID = objTier.CurrentProvider.Items(106).Fields("DSDBM_MPT_NETWORK_IDTRACKER").ValueLong(intMPTNetworkRecord)
        Dim UseZoneWorkgroupUI As Boolean = False
        With objTier.CurrentProvider.Items(148)
            If .Fields.Exists("DSDBM_MPT_USE_ZONE_WORKGROUP_UI") Then
                If .Fields("DSDBM_MPT_USE_ZONE_WORKGROUP_UI").ValueLong(1) = 1 Then
                    UseZoneWorkgroupUI = True
                End If
            End If
        End With
        ' The stored scheme still holds the old value here, while lngValue is the new one. Leaving
        ' scheme 1 discards the fleet structure, group and interfleet data; leaving scheme 5
        ' discards the fleet range grid.
        If objTier.CurrentProvider.Field("DSDBM_MPT_DIALLING_SCHEME").ValueLong(intMPTNetworkRecord) = 1 AndAlso lngValue <> 1 Then
            strMessage = TerminalSupportSoftwareResources.Properties.Resources.ChangingDiallingSchemesWillResultInRemovalOfDataFromTheFleetStructureGridAndGroupMembershipGridDoYou
            If objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Critical + vbYesNo + vbQuestion) = vbYes Then
                ' Setting numbering model 0 makes MaxStopPrefix return 0 for this network.
                objTier.CurrentProvider.Items(115).Fields("DSDBM_MPT_ANN_NUMBERING_MODEL").ValueLong(intMPTNetworkRecord) = 0
                objTier.CurrentProvider.Items(120).Fields("DSDBM_ANN_PREFIX").ValueString(intMPTNetworkRecord) = Nothing

                ' Item 1221 may have no rows, so its prefix is cleared only when record 1 exists.
                If objTier.CurrentProvider.Items(1221).RecordCount > 0 Then
                    objTier.CurrentProvider.Items(1221).Fields("DSDBM_ANN_GRP_PREFIX").ValueString(1) = Nothing
                End If

                RemoveFleetStructure(objTier)
                RemoveGroupAddress(objTier)
                RemoveInterfleet(objTier)
            Else
                ' Answering No returns False before anything is removed or reset.
                Return False
            End If
        ElseIf objTier.CurrentProvider.Field("DSDBM_MPT_DIALLING_SCHEME").ValueLong(intMPTNetworkRecord) = 5 AndAlso lngValue <> 5 Then
            If UseZoneWorkgroupUI Then
                strMessage = TerminalSupportSoftwareResources.Properties.Resources.ChangingDiallingSchemesWillResultInRemovalOfDataFromTheFleetRangeGridDoYouWantToContinue
            Else
                strMessage = TerminalSupportSoftwareResources.Properties.Resources.ChangingDiallingSchemesWillResultInRemovalOfDataFromTheFleetRangeGridAndGroupMembershipGridDoYou
            End If
            If objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Critical + vbYesNo + vbQuestion) = vbYes Then
                RemoveFleetRange(objTier)
                ' With the zone/workgroup UI flag set, group membership data is kept when leaving
                ' scheme 5.
                If Not UseZoneWorkgroupUI Then
                    RemoveGroupAddress(objTier)
                End If
            Else
                Return False
            End If
        ElseIf Not UseZoneWorkgroupUI Then
            strMessage = TerminalSupportSoftwareResources.Properties.Resources.ChangingDiallingSchemesWillResultInRemovalOfDataFromTheGroupMembershipGridDoYouWantToContinue
            If objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Critical + vbYesNo + vbQuestion) = vbYes Then
                RemoveGroupAddress(objTier)
            Else
                Return False
            End If
        End If

        Select Case lngValue
            Case 5
                With objTier.CurrentProvider.Items(1157)
                    ' Scheme 5 starts with one fleet range row tagged with the current network's
                    ' tracker id.
                    .AddRecord()
                    .Fields("DSDBM_MPT1327_FLEET_NETWORK_ID").ValueLong(1) = intMPTNetworkID
                End With
                objTier.Messenger.RefreshGridByUIID("DSDBM_MPT1327_PREFIX_START")
                EnableMPT1327Fields(objTier)

                Dim despatcherNum As Integer
                With objTier.CurrentProvider.Field("DSDBM_MPT_PRIME_DESPATCHER_NUMBER")
                    despatcherNum = .ValueLong(lngRecordNr)
                End With
                ' The despatcher number is checked against the new scheme before the fleet numbers
                ' are reset.
                ValidateDespatcherNumberForMPT1327(objTier, despatcherNum, lngRecordNr)

                objTier.CurrentProvider.Field("DSDBM_MPT_FLEET_NUMBER_PREFIX").ResetToDefault(lngRecordNr)
                objTier.CurrentProvider.Field("DSDBM_MPT_FLEET_INDIVIDUAL_NUM").ResetToDefault(lngRecordNr)
                objTier.CurrentProvider.Field("DSDBM_MPT_FLEET_HIGH_INDIVIDUAL_NUM").ResetToDefault(lngRecordNr)
                objTier.CurrentProvider.Field("DSDBM_MPT_FLEET_GROUP_NUMBER").ResetToDefault(lngRecordNr)
                objTier.CurrentProvider.Field("DSDBM_MPT_FLEET_HIGH_GROUP_NUMBER").ResetToDefault(lngRecordNr)

                With objTier.CurrentProvider.Field("DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_NUM")
                    If .ValueLong(lngRecordNr) <> 0 Then
                        ' The emergency address is set to 0 before the message, so the message
                        ' shows 0. Emergency keys that no longer fit are removed afterwards.
                        .ValueLong(lngRecordNr) = 0

                        Dim fieldName As String = objTier.Messenger.GetFieldLabel("DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_NUM")
                        Dim diallingSchemeName As String = objTier.Messenger.GetFieldLabel("DSDBM_MPT_DIALLING_SCHEME")
                        objTier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.TheValueOf_Tk0_IsInvalidForThe_Tk1_ItWillBeSetTo_Tk2, _
                                                 MsgBoxStyle.Information, fieldName, diallingSchemeName, .ValueLong(lngRecordNr).ToString())

                        gobjLocalTier.FleetParameters.ValidatePrimEmergAddNum(objTier, .ValueLong(lngRecordNr), lngRecordNr)
                        gobjLocalTier.KeySettings.RemoveInvalidMptEmergencyKeys(objTier)
                    End If
                End With
            Case 1
                With objTier.CurrentProvider.Items(1216)
                    .AddRecord()
                    .Fields("DSDBM_MPT_ANN_FLEET_NETWORK_ID").ValueLong(1) = intMPTNetworkID
                End With
                objTier.Messenger.RefreshGridByUIID("DSDBM_MPT_ANN_PREFIX_START")
                EnableANNFields(objTier)
                objTier.CurrentProvider.Items(120).Fields("DSDBM_ANN_PREFIX").ValueString(intMPTNetworkRecord) = Nothing

                If objTier.CurrentProvider.Items(1221).RecordCount > 0 Then
                    objTier.CurrentProvider.Items(1221).Fields("DSDBM_ANN_GRP_PREFIX").ValueString(1) = Nothing
                End If

                ' Scheme 1 validates the scheme's highest individual value, 89, and returns that
                ' result.
                Return ValidateFleetHighIndividualNum(objTier, 89, lngRecordNr, lngValue)
            Case 3
                EnableOtherDiallingSchemeFields(objTier)
                objTier.CurrentProvider.Field("DSDBM_MPT_FLEET_NUMBER_PREFIX").ResetToDefault(lngRecordNr)
                objTier.CurrentProvider.Field("DSDBM_MPT_FLEET_INDIVIDUAL_NUM").ResetToDefault(lngRecordNr)

                'Need to validate the low individual value against high in case it has default values.
                Dim result As Boolean = ValidateFleetHighIndividualNum(objTier, 79, lngRecordNr, lngValue)
                ' Scheme 3 caps individual numbers at 79, so the high number is set to that cap
                ' instead of the default.
                objTier.CurrentProvider.Field("DSDBM_MPT_FLEET_HIGH_INDIVIDUAL_NUM").ValueLong(lngRecordNr) = 79
                objTier.CurrentProvider.Field("DSDBM_MPT_FLEET_GROUP_NUMBER").ResetToDefault(lngRecordNr)
                With objTier.CurrentProvider.Field("DSDBM_MPT_FLEET_HIGH_GROUP_NUMBER")
                    .ResetToDefault(lngRecordNr)
                    ' The group check reads the stored scheme rather than lngValue.
                    ValidateFleetHighGroupNum(objTier, .DefaultValueLong, lngRecordNr)
                End With
                Return result
            Case Else
                EnableOtherDiallingSchemeFields(objTier)
                objTier.CurrentProvider.Field("DSDBM_MPT_FLEET_NUMBER_PREFIX").ResetToDefault(lngRecordNr)
                objTier.CurrentProvider.Field("DSDBM_MPT_FLEET_INDIVIDUAL_NUM").ResetToDefault(lngRecordNr)
                objTier.CurrentProvider.Field("DSDBM_MPT_FLEET_HIGH_INDIVIDUAL_NUM").ResetToDefault(lngRecordNr)
                Dim result As Boolean = ValidateFleetHighIndividualNum(objTier, 89, lngRecordNr, lngValue)
                objTier.CurrentProvider.Field("DSDBM_MPT_FLEET_GROUP_NUMBER").ResetToDefault(lngRecordNr)
                With objTier.CurrentProvider.Field("DSDBM_MPT_FLEET_HIGH_GROUP_NUMBER")
                    .ResetToDefault(lngRecordNr)
                    ValidateFleetHighGroupNum(objTier, .DefaultValueLong, lngRecordNr)
                End With
                Return result
        End Select

        Return True
    End Function

    Private Sub ValidateDespatcherNumberForMPT1327(ByVal tier As Types.Itier, ByVal value As Integer, ByVal recordNr As Integer)
        With tier.CurrentProvider
            ' When the despatcher number is invalid it is always set to 0. The message is
            ' suppressed for DMR tiers.
            If Not gobjLocalTier.MPT.ValidateMPT1327PrimeDespatcherNumber(tier, value, False) Then
                If Not IsDMRTier(tier.TierName) Then
                    Dim fieldName As String = tier.Messenger.GetFieldLabel("DSDBM_MPT_PRIME_DESPATCHER_NUMBER")
                    Dim diallingSchemeName As String = tier.Messenger.GetFieldLabel("DSDBM_MPT_DIALLING_SCHEME")
                    Dim message As String = _
                        String.Format( _
                            TerminalSupportSoftwareResources.Properties.Resources.TheValueOf_Tk0_IsInvalidForThe_Tk1_ItWillBeSetTo_Tk2, _
                            fieldName, diallingSchemeName, 0L.ToString)
                    tier.Messenger.MsgBox(message, MsgBoxStyle.Information)
                End If

                With .Field("DSDBM_MPT_PRIME_DESPATCHER_NUMBER")
                    .ValueLong(recordNr) = 0
                End With
            End If
        End With
    End Sub

    Public Function ValidateFleetHighIndividualNum(ByVal tier As Types.Itier, ByVal value As Integer, ByVal recordNumber As Integer, _
                                                   ByVal diallingScheme As dsdbm_diallingScheme_t) As Boolean
        Dim highNum As Integer
        Dim upperStandardRangeStart As Integer
        Dim lowerStandardRangeStart As Integer
        Dim lowerTransecRangeStart As Integer
        Dim fleetIndividualNumBaseIdent As Integer
        Dim fleetIndividualNumNum As Integer
        Dim message As String = String.Empty
        Dim isValid As Boolean = True
        fleetIndividualNumNum = tier.CurrentProvider.Field("DSDBM_MPT_FLEET_INDIVIDUAL_NUM").ValueLong(recordNumber)
        fleetIndividualNumBaseIdent = gobjLocalTier.MPT.BaseIdent(fleetIndividualNumNum)
        ' The width of the high-number window comes from the fleet individual number. For example,
        ' if 8100 minus BaseIdent is 40, the ranges are 20 to 60 and 200 to 240. If it is 100, the
        ' lower end caps at 89 (79 under scheme 3) and the upper range runs 200 to 300.
        fleetIndividualNumBaseIdent = 8100 - fleetIndividualNumBaseIdent
        Select Case True
            ' The scheme is taken from the argument, not from the stored field. This lets
            ' ValidateDiallingScheme check against the scheme being chosen.
            Case diallingScheme = 3
                lowerStandardRangeStart = 20
                lowerTransecRangeStart = 200
                highNum = fleetIndividualNumBaseIdent + 20
                highNum = If(highNum > 79, 79, highNum)
                upperStandardRangeStart = fleetIndividualNumBaseIdent + 200
                upperStandardRangeStart = If(upperStandardRangeStart > 799, 799, upperStandardRangeStart)

            Case diallingScheme <> 3
                lowerStandardRangeStart = 20
                lowerTransecRangeStart = 200
                highNum = fleetIndividualNumBaseIdent + 20
                highNum = If(highNum > 89, 89, highNum)
                upperStandardRangeStart = fleetIndividualNumBaseIdent + 200
                upperStandardRangeStart = If(upperStandardRangeStart > 899, 899, upperStandardRangeStart)
        End Select

        Select Case value
            Case lowerStandardRangeStart To highNum, lowerTransecRangeStart To upperStandardRangeStart
                isValid = True
            ' An invalid value changes nothing. It only shows both allowed ranges and returns
            ' False.
            Case Else
                isValid = False
                Dim msgParms(3) As String
                msgParms(0) = CStr(lowerStandardRangeStart)
                msgParms(1) = CStr(highNum)
                msgParms(2) = CStr(lowerTransecRangeStart)
                msgParms(3) = CStr(upperStandardRangeStart)
                message = TerminalSupportSoftwareResources.Properties.Resources.TheValueMustBeInEitherTheRange_Tk0__Tk1_Or_Tk2__Tk3_
                tier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation, msgParms)
        End Select

        ' After a valid high number, every field that must not exceed it is pulled in, and the
        ' assignment matrix is brought into line.
        If isValid Then
            ValidateDependentFields(tier, value, recordNumber, "DSDBM_MPT_PRIME_DESPATCHER_NUMBER", _
                                    "DSDBM_MPT_FLEET_HIGH_INDIVIDUAL_NUM")
            ValidateDependentFields(tier, value, recordNumber, "DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_NUM", _
                                    "DSDBM_MPT_FLEET_HIGH_INDIVIDUAL_NUM")
            ValidateDependentFields(tier, value, recordNumber, "DSDBM_MPT_RADIO_UNIT_ID_UI", _
                                    "DSDBM_MPT_FLEET_HIGH_INDIVIDUAL_NUM")
            ValidateCallMaxMin(tier, value, recordNumber, "DSDBM_MPT_INDIVIDUAL_CALL_MIN_UI", _
                               "DSDBM_MPT_INDIVIDUAL_CALL_MAX_UI")
            UpdateAssignmentIndividualNumOnIndividualHighNumChange(tier, value)
        End If

        Return isValid
    End Function

    Private Sub ValidateDependentFields(ByVal objTier As Types.Itier, ByVal lngValue As Integer, ByVal lngRecordNr As _
        Integer, ByVal strUIID As String, ByVal strUIIDBasedOn As String, Optional ByRef blnMsgDisplayed As _
        Boolean = False)

        Dim strBasedOnFieldLabelName As String
        Dim strDependentFieldCurrentValue As String
        Dim objDependentField As Types.IdbField
        Dim lngDependentFieldOldValue As Integer
        Dim strMessage As String = String.Empty
        Dim lngCheckValue As Integer
        Dim strMsgParms() As String
        strBasedOnFieldLabelName = String.Empty
        strDependentFieldCurrentValue = String.Empty

        strBasedOnFieldLabelName = objTier.Messenger.GetFieldLabel(strUIIDBasedOn)
        strDependentFieldCurrentValue = objTier.Messenger.GetFieldLabel(strUIID)
        objDependentField = objTier.CurrentProvider.Field(strUIID)
        lngDependentFieldOldValue = objDependentField.ValueLong(lngRecordNr)

        ' A dependent value of 0 is left untouched.
        If lngDependentFieldOldValue > 0 Then
            ' A dependent above the new high number is lowered to it. For example, high 45 with a
            ' despatcher number of 60 sets the despatcher number to 45.
            If lngValue < lngDependentFieldOldValue Then
                If Not blnMsgDisplayed Then
                    strMessage = TerminalSupportSoftwareResources.Properties.Resources.TheValueOf_Tk0_IsGreaterThanThe_Tk1_InFleetItWillBeSetTo_Tk2_
                    ReDim strMsgParms(2)
                    strMsgParms(0) = strDependentFieldCurrentValue
                    strMsgParms(1) = strBasedOnFieldLabelName
                    strMsgParms(2) = lngValue.ToString
                    objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Information, strMsgParms)
                    ' blnMsgDisplayed is ByRef so a caller looping over rows shows this message
                    ' only once.
                    blnMsgDisplayed = True
                End If

                objDependentField.ValueLong(lngRecordNr) = lngValue
            Else
                'Check boundries for 3 digit numbers in case the two fields have different numbers of digits
                Select Case strUIIDBasedOn
                    ' Individual numbers are two-digit below 100 and three-digit from 200. A
                    ' dependent on the other side of that boundary is moved to the first value of
                    ' the high number's side, 20 or 200.
                    Case "DSDBM_MPT_FLEET_HIGH_INDIVIDUAL_NUM"
                        lngCheckValue = 100
                        If lngValue < lngCheckValue And lngDependentFieldOldValue > lngCheckValue Then
                            If Not blnMsgDisplayed Then
                                strMessage = TerminalSupportSoftwareResources.Properties.Resources.TheValueOf_Tk0_WillBeSetTo_Tk1_BecauseItHasDifferentDigitsWithThe_Tk2_
                                ReDim strMsgParms(2)
                                strMsgParms(0) = strDependentFieldCurrentValue
                                strMsgParms(1) = 20.ToString
                                strMsgParms(2) = strBasedOnFieldLabelName
                                objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Information, strMsgParms)
                                blnMsgDisplayed = True
                            End If
                            objDependentField.ValueLong(lngRecordNr) = 20
                        ElseIf lngValue > lngCheckValue And lngDependentFieldOldValue < lngCheckValue Then
                            If Not blnMsgDisplayed Then
                                strMessage = TerminalSupportSoftwareResources.Properties.Resources.TheValueOf_Tk0_WillBeSetTo_Tk1_BecauseItHasDifferentDigitsWithThe_Tk2_
                                ReDim strMsgParms(2)
                                strMsgParms(0) = strDependentFieldCurrentValue
                                strMsgParms(1) = 200.ToString
                                strMsgParms(2) = strBasedOnFieldLabelName
                                objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Information, strMsgParms)
                                blnMsgDisplayed = True
                            End If
                            objDependentField.ValueLong(lngRecordNr) = 200
                        End If
                    ' Group numbers use 90 to 99 and 900 upward, so the boundary is 900 and the
                    ' reset values are 90 or 900.
                    Case "DSDBM_MPT_FLEET_HIGH_GROUP_NUMBER"
                        lngCheckValue = 900
                        If lngValue < lngCheckValue And lngDependentFieldOldValue > lngCheckValue Then
                            If Not blnMsgDisplayed Then
                                strMessage = TerminalSupportSoftwareResources.Properties.Resources.TheValueOf_Tk0_WillBeSetTo_Tk1_BecauseItHasDifferentDigitsWithThe_Tk2_
                                ReDim strMsgParms(2)
                                strMsgParms(0) = strDependentFieldCurrentValue
                                strMsgParms(1) = 90.ToString
                                strMsgParms(2) = strBasedOnFieldLabelName
                                objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Information, strMsgParms)
                                blnMsgDisplayed = True
                            End If
                            objDependentField.ValueLong(lngRecordNr) = 90
                        ElseIf lngValue >= lngCheckValue And lngDependentFieldOldValue < lngCheckValue Then
                            If Not blnMsgDisplayed Then
                                strMessage = TerminalSupportSoftwareResources.Properties.Resources.TheValueOf_Tk0_WillBeSetTo_Tk1_BecauseItHasDifferentDigitsWithThe_Tk2_
                                ReDim strMsgParms(2)
                                strMsgParms(0) = strDependentFieldCurrentValue
                                strMsgParms(1) = 900.ToString
                                strMsgParms(2) = strBasedOnFieldLabelName
                                objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Information, strMsgParms)
                                blnMsgDisplayed = True
                            End If
                            objDependentField.ValueLong(lngRecordNr) = 900
                        End If
                End Select
            End If
        End If
    End Sub

    Private Sub ValidateCallMaxMin(ByVal objTier As Types.Itier, ByVal lngValue As Integer, ByVal lngRecordNr As Integer, ByVal MinUIID As String, ByVal MaxUIID As String)
        Dim strMessage As String = String.Empty
        Dim strMsgParms() As String
        Dim lngLowTwoDigitLimit As Integer
        Dim lngHighTwoDigitLimit As Integer
        Dim strBasedOnFieldName As String = String.Empty
        Dim strDependentFieldName As String = String.Empty
        Dim objProvider As Types.Iprovider

        objProvider = objTier.CurrentProvider
        ' A high number of 0 clears both call limits through the zero-dependency rule instead of
        ' clamping them.
        If lngValue = 0 Then
            gobjLocalTier.MPT.ValidateZeroDependency(objTier, lngRecordNr, MinUIID, False)
            gobjLocalTier.MPT.ValidateZeroDependency(objTier, lngRecordNr, MaxUIID, False)
            Exit Sub
        End If

        If MinUIID = "DSDBM_MPT_INDIVIDUAL_CALL_MIN_UI" Then
            lngLowTwoDigitLimit = 20
            lngHighTwoDigitLimit = 200
            strBasedOnFieldName = objTier.Messenger.GetFieldLabel("DSDBM_MPT_FLEET_HIGH_INDIVIDUAL_NUM")
        Else
            lngLowTwoDigitLimit = 90
            lngHighTwoDigitLimit = 900
            strBasedOnFieldName = objTier.Messenger.GetFieldLabel("DSDBM_MPT_FLEET_HIGH_GROUP_NUMBER")
        End If
        strDependentFieldName = objTier.Messenger.GetFieldLabel(MaxUIID)

        'If the new high number is less than the max value, set the max value to the high number
        '	and set the min value to match its number of digits
        If lngValue < objProvider.Field(MaxUIID).ValueLong(lngRecordNr) Then
            strMessage = TerminalSupportSoftwareResources.Properties.Resources.TheValueOfThe_Tk0_IsGreaterThanThe_Tk1_InFleetItWillBeSetTo_Tk2_TheMinValueWillBeSetTo_Tk3_ToMatch
            If lngValue < 100 Then
                ReDim strMsgParms(3)
                strMsgParms(0) = strDependentFieldName
                strMsgParms(1) = strBasedOnFieldName
                strMsgParms(2) = lngValue.ToString
                strMsgParms(3) = lngLowTwoDigitLimit.ToString
                objTier.CurrentProvider.Field(MinUIID).ValueLong(lngRecordNr) = lngLowTwoDigitLimit
            Else
                ReDim strMsgParms(3)
                strMsgParms(0) = strDependentFieldName
                strMsgParms(1) = strBasedOnFieldName
                strMsgParms(2) = lngValue.ToString
                strMsgParms(3) = lngHighTwoDigitLimit.ToString
                objProvider.Field(MinUIID).ValueLong(lngRecordNr) = lngHighTwoDigitLimit
            End If

            objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation, strMsgParms)
            objProvider.Field(MaxUIID).ValueLong(lngRecordNr) = lngValue

            'If the new high number is less than 100 and the max value
            '	is 0, make them valid based on the 2-digit boundaries
        ElseIf lngValue < 100 And objTier.CurrentProvider.Field(MaxUIID).ValueLong(lngRecordNr) = 0 Then
            strMessage = TerminalSupportSoftwareResources.Properties.Resources.TheValueOfThe_Tk0_WillBeSetTo_Tk1_ToMatchTheNumberOfDigitsWithThe_Tk2_InFleetTheMinValueWillBeSetTo_
            ReDim strMsgParms(3)
            strMsgParms(0) = strDependentFieldName
            strMsgParms(1) = lngValue.ToString
            strMsgParms(2) = strBasedOnFieldName
            strMsgParms(3) = lngLowTwoDigitLimit.ToString
            objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation, strMsgParms)
            objProvider.Field(MaxUIID).ValueLong(lngRecordNr) = lngValue
            objProvider.Field(MinUIID).ValueLong(lngRecordNr) = lngLowTwoDigitLimit

        ElseIf lngValue > 100 And objTier.CurrentProvider.Field(MaxUIID).ValueLong(lngRecordNr) < 100 Then
            strMessage = TerminalSupportSoftwareResources.Properties.Resources.TheValueOfThe_Tk0_WillBeSetTo_Tk1_ToMatchTheNumberOfDigitsWithThe_Tk2_InFleetTheMinValueWillBeSetTo_
            ReDim strMsgParms(3)
            strMsgParms(0) = strDependentFieldName
            strMsgParms(1) = lngValue.ToString
            strMsgParms(2) = strBasedOnFieldName
            strMsgParms(3) = lngHighTwoDigitLimit.ToString
            objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation, strMsgParms)
            objProvider.Field(MaxUIID).ValueLong(lngRecordNr) = lngValue
            objProvider.Field(MinUIID).ValueLong(lngRecordNr) = lngHighTwoDigitLimit
        End If

    End Sub

    Public Function ValidateFleetHighGroupNum(ByVal objTier As Types.Itier, ByVal lngValue As Integer, ByVal lngRecordNr As Integer) As Boolean
        Dim strMsgParms() As String
        Dim strMessage As String = String.Empty
        Dim intDiallingScheme As Integer
        Dim lngLowerStandardRangeEnd As Integer
        Dim lngUpperTransecRangeEnd As Integer
        Dim intFleetGroupNum As Integer
        Dim intFleetGroupBaseIdent As Integer
        Dim lngLowerStandardRangeStart As Integer
        Dim lngLowerTransecRangeStart As Integer
        Dim blnIsValid As Boolean = True

        intDiallingScheme = objTier.CurrentProvider.Field("DSDBM_MPT_DIALLING_SCHEME").ValueLong(lngRecordNr)
        Const GROUP_LWR_DGT As Integer = 90
        Const GROUP_UPR_DGT As Integer = 900

        intFleetGroupNum = objTier.CurrentProvider.Field("DSDBM_MPT_FLEET_GROUP_NUMBER").ValueLong(lngRecordNr)
        intFleetGroupBaseIdent = gobjLocalTier.MPT.GroupBaseIdent(intFleetGroupNum)
        ' Group window example: if 8100 minus GroupBaseIdent is 5, valid values are 90 to 95 or
        ' 900 to 905. The upper end caps at 99, and at 999 under scheme 3 or 998 otherwise.
        intFleetGroupBaseIdent = 8100 - intFleetGroupBaseIdent
        Select Case True
            Case intDiallingScheme = 3
                lngLowerStandardRangeStart = GROUP_LWR_DGT
                lngLowerTransecRangeStart = GROUP_UPR_DGT
                lngLowerStandardRangeEnd = intFleetGroupBaseIdent + GROUP_LWR_DGT
                lngLowerStandardRangeEnd = If(lngLowerStandardRangeEnd > 99, 99, lngLowerStandardRangeEnd)
                lngUpperTransecRangeEnd = intFleetGroupBaseIdent + GROUP_UPR_DGT
                lngUpperTransecRangeEnd = If(lngUpperTransecRangeEnd > 999, 999, lngUpperTransecRangeEnd)

            Case intDiallingScheme <> 3
                lngLowerStandardRangeStart = GROUP_LWR_DGT
                lngLowerTransecRangeStart = GROUP_UPR_DGT
                lngLowerStandardRangeEnd = intFleetGroupBaseIdent + GROUP_LWR_DGT
                lngLowerStandardRangeEnd = If(lngLowerStandardRangeEnd > 99, 99, lngLowerStandardRangeEnd)
                lngUpperTransecRangeEnd = intFleetGroupBaseIdent + GROUP_UPR_DGT
                lngUpperTransecRangeEnd = If(lngUpperTransecRangeEnd > 998, 998, lngUpperTransecRangeEnd)

        End Select

        Select Case lngValue
            Case lngLowerStandardRangeStart To lngLowerStandardRangeEnd, lngLowerTransecRangeStart To lngUpperTransecRangeEnd
                blnIsValid = True
            Case Else
                ' Zero is accepted without a message and still flows into the dependent updates
                ' below, which clear group assignments.
                If lngValue <> 0 Then
                    blnIsValid = False
                    ReDim strMsgParms(3)
                    strMsgParms(0) = lngLowerStandardRangeStart.ToString
                    strMsgParms(1) = lngLowerStandardRangeEnd.ToString
                    strMsgParms(2) = lngLowerTransecRangeStart.ToString
                    strMsgParms(3) = lngUpperTransecRangeEnd.ToString
                    strMessage = TerminalSupportSoftwareResources.Properties.Resources.TheValueMustBeInEitherTheRange_Tk0__Tk1_Or_Tk2__Tk3_
                    objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation, strMsgParms)
                    ' Returning here leaves every dependent field unchanged.
                    Return blnIsValid
                End If

        End Select
        ' The group rows, assignments and call limits are updated before the emergency address so
        ' that each works from the new high number.
        ValidateRadioUnitIdGroupNumDep(objTier, lngValue)
        UpdateAssignmentGroupNumOnGroupHighNumberChange(objTier, lngValue)
        ValidateCallMaxMin(objTier, lngValue, lngRecordNr, "DSDBM_MPT_GROUP_CALL_MIN_UI", "DSDBM_MPT_GROUP_CALL_MAX_UI")
        ValidateDependentFields(objTier, lngValue, lngRecordNr, "DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_NUM", "DSDBM_MPT_FLEET_HIGH_GROUP_NUMBER")

        Return blnIsValid
    End Function

    Public Function ValidateFleetGroupNum(ByVal tier As Types.Itier, ByVal newValue As Integer, ByVal recordNumber As Integer) As Boolean
        Dim strMessage As String = String.Empty
        Dim objProvider As Types.Iprovider
        Dim lngDiallingScheme As Integer
        Dim lngDependentFieldOldValue As Integer
        Dim lngBasedOnFieldOldValue As Integer
        Dim lngFPLowerBound As Integer
        Dim lngFPUpperStart As Integer
        Dim lngFPUpperBound As Integer

        objProvider = tier.CurrentProvider
        ' The scheme is read through the qualified "115." field name.
        lngDiallingScheme = objProvider.Field("115.DSDBM_MPT_DIALLING_SCHEME").ValueLong(recordNumber)

        'cr8502 - Bound check final params in T8200
        '    cr8504 - Bound check the final param field in 8200
        If lngDiallingScheme <> 1 Then
            ' Allowed values are 2001 to 6050, or 0 to clear the group.
            If newValue < 2001 Or newValue > 6050 Then
                If newValue = 0 Then    'defect 4187
                    'Set secondary field to zero.
                    If objProvider.Field("DSDBM_MPT_FLEET_HIGH_GROUP_NUMBER").ValueLong(recordNumber) <> 0 Then
                        ' Zeroing the group number also zeroes a nonzero high group number.
                        gobjLocalTier.MPT.ValidateZeroDependency(tier, recordNumber, "DSDBM_MPT_FLEET_HIGH_GROUP_NUMBER", False)
                    End If

                    If Not ValidateFleetHighGroupNum(tier, newValue, recordNumber) Then
                        Return False
                    End If
                Else
                    strMessage = TerminalSupportSoftwareResources.Properties.Resources.TheValueMustBeInTheRange_Tk0_To_Tk1_Or_Tk2_
                    Dim msgParms(2) As String
                    msgParms(0) = 2001.ToString
                    msgParms(1) = 6050.ToString
                    msgParms(2) = 0.ToString

                    'Fix for XpaBug[108136].
                    tier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation, msgParms)

                    Return False
                End If
            End If

            lngBasedOnFieldOldValue = tier.CurrentProvider.Field("DSDBM_MPT_FLEET_HIGH_GROUP_NUMBER").ValueLong(recordNumber)
            ' A nonzero high group number must still fit the window that the new group number
            ' implies.
            If lngBasedOnFieldOldValue <> 0 Then
                Dim fleetIndividualNumBaseIdent As Integer = gobjLocalTier.MPT.GroupBaseIdent(newValue)
                fleetIndividualNumBaseIdent = 8100 - fleetIndividualNumBaseIdent

                lngFPLowerBound = 90
                lngFPUpperStart = 900
                lngDependentFieldOldValue = fleetIndividualNumBaseIdent + 90
                lngDependentFieldOldValue = Math.Min(lngDependentFieldOldValue, 99)
                lngFPUpperBound = fleetIndividualNumBaseIdent + 900
                If lngDiallingScheme = 3 Then
                    lngFPUpperBound = Math.Min(lngFPUpperBound, 999)
                Else
                    lngFPUpperBound = Math.Min(lngFPUpperBound, 998)
                End If

                Dim withinRange As Boolean = False
                Select Case lngBasedOnFieldOldValue
                    Case lngFPLowerBound To lngDependentFieldOldValue, lngFPUpperStart To lngFPUpperBound
                        withinRange = True
                End Select

                If Not withinRange Then

                    strMessage = _
                        TerminalSupportSoftwareResources.Properties.Resources.AFleetNumberOf_Tk0_WillInvalidateTheHighestNumberInFleetOf_Tk1_ContinuingWillCauseHighestNumberInFle
                    Dim paramsStr As String() = New String(2) {newValue.ToString, lngBasedOnFieldOldValue.ToString, lngFPLowerBound.ToString}
                    If tier.Messenger.MsgBox(strMessage, MsgBoxStyle.YesNo + MsgBoxStyle.Information, paramsStr) = MsgBoxResult.Yes Then
                        'Try to lower the high group number
                        If ValidateFleetHighGroupNum(tier, lngFPLowerBound, recordNumber) Then
                            objProvider.Field("DSDBM_MPT_FLEET_HIGH_GROUP_NUMBER").ValueLong(recordNumber) = lngFPLowerBound
                            Return True
                        Else
                            Return False
                        End If
                    Else
                        Return False
                    End If
                End If
            End If
        End If

        Return True
    End Function

    Public Function ValidateFleetIndNum(ByVal tier As Types.Itier, ByVal newValue As Integer, ByVal recordNumber As Integer) As Boolean
        Dim strMessage As String = String.Empty
        Dim lngDiallingScheme As Integer
        Dim lngDependentFieldOldValue As Integer
        Dim lngBasedOnFieldOldValue As Integer
        Dim lngFPLowerBound As Integer
        Dim lngFPUpperStart As Integer
        Dim lngFPUpperBound As Integer

        'cr8502 - Bound check final params in T8200
        If newValue < 2001 Or newValue > 6050 Then
            strMessage = TerminalSupportSoftwareResources.Properties.Resources.TheValueMustBeInTheRange_Tk0_To_Tk1_
            Dim msgParms(1) As String
            msgParms(0) = 2001.ToString
            msgParms(1) = 6050.ToString
            tier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation, msgParms)

            Return False
        End If

        lngDiallingScheme = tier.CurrentProvider.Field("DSDBM_MPT_DIALLING_SCHEME").ValueLong(recordNumber)
        lngBasedOnFieldOldValue = tier.CurrentProvider.Field("DSDBM_MPT_FLEET_HIGH_INDIVIDUAL_NUM").ValueLong(recordNumber)

        'd5636
        Dim fleetIndividualNumBaseIdent As Integer = gobjLocalTier.MPT.BaseIdent(newValue)
        fleetIndividualNumBaseIdent = 8100 - fleetIndividualNumBaseIdent

        lngFPLowerBound = 20
        lngFPUpperStart = 200
        lngDependentFieldOldValue = fleetIndividualNumBaseIdent + 20
        lngFPUpperBound = fleetIndividualNumBaseIdent + 200
        If lngDiallingScheme = 3 Then
            lngDependentFieldOldValue = Math.Min(lngDependentFieldOldValue, 79)
            lngFPUpperBound = Math.Min(lngFPUpperBound, 799)
        Else
            lngDependentFieldOldValue = Math.Min(lngDependentFieldOldValue, 89)
            lngFPUpperBound = Math.Min(lngFPUpperBound, 899)
        End If

        Dim withinRange As Boolean = False
        Select Case lngBasedOnFieldOldValue
            ' Scheme 3 narrows the individual window to 79 and 799; other schemes allow up to 89
            ' and 899.
            Case lngFPLowerBound To lngDependentFieldOldValue, lngFPUpperStart To lngFPUpperBound
                withinRange = True
        End Select

        If Not withinRange Then
            strMessage = TerminalSupportSoftwareResources.Properties.Resources.AFleetNumberOf_Tk0_WillInvalidateTheHighestNumberInFleetOf_Tk1_ContinuingWillCauseHighestNumberInFle
            Dim paramsStr As String() = New String(2) {newValue.ToString, lngBasedOnFieldOldValue.ToString, lngFPLowerBound.ToString}
            If tier.Messenger.MsgBox(strMessage, MsgBoxStyle.YesNo + MsgBoxStyle.Information, paramsStr) = MsgBoxResult.Yes Then
                'Try to lower the HighIndividualNumber
                ValidateFleetHighIndividualNum(tier, lngFPLowerBound, recordNumber, lngDiallingScheme)
                tier.CurrentProvider.Field("DSDBM_MPT_FLEET_HIGH_INDIVIDUAL_NUM").ValueLong(recordNumber) = lngFPLowerBound
            Else
                Return False
            End If
        End If

        Return True
    End Function

    Public Function FormIsValid(ByVal objTier As Types.Itier) As Boolean
        Dim strMessage As String = String.Empty
        Dim objProvider As Types.Iprovider
        Dim lngMPTNetworkRecord As Integer
        Dim lngDialScheme As Integer
        Dim intMPTNetworkID As Integer
        Dim objInterfleetAnnounce As Types.IdbItem
        Dim objAnnouncementAlias As Types.IdbItem
        Dim lngLastPrefixStop As Integer
        Dim lngMaxPrefixStop As Integer
        Dim lngPrefixStopRecordCount As Integer
        Dim blnIsValid As Boolean = True

        objProvider = objTier.CurrentProvider
        lngMPTNetworkRecord = objProvider.Items(1107).Fields("DSDBM_CURRENT_MPT_NETWORK_ID").ValueLong(1)
        blnIsValid = True
        lngDialScheme = objProvider.Field("DSDBM_MPT_DIALLING_SCHEME").ValueLong(lngMPTNetworkRecord)
        If lngDialScheme = 1 Then
            lngPrefixStopRecordCount = objProvider.Field("DSDBM_MPT_ANN_PREFIX_STOP").RecordCount
            lngLastPrefixStop = objProvider.Field("DSDBM_MPT_ANN_PREFIX_STOP").ValueLong(lngPrefixStopRecordCount)
            ' Under scheme 1, the last prefix range must end at the model's maximum. A shorter
            ' last stop is raised with an information message and the form still saves.
            lngMaxPrefixStop = MaxStopPrefix(objTier)
            If lngLastPrefixStop < lngMaxPrefixStop Then
                'Information - prefix stop changed to max value.  Save anyhow
                strMessage = TerminalSupportSoftwareResources.Properties.Resources.TheLastPrefixStopValueWillBeSetToTheMaximumValue_Tk0_

                objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Information, lngMaxPrefixStop.ToString)

                objProvider.Field("DSDBM_MPT_ANN_PREFIX_STOP").ValueLong(lngPrefixStopRecordCount) = lngMaxPrefixStop

            End If
        Else
            If lngDialScheme = 0 Then
                If Not ValidateIndividualAndGroupRangesDoNotOverlap(objTier.CurrentProvider, objTier.Messenger, gobjLocalTier.MPT) Then
                    ' An overlap under scheme 0 returns False before the grid below is stored.
                    Return False
                End If
            End If

            blnIsValid = gobjLocalTier.MPT.BothZeroCheck(objTier, "DSDBM_MPT_FLEET_GROUP_NUMBER", "DSDBM_MPT_FLEET_HIGH_GROUP_NUMBER")
        End If

        'Store the fleet structure grid of the current trunked network
        With objTier.CurrentProvider
            intMPTNetworkID = .Items(106).Fields("DSDBM_MPT_NETWORK_IDTRACKER").ValueLong(lngMPTNetworkRecord)
            objInterfleetAnnounce = .Items(116)
            objAnnouncementAlias = .Items(1216)
            ' The current network's rows in item 116 are replaced by the grid contents. This runs
            ' even when BothZeroCheck returned False.
            objInterfleetAnnounce.EmptyItemByFilterLong("DSDBM_MPT_ANN_FLEET_NETWORK_ID", intMPTNetworkID, True)
            objAnnouncementAlias.CopyToItem(objInterfleetAnnounce)
        End With
        Return blnIsValid
    End Function

    Private Sub ValidateRadioUnitIdGroupNumDep(ByVal objTier As Types.Itier, ByVal lngValue As Integer)
        Dim blnMsgDisplayed As Boolean = False
        Dim blnDummyVariable As Boolean
        Dim i As Integer

        For i = 1 To objTier.CurrentProvider.Field("DSDBM_MPT_GROUP_NUMBER").RecordCount
            If lngValue = 0 Then
                gobjLocalTier.MPT.ValidateZeroDependency(objTier, i, "DSDBM_MPT_GROUP_NUMBER", blnMsgDisplayed)
                blnMsgDisplayed = True
            End If
            ' One shared flag is passed to every row, so the clamp message appears at most once
            ' per sweep.
            ValidateDependentFields(objTier, lngValue, i, "DSDBM_MPT_GROUP_NUMBER", "DSDBM_MPT_FLEET_HIGH_GROUP_NUMBER", blnDummyVariable)
        Next
    End Sub

    Private Sub UpdateAssignmentIndividualNumOnIndividualHighNumChange(ByVal tier As Types.Itier, ByVal individualHighNumber As Integer)
        If Not tier.CurrentProvider.Items.Exists(2005) Then
            Return
        End If

        Dim mptNetworkIndex As Integer = tier.CurrentProvider.Items(1107).Fields("DSDBM_CURRENT_MPT_NETWORK_ID").ValueLong(1)
        Dim fleetIndividualHighNumber As Integer = tier.CurrentProvider.Items(115).Fields("DSDBM_MPT_FLEET_HIGH_INDIVIDUAL_NUM").ValueLong(mptNetworkIndex)
        ' The new high number is compared with the value still stored in item 115. Callers must
        ' run this before they store the new high number, as ValidateFleetIndNum and
        ' ValidateFleetGroupNum do, or the "lowered" branch can never fire. For example, stored 60
        ' and new 45 moves every individual assignment above 45 down to 45.
        If individualHighNumber < fleetIndividualHighNumber Then
            CheckAndFixupGroupNumAssignments(tier, _
                                             Function(num As Integer) num > individualHighNumber, _
                                             individualHighNumber, _
                                             String.Format(TerminalSupportSoftwareResources.Properties.Resources.IndividualAssignmentsAutomaticallyUpdatedToNewHighIndividualNum, individualHighNumber), _
                                             uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_INDIVIDUAL)
        ElseIf individualHighNumber >= 200 Then
            CheckAndFixupGroupNumAssignments(tier, _
                                             Function(num As Integer) num < 200 And num <> 0, _
                                             200, _
                                             TerminalSupportSoftwareResources.Properties.Resources.TwoDigitAssignmentIndividualNumsSetToThree, _
                                             uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_INDIVIDUAL)
        ElseIf individualHighNumber < 200 Then
            CheckAndFixupGroupNumAssignments(tier, _
                                            Function(num As Integer) num >= 200, _
                                            20, _
                                            TerminalSupportSoftwareResources.Properties.Resources.ThreeDigitAssignmentIndividualNumsSetToTwo, _
                                            uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_INDIVIDUAL)
        End If
    End Sub

    Private Sub UpdateAssignmentGroupNumOnGroupHighNumberChange(ByVal tier As Types.Itier, ByVal fleetGroupHighNumber As Integer)
        If Not tier.CurrentProvider.Items.Exists(2005) Then
            Return
        End If

        ' A group high number of 0 clears every nonzero group assignment, and the range checks
        ' below are skipped.
        If fleetGroupHighNumber = 0 Then
            CheckAndFixupGroupNumAssignments(tier, _
                                             Function(groupNum As Integer) groupNum <> 0, _
                                             0, _
                                             TerminalSupportSoftwareResources.Properties.Resources.AssignmentGroupNumSetToZero, _
                                             uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_GROUP)
            Return
        End If

        Dim mptNetworkIndex As Integer = tier.CurrentProvider.Items(1107).Fields("DSDBM_CURRENT_MPT_NETWORK_ID").ValueLong(1)
        Dim fleetGroupHighNumber1 As Integer = tier.CurrentProvider.Items(115). _
                                                Fields("DSDBM_MPT_FLEET_HIGH_GROUP_NUMBER").ValueLong(mptNetworkIndex)
        ' Same rule as for individuals, with 900 and 90 as the group digit boundaries.
        If fleetGroupHighNumber < fleetGroupHighNumber1 Then
            CheckAndFixupGroupNumAssignments(tier, _
                                             Function(num As Integer) num > fleetGroupHighNumber, _
                                             fleetGroupHighNumber, _
                                             String.Format(TerminalSupportSoftwareResources.Properties.Resources.GroupAssignmentsAutomaticallyUpdatedToNewHighGroupNum, fleetGroupHighNumber), _
                                             uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_GROUP)
        ElseIf fleetGroupHighNumber >= 900 Then
            CheckAndFixupGroupNumAssignments(tier, _
                                             Function(groupNum As Integer) groupNum < 900 And groupNum <> 0, _
                                             900, _
                                             TerminalSupportSoftwareResources.Properties.Resources.TwoDigitAssignmentGroupNumsSetToThree, _
                                             uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_GROUP)
        ElseIf fleetGroupHighNumber < 900 Then
            CheckAndFixupGroupNumAssignments(tier, _
                                             Function(groupNum As Integer) groupNum >= 900, _
                                             90, _
                                             TerminalSupportSoftwareResources.Properties.Resources.ThreeDigitAssignmentGroupNumsSetToTwo, _
                                             uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_GROUP)
        End If
    End Sub

    Private Sub CheckAndFixupGroupNumAssignments(ByVal tier As Types.Itier, ByVal checkToPerformOnGroupNum As System.Predicate(Of Integer), _
                                                 ByVal valueToSetTo As Integer, ByVal message As String, ByVal assignmentType As uimpdm_matrixElementType_t)
        Dim matrixItem As Types.IdbItem = tier.CurrentProvider.Items(2005)
        Dim matrixElementTypeField As Types.IdbField = matrixItem.Fields("DSDBM_MATRIX_ELEMENT_TYPE")
        Dim virtualMatrixMPT1343NumberField As Types.IdbField = matrixItem.Fields("DSDBM_VIRTUAL_MATRIX_MPT1343_NUMBER")
        ' The query is lazy. It runs once for IsEmpty and again in the loop, but each row's
        ' predicate reads that row before it is changed, so rewriting rows does not alter which
        ' rows match.
        Dim groupNumKeysNeedingFixup = From row As Integer _
                                         In matrixItem.RecordNumbers _
                                       Where matrixElementTypeField.ValueLong(row) = assignmentType AndAlso _
                                             checkToPerformOnGroupNum(virtualMatrixMPT1343NumberField.ValueLong(row)) _
                                       Select row

        If groupNumKeysNeedingFixup.IsEmpty() Then
            Return
        End If

        ' The message is shown once for the whole batch, and only when at least one row will be
        ' changed.
        tier.Messenger.MsgBox(message, MsgBoxStyle.Information)

        Dim recordNumber As Integer
        For Each recordNumber In groupNumKeysNeedingFixup
            virtualMatrixMPT1343NumberField.ValueLong(recordNumber) = valueToSetTo
        Next
    End Sub

    Public Function ValidatePrefixStart(ByVal objTier As Types.Itier, ByVal lngValue As Integer, ByVal lngRecordNr _
                                                As Integer) As Boolean
        Dim strMessage As String = String.Empty
        Dim objAnnAlias As Types.IdbItem
        Dim strANNPrefixStartFieldLabel As String = String.Empty
        Dim blnContinue As Boolean = True

        objAnnAlias = objTier.CurrentProvider.Items(1216)

        ' The first row must start at 0. Later rows must start above the previous row's start.
        If lngRecordNr = 1 Then
            If lngValue <> 0 Then
                strANNPrefixStartFieldLabel = objTier.Messenger.GetFieldLabel("DSDBM_MPT_ANN_PREFIX_START")
                strMessage = TerminalSupportSoftwareResources.Properties.Resources.The_Tk0_OnFirstRowMustBe_Tk1_
                Dim strMsgParms() As String = New String() {strANNPrefixStartFieldLabel, "0"}
                objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation, strMsgParms)
                Return False
            End If
        Else
            If lngValue = 0 And Not lngRecordNr = 1 Then
                Return False
            End If

            If gobjLocalTier.ANN.ValidateANNPrefixValue(objTier, CStr(lngValue)) = False Then
                Return False
            End If

            ' Example: previous start 3 and new start 6 set the previous stop to 5, and this row's
            ' stop becomes at least 6. If the new start is not above the previous start, this
            ' returns False with no message and no changes.
            blnContinue = lngValue - 1 >= objAnnAlias.Fields("DSDBM_MPT_ANN_PREFIX_START").ValueLong(lngRecordNr - 1)
            If blnContinue Then
                objAnnAlias.Fields("DSDBM_MPT_ANN_PREFIX_STOP").ValueLong(lngRecordNr - 1) = lngValue - 1
                If objAnnAlias.Fields("DSDBM_MPT_ANN_PREFIX_STOP").ValueLong(lngRecordNr) < lngValue Then
                    objAnnAlias.Fields("DSDBM_MPT_ANN_PREFIX_STOP").ValueLong(lngRecordNr) = lngValue
                End If
            End If
        End If

        Return blnContinue
    End Function

    Public Function ValidatePrefixStop(ByVal objTier As Types.Itier, ByVal lngValue As Integer, ByVal lngRecordNr _
                                            As Integer) As Boolean
        Dim lngStartRange As Integer
        Dim objAnnouncementAlias As Types.IdbItem
        Dim blnAllowReturnNextLine As Boolean
        Dim strMessage As String = String.Empty
        Dim strMsgParms(1) As String
        Dim strPrefixStartUIID As String = String.Empty
        'Grabing startrange and generating message
        objAnnouncementAlias = objTier.CurrentProvider.Items(1216)
        lngStartRange = objAnnouncementAlias.Fields("DSDBM_MPT_ANN_PREFIX_START").ValueLong(lngRecordNr)
        strPrefixStartUIID = objTier.Messenger.GetFieldLabel("DSDBM_MPT_ANN_PREFIX_START")
        If lngValue < lngStartRange Then
            strMessage = TerminalSupportSoftwareResources.Properties.Resources.TheValueCanNotBeLessThan_Tk0__Tk1_
            strMsgParms(0) = strPrefixStartUIID
            strMsgParms(1) = lngStartRange.ToString
            objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation, strMsgParms)
            blnAllowReturnNextLine = False
        Else
            blnAllowReturnNextLine = gobjLocalTier.ANN.ValidateANNPrefixValue(objTier, CStr(lngValue))
        End If

        'Set the start of the next range to follow this stop value
        If blnAllowReturnNextLine And lngRecordNr < objAnnouncementAlias.RecordCount Then
            objAnnouncementAlias.Fields("DSDBM_MPT_ANN_PREFIX_START"). _
                                  ValueLong(lngRecordNr + 1) = lngValue + 1
        End If

        Return blnAllowReturnNextLine
    End Function

    Public Function ValidateFPP(ByVal objTier As Types.Itier, ByVal lngValue As Integer, ByVal lngRecordNr As Integer) _
                                            As Boolean
        Dim lngMdeVal As Integer = objTier.CurrentProvider.Field("DSDBM_MPT_ANN_MEP").ValueLong(lngRecordNr)
        Dim strMsgParms() As String
        Dim strFPPUIID As String = String.Empty
        Dim strMDEPos As String = String.Empty
        Dim strMessage As String = String.Empty
        Dim blnReturn As Boolean = True

        strFPPUIID = objTier.Messenger.GetFieldLabel("DSDBM_MPT_ANN_FPP")
        strMDEPos = objTier.Messenger.GetFieldLabel("DSDBM_MPT_ANN_MEP")

        ' FPP and MEP together may not exceed 10. For example, an MEP of 3 allows an FPP of at
        ' most 7.
        If lngValue > 10 - lngMdeVal Then
            strMessage = TerminalSupportSoftwareResources.Properties.Resources.TheTotalValueOf_Tk0_And_Tk1_MustBeLessThanOrEqualTo_Tk2_
            ReDim strMsgParms(2)
            strMsgParms(0) = strFPPUIID
            strMsgParms(1) = strMDEPos
            strMsgParms(2) = 10.ToString
            objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation, strMsgParms)
            Return False
        End If

        Return blnReturn
    End Function

    Public Function ValidateMEP(ByVal objTier As Types.Itier, ByVal lngValue As Integer, ByVal lngRecordNr As Integer) _
                                            As Boolean
        Dim lngFppVal As Integer = objTier.CurrentProvider.Field("DSDBM_MPT_ANN_FPP").ValueLong(lngRecordNr)
        Dim strMsgParms() As String
        Dim strFPPUIID As String = String.Empty
        Dim strMDEPos As String = String.Empty
        Dim strMessage As String = String.Empty
        Dim blnReturn As Boolean = True

        strFPPUIID = objTier.Messenger.GetFieldLabel("DSDBM_MPT_ANN_FPP")
        strMDEPos = objTier.Messenger.GetFieldLabel("DSDBM_MPT_ANN_MEP")

        ' Same total limit as ValidateFPP, checked from the MEP side.
        If lngValue > 10 - lngFppVal Then
            strMessage = TerminalSupportSoftwareResources.Properties.Resources.TheTotalValueOf_Tk0_And_Tk1_MustBeLessThanOrEqualTo_Tk2_
            ReDim strMsgParms(2)
            strMsgParms(0) = strFPPUIID
            strMsgParms(1) = strMDEPos
            strMsgParms(2) = 10.ToString
            objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation, strMsgParms)
            Return False
        End If

        Return blnReturn
    End Function

    Public Function RequestAddANN(ByVal objTier As Types.Itier) As Boolean
        Dim blnPropagate As Boolean = True
        Dim lngMPTNetworkValue As Integer
        Dim lngPrefixStopValue As Integer
        Dim lngMPTNetworkRecord As Integer
        Dim objProvider As Types.Iprovider
        Dim blnIsMPT1343 As Boolean
        Dim strMessage As String = String.Empty
        Dim strMsgParms() As String

        lngMPTNetworkRecord = objTier.CurrentProvider.Items(1107).Fields("DSDBM_CURRENT_MPT_NETWORK_ID").ValueLong(1)
        blnIsMPT1343 = True
        objProvider = objTier.CurrentProvider
        lngMPTNetworkValue = objProvider.Field("DSDBM_MPT_DIALLING_SCHEME").ValueLong(lngMPTNetworkRecord)
        If lngMPTNetworkValue = 1 Then
            Dim intMaxPrefixStop As Integer = MaxStopPrefix(objTier)
            Dim intPrefixStopRecordCount As Integer = objProvider.Field("DSDBM_MPT_ANN_PREFIX_STOP").RecordCount
            ' An empty grid counts as -1, so a row can always be added then.
            If intPrefixStopRecordCount > 0 Then
                lngPrefixStopValue = objProvider.Field("DSDBM_MPT_ANN_PREFIX_STOP").ValueLong(intPrefixStopRecordCount)
            Else
                lngPrefixStopValue = -1
            End If

            ' When the last range already ends at the maximum, there is no prefix left for a new
            ' row.
            If lngPrefixStopValue >= intMaxPrefixStop Then
                strMessage = TerminalSupportSoftwareResources.Properties.Resources.YouMayNotAddAnotherFleetStructureAsTheMaximumPrefixValue_Tk0_HasBeenReached
                ReDim strMsgParms(0)
                strMsgParms(0) = intMaxPrefixStop.ToString
                objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation, strMsgParms)
                blnPropagate = False
            End If
        Else
            blnPropagate = False
            strMessage = TerminalSupportSoftwareResources.Properties.Resources.YouMayNotAddAnotherFleetStructureThisIsOnlyForTheNokiaAnnDiallingSchemes
            objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation)
        End If

        Return blnPropagate
    End Function

    Public Function RequestDeleteANN(ByVal objTier As Types.Itier, ByVal lngRecordNr As Integer) As Boolean
        Dim blnPropogate As Boolean
        Dim intMaxPrefixStop As Integer
        Dim intRecordCount As Integer
        Dim lngStartPrefixValue As Integer
        Dim objAnnouncementAlias As Types.IdbItem
        Dim strMessage As String = String.Empty

        blnPropogate = True
        objAnnouncementAlias = objTier.CurrentProvider.Items(1216)
        intRecordCount = objAnnouncementAlias.RecordCount
        intMaxPrefixStop = MaxStopPrefix(objTier)
        ' At least one row must remain.
        If intRecordCount = 1 Then
            strMessage = TerminalSupportSoftwareResources.Properties.Resources.CannotDeleteTheOnlyRecordInTheFleetStructureTableThereMustBeAtLeastOneDefined
            objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation)
            blnPropogate = False
        Else
            Select Case lngRecordNr
                Case 1
                    ' The row that becomes first must start at 0, matching ValidatePrefixStart.
                    objAnnouncementAlias.Fields("DSDBM_MPT_ANN_PREFIX_START"). _
                        ValueLong(lngRecordNr + 1) = 0
                Case intRecordCount
                    ' The new last row must reach the maximum prefix, matching FormIsValid.
                    objAnnouncementAlias.Fields("DSDBM_MPT_ANN_PREFIX_STOP"). _
                        ValueLong(lngRecordNr - 1) = intMaxPrefixStop
                Case Else
                    lngStartPrefixValue = objAnnouncementAlias.Fields("DSDBM_MPT_ANN_PREFIX_START"). _
                        ValueLong(lngRecordNr)
                    ' The following row takes over the deleted row's start, so no prefix gap is
                    ' left.
                    objAnnouncementAlias.Fields("DSDBM_MPT_ANN_PREFIX_START"). _
                        ValueLong(lngRecordNr + 1) = lngStartPrefixValue
            End Select
        End If

        Return blnPropogate
    End Function

    Public Function MaxStopPrefix(ByVal objTier As Types.Itier) As Integer
        Return MaxStopPrefix(objTier.CurrentProvider)
    End Function

    Public Function MaxStopPrefix(ByVal provider As Types.Iprovider) As Integer
        Dim lngMaxPrefixStop As Integer
        Dim lngDiallingScheme As Integer
        Dim lngMPTNetworkRecord As Integer = provider.Items(1107).Fields("DSDBM_CURRENT_MPT_NETWORK_ID").ValueLong(1)

        lngDiallingScheme = provider.Field("DSDBM_MPT_DIALLING_SCHEME").ValueLong(lngMPTNetworkRecord)
        ' Schemes other than 1, and numbering models outside 0 to 3, give 0.
        Select Case lngDiallingScheme
            Case 1
                Select Case provider.Field("DSDBM_MPT_ANN_NUMBERING_MODEL").ValueLong(lngMPTNetworkRecord)
                    Case 0
                        lngMaxPrefixStop = 0
                    Case 1
                        lngMaxPrefixStop = 9
                    Case 2
                        lngMaxPrefixStop = 99
                    Case 3
                        lngMaxPrefixStop = 127
                End Select

        End Select

        Return lngMaxPrefixStop
    End Function

    Private Sub EnableMPT1327Fields(ByVal objTier As Types.Itier)
        Dim objProductDefinition As Types.IdbItem
        Dim lngMPTNetworkRecord As Integer
        Dim objRadioAlias As Types.IdbItem
        Dim objMpt1327Alias As Types.IdbItem
        With objTier.CurrentProvider
            lngMPTNetworkRecord = .Items(1107).Fields("DSDBM_CURRENT_MPT_NETWORK_ID").ValueLong(1)
            objMpt1327Alias = .Items(1221)
            objRadioAlias = .Items(120)
            objProductDefinition = .Items(148)
        End With
        ' With the zone/workgroup UI flag set to 1, no announcement or call fields are reset.
        If objProductDefinition.Fields.Exists("DSDBM_MPT_USE_ZONE_WORKGROUP_UI") Then
            If objProductDefinition.Fields("DSDBM_MPT_USE_ZONE_WORKGROUP_UI").ValueLong(1) = 1 Then
                Exit Sub
            End If
        End If
        '     ------------------ Reset the announcement fields.
        objRadioAlias.Fields("DSDBM_ANN_LEAD").ResetToDefault(lngMPTNetworkRecord)
        objRadioAlias.Fields("DSDBM_ANN_PREFIX").ValueString(lngMPTNetworkRecord) = Nothing
        objRadioAlias.Fields("DSDBM_ANN_FLEET").ValueString(lngMPTNetworkRecord) = "00"
        objRadioAlias.Fields("DSDBM_ANN_UIID").ResetToDefault(lngMPTNetworkRecord)
        objMpt1327Alias.Fields("DSDBM_ANN_GRP_LEAD").ResetToDefault(1)
        objMpt1327Alias.Fields("DSDBM_ANN_GRP_PREFIX").ValueString(1) = Nothing
        objMpt1327Alias.Fields("DSDBM_ANN_GRP_FLEET").ValueString(1) = "00"
        objMpt1327Alias.Fields("DSDBM_ANN_GRP_UIID").ResetToDefault(1)
        ' Unlike EnableOtherDiallingSchemeFields, this sets fixed values, including 0 for both
        ' group call limits.
        objRadioAlias.Fields("DSDBM_MPT_RADIO_UNIT_ID_UI").ValueLong(lngMPTNetworkRecord) = 1
        objRadioAlias.Fields("DSDBM_MPT_INDIVIDUAL_CALL_MIN_UI").ValueLong(lngMPTNetworkRecord) = 1
        objRadioAlias.Fields("DSDBM_MPT_INDIVIDUAL_CALL_MAX_UI").ValueLong(lngMPTNetworkRecord) = 1
        objRadioAlias.Fields("DSDBM_MPT_GROUP_CALL_MIN_UI").ValueLong(lngMPTNetworkRecord) = 0
        objRadioAlias.Fields("DSDBM_MPT_GROUP_CALL_MAX_UI").ValueLong(lngMPTNetworkRecord) = 0
    End Sub

    Private Sub EnableOtherDiallingSchemeFields(ByVal objTier As Types.Itier)
        Dim objProductDefinition As Types.IdbItem
        Dim lngMPTNetworkRecord As Integer
        Dim objRadioAlias As Types.IdbItem
        Dim objMpt1327Alias As Types.IdbItem

        With objTier.CurrentProvider
            lngMPTNetworkRecord = .Items(1107).Fields("DSDBM_CURRENT_MPT_NETWORK_ID").ValueLong(1)
            objMpt1327Alias = .Items(1221)
            objRadioAlias = .Items(120)
            objProductDefinition = .Items(148)
        End With
        If objProductDefinition.Fields.Exists("DSDBM_MPT_USE_ZONE_WORKGROUP_UI") Then
            If objProductDefinition.Fields("DSDBM_MPT_USE_ZONE_WORKGROUP_UI").ValueLong(1) = 1 Then
                Exit Sub
            End If
        End If

        ' Reset the announcement fields.
        objRadioAlias.Fields("DSDBM_ANN_LEAD").ResetToDefault(lngMPTNetworkRecord)
        objRadioAlias.Fields("DSDBM_ANN_PREFIX").ValueString(lngMPTNetworkRecord) = Nothing
        objRadioAlias.Fields("DSDBM_ANN_FLEET").ValueString(lngMPTNetworkRecord) = "00"
        objRadioAlias.Fields("DSDBM_ANN_UIID").ResetToDefault(lngMPTNetworkRecord)
        objMpt1327Alias.Fields("DSDBM_ANN_GRP_LEAD").ResetToDefault(1)
        objMpt1327Alias.Fields("DSDBM_ANN_GRP_PREFIX").ValueString(1) = Nothing
        objMpt1327Alias.Fields("DSDBM_ANN_GRP_FLEET").ValueString(1) = "00"
        objMpt1327Alias.Fields("DSDBM_ANN_GRP_UIID").ResetToDefault(1)
        ' Group call limits are left as they are here.
        objRadioAlias.Fields("DSDBM_MPT_RADIO_UNIT_ID_UI").ResetToDefault(lngMPTNetworkRecord)
        objRadioAlias.Fields("DSDBM_MPT_INDIVIDUAL_CALL_MIN_UI").ResetToDefault(lngMPTNetworkRecord)
        objRadioAlias.Fields("DSDBM_MPT_INDIVIDUAL_CALL_MAX_UI").ResetToDefault(lngMPTNetworkRecord)
    End Sub

    Public Sub EnableANNFields(ByVal objTier As Types.Itier)
        Dim lngMPTNetworkRecord As Integer
        Dim lngFleetAddressHigh2Digit As Integer
        Dim lngFleetAddressLow2Digit As Integer
        Dim lngPrefixEndValue As Integer
        Dim itemFleet As Types.IdbItem
        Dim objAnnouncementAlias As Types.IdbItem
        Dim objMpt1327Alias As Types.IdbItem

        With objTier.CurrentProvider
            lngMPTNetworkRecord = .Items(1107).Fields("DSDBM_CURRENT_MPT_NETWORK_ID").ValueLong(1)
            objMpt1327Alias = .Items(1221)
            objAnnouncementAlias = .Items(120)
            itemFleet = .Items(115)
        End With

        'Fleet Number Prefix
        lngPrefixEndValue = objAnnouncementAlias.Fields("DSDBM_ANN_PREFIX").DefaultValueLong
        With itemFleet.Fields("DSDBM_MPT_FLEET_NUMBER_PREFIX")
            ' The fleet number prefix is the prefix field's default plus 200.
            .ValueLong(lngMPTNetworkRecord) = lngPrefixEndValue + 200
        End With

        ' Example: a fleet default of 0 gives 2001 and 2036; a default of 1 gives 2041 and 2076.
        lngFleetAddressLow2Digit = (objAnnouncementAlias.Fields("DSDBM_ANN_FLEET").DefaultValueLong * 40) + 2001
        lngFleetAddressHigh2Digit = (objAnnouncementAlias.Fields("DSDBM_ANN_FLEET").DefaultValueLong * 40) + 2036

        itemFleet.Fields("DSDBM_MPT_FLEET_INDIVIDUAL_NUM").ValueLong(lngMPTNetworkRecord) = lngFleetAddressLow2Digit
        With itemFleet.Fields("DSDBM_MPT_FLEET_HIGH_INDIVIDUAL_NUM")
            .ValueLong(lngMPTNetworkRecord) = .DefaultValueLong
        End With
        itemFleet.Fields("DSDBM_MPT_FLEET_GROUP_NUMBER").ValueLong(lngMPTNetworkRecord) = lngFleetAddressHigh2Digit
        ' 99 is the top of the two-digit group range.
        itemFleet.Fields("DSDBM_MPT_FLEET_HIGH_GROUP_NUMBER").ValueLong(lngMPTNetworkRecord) = 99
        With objAnnouncementAlias.Fields("DSDBM_MPT_RADIO_UNIT_ID_UI")
            .ValueLong(lngMPTNetworkRecord) = .DefaultValueLong
        End With
        With objMpt1327Alias.Fields("DSDBM_MPT_GROUP_NUMBER")
            .ValueLong(1) = .DefaultValueLong
        End With
        With objMpt1327Alias.Fields("DSDBM_MPT_GROUP_IDENT_UI")
            .ValueLong(1) = .DefaultValueLong
        End With
        With objMpt1327Alias.Fields("DSDBM_MPT_GROUP_PREFIX_UI")
            .ValueLong(1) = .DefaultValueLong
        End With
        With objAnnouncementAlias.Fields("DSDBM_MPT_INDIVIDUAL_CALL_MIN_UI")
            .ValueLong(lngMPTNetworkRecord) = .DefaultValueLong
        End With
        With objAnnouncementAlias.Fields("DSDBM_MPT_INDIVIDUAL_CALL_MAX_UI")
            .ValueLong(lngMPTNetworkRecord) = .DefaultValueLong
        End With
        With objAnnouncementAlias.Fields("DSDBM_MPT_GROUP_CALL_MIN_UI")
            .ValueLong(lngMPTNetworkRecord) = .DefaultValueLong
        End With
        With objAnnouncementAlias.Fields("DSDBM_MPT_GROUP_CALL_MAX_UI")
            .ValueLong(lngMPTNetworkRecord) = .DefaultValueLong
        End With
    End Sub

    Public Function ValidateANNNumberingModel(ByVal objTier As Types.Itier, ByVal lngValue As Integer, ByVal _
                                              lngRecordNr As Integer) As Boolean
        Dim answer As MsgBoxResult
        Dim intMPTNetworkRecord As Integer
        Dim intMPTNetworkID As Integer
        Dim objAnnouncementAlias As Types.IdbItem
        Dim objProvider As Types.Iprovider
        Dim strMessage As String = TerminalSupportSoftwareResources.Properties.Resources.ChangingAnnNumberingModelWillResultInRemovalOfDataFromTheFleetStructureGridGroupMembershipAndAnnInte

        objProvider = objTier.CurrentProvider
        intMPTNetworkRecord = objTier.CurrentProvider.Items(1107).Fields("DSDBM_CURRENT_MPT_NETWORK_ID").ValueLong(1)
        intMPTNetworkID = objTier.CurrentProvider.Items(106).Fields("DSDBM_MPT_NETWORK_IDTRACKER").ValueLong(intMPTNetworkRecord)
        Dim blnPropogate As Boolean = True
        objAnnouncementAlias = objTier.CurrentProvider.Items(1216)
        ' Any numbering model change asks first. Yes clears the fleet structure, group and
        ' interfleet data.
        answer = objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question)
        If answer = MsgBoxResult.Yes Then
            RemoveFleetStructure(objTier)
            ' One fresh row keeps the grid non-empty, which RequestDeleteANN requires.
            objAnnouncementAlias.AddRecord()
            objAnnouncementAlias.Fields("DSDBM_MPT_ANN_FLEET_NETWORK_ID").ValueLong(1) = intMPTNetworkID

            objTier.Messenger.RefreshGridByUIID("DSDBM_MPT_ANN_PREFIX_START")

            RemoveGroupAddress(objTier)
            RemoveInterfleet(objTier)
        Else
            blnPropogate = False
        End If

        If blnPropogate Then
            ' The prefix width follows the model: none for 0, one character for 1, two for 2 and
            ' 3.
            Select Case lngValue
                Case 0
                    objProvider.Items(120).Fields("DSDBM_ANN_PREFIX"). _
                        ValueString(intMPTNetworkRecord) = Nothing
                    objProvider.Items(1221).Fields("DSDBM_ANN_GRP_PREFIX"). _
                        ValueString(1) = Nothing
                Case 1
                    objProvider.Items(120).Fields("DSDBM_ANN_PREFIX"). _
                        ValueString(intMPTNetworkRecord) = "0"
                    objProvider.Items(1221).Fields("DSDBM_ANN_GRP_PREFIX"). _
                        ValueString(1) = "0"
                Case 2, 3
                    objProvider.Items(120).Fields("DSDBM_ANN_PREFIX"). _
                        ValueString(intMPTNetworkRecord) = "00"
                    objProvider.Items(1221).Fields("DSDBM_ANN_GRP_PREFIX"). _
                        ValueString(1) = "00"
            End Select
            With objProvider.Items(120).Fields("DSDBM_ANN_LEAD")
                .ValueLong(intMPTNetworkRecord) = .DefaultValueLong
            End With
            objProvider.Items(120).Fields("DSDBM_ANN_FLEET"). _
                ValueString(intMPTNetworkRecord) = "00"
            With objProvider.Items(120).Fields("DSDBM_ANN_UIID")
                .ValueLong(intMPTNetworkRecord) = .DefaultValueLong
            End With
            With objProvider.Items(1221).Fields("DSDBM_ANN_GRP_LEAD")
                .ValueLong(1) = .DefaultValueLong
            End With
            objProvider.Items(1221).Fields("DSDBM_ANN_GRP_FLEET"). _
                ValueString(1) = "00"
            With objProvider.Items(1221).Fields("DSDBM_ANN_GRP_UIID")
                .ValueLong(1) = .DefaultValueLong
            End With
            UpdateMPT1343Fields(objTier)
        End If

        Return blnPropogate

    End Function

    Public Sub GetFleetPrefix(ByVal provider As Types.Iprovider, ByVal derivedFieldID As String, ByVal recordNr As _
                            Integer)
        ModTierSupport.gobjLocalTier.MPT.GetFleetNumberPrefix(provider, derivedFieldID, recordNr)
    End Sub

    Private Sub RemoveFleetStructure(ByVal tier As Types.Itier)
        ClearGrid(tier, 1216, "DSDBM_MPT_ANN_PREFIX_START")
    End Sub

    Private Sub RemoveFleetRange(ByVal tier As Types.Itier)
        ClearGrid(tier, 1157, "DSDBM_MPT1327_PREFIX_START")
    End Sub

    Private Sub ClearGrid(ByVal tier As Types.Itier, ByVal itemNumber As Integer, ByVal firstColumnUiid As String)
        ' The grid is emptied and then refreshed by the UIID of its first column.
        tier.CurrentProvider.Items(itemNumber).EmptyItem(True)
        tier.Messenger.RefreshGridByUIID(firstColumnUiid)
    End Sub

    Private Sub RemoveGroupAddress(ByVal objTier As Types.Itier)
        Dim intMPTNetworkRecord As Integer, intMPTNetworkID As Integer, intRecordCount As Integer
        Dim objGroupGridAlias As Types.IdbItem, objGroupTable As Types.IdbItem

        With objTier.CurrentProvider
            intMPTNetworkRecord = .Items(1107).Fields("DSDBM_CURRENT_MPT_NETWORK_ID").ValueLong(1)
            intMPTNetworkID = .Items(106).Fields("DSDBM_MPT_NETWORK_IDTRACKER").ValueLong(intMPTNetworkRecord)
            objGroupGridAlias = .Items(1221)
            objGroupTable = .Items(121)
        End With

        intRecordCount = objGroupGridAlias.RecordCount
        ' Nothing is done when the grid is already empty.
        If intRecordCount > 0 Then
            objGroupGridAlias.EmptyItem(True)
            ' Only the current network's rows are removed from item 121. One blank row is then
            ' added and copied back, so the network keeps a single group row.
            objGroupTable.EmptyItemByFilterLong("DSDBM_MPT_GROUPS_NETWORK_ID", intMPTNetworkID, True)
            objGroupGridAlias.AddRecord()
            objGroupGridAlias.Fields("DSDBM_ANN_GRP_FLEET").ValueString(1) = "00"
            objGroupGridAlias.Fields("DSDBM_ANN_GRP_PREFIX").ValueString(1) = Nothing
            objGroupGridAlias.Fields("DSDBM_MPT_GROUPS_NETWORK_ID").ValueLong(1) = intMPTNetworkID
            objGroupGridAlias.CopyToItem(objGroupTable)
            objTier.Messenger.RefreshGridByUIID("DSDBM_MPT_GROUP_NUMBER")
        End If
    End Sub

    Private Sub RemoveInterfleet(ByVal objTier As Types.Itier)
        Dim i As Integer, intInterfleetRecordCount As Integer
        Dim objInterfleet As Types.IdbItem = objTier.CurrentProvider.Items(1217)
        intInterfleetRecordCount = objInterfleet.RecordCount
        If intInterfleetRecordCount > 0 Then
            ' Deleting from the last record down keeps the remaining record numbers valid during
            ' the loop.
            For i = intInterfleetRecordCount To 1 Step -1
                objInterfleet.DeleteRecord(i)
            Next i
            objTier.Messenger.RefreshGridByUIID("ANNInterfleet")
        End If
    End Sub

    Public Sub UpdateMPT1343Fields(ByVal objTier As Types.Itier)
        Dim lngMPTNetworkRecord As Integer
        Dim lngFleetAddressHigh2Digit As Integer
        Dim lngFleetAddressLow2Digit As Integer
        Dim objProvider As Types.Iprovider
        objProvider = objTier.CurrentProvider
        lngMPTNetworkRecord = objTier.CurrentProvider.Items(1107).Fields("DSDBM_CURRENT_MPT_NETWORK_ID").ValueLong(1)
        ' Unlike EnableANNFields, the prefix is a fixed 200 rather than the default plus 200.
        objProvider.Field("DSDBM_MPT_FLEET_NUMBER_PREFIX").ValueLong(lngMPTNetworkRecord) = 200

        lngFleetAddressLow2Digit = (objProvider.Field("DSDBM_ANN_FLEET").DefaultValueLong * 40) + 2001
        lngFleetAddressHigh2Digit = (objProvider.Field("DSDBM_ANN_FLEET").DefaultValueLong * 40) + 2036

        objProvider.Field("DSDBM_MPT_FLEET_INDIVIDUAL_NUM").ValueLong(lngMPTNetworkRecord) = lngFleetAddressLow2Digit
        Dim field As Types.IdbField = objProvider.Field("DSDBM_MPT_FLEET_HIGH_INDIVIDUAL_NUM")
        field.ValueLong(lngMPTNetworkRecord) = field.DefaultValueLong
        objProvider.Field("DSDBM_MPT_FLEET_GROUP_NUMBER").ValueLong(lngMPTNetworkRecord) = lngFleetAddressHigh2Digit
        objProvider.Field("DSDBM_MPT_FLEET_HIGH_GROUP_NUMBER").ValueLong(lngMPTNetworkRecord) = 99

        Dim objRadioAlias As Types.IdbField = objProvider.Field("DSDBM_MPT_RADIO_UNIT_ID_UI")
        objRadioAlias.ValueLong(lngMPTNetworkRecord) = objRadioAlias.DefaultValueLong
        objRadioAlias = objProvider.Field("DSDBM_MPT_INDIVIDUAL_CALL_MIN_UI")
        objRadioAlias.ValueLong(lngMPTNetworkRecord) = objRadioAlias.DefaultValueLong
        objRadioAlias = objProvider.Field("DSDBM_MPT_INDIVIDUAL_CALL_MAX_UI")
        objRadioAlias.ValueLong(lngMPTNetworkRecord) = objRadioAlias.DefaultValueLong

        objRadioAlias = objProvider.Field("DSDBM_MPT_GROUP_CALL_MIN_UI")
        objRadioAlias.ValueLong(lngMPTNetworkRecord) = objRadioAlias.DefaultValueLong
        objRadioAlias = objProvider.Field("DSDBM_MPT_GROUP_CALL_MAX_UI")
        objRadioAlias.ValueLong(lngMPTNetworkRecord) = objRadioAlias.DefaultValueLong
    End Sub

    Public Sub OnPreWrite(ByVal objTier As Types.Itier)
        Dim intRecordNumber As Integer
        Dim objSortOrder(0) As Types.IdbField
        Dim objInterFleetAnnounce As Types.IdbItem
        With objTier.CurrentProvider
            If .Items.Exists(116) And .Items.Exists(1216) Then
                'MPT1327: Adjust fleetnetworkid's to match what they will be in the System Setup table
                'We don't know the system setup record number for the trunked network we are presently
                'configuring but need to adjust each record in case more than one trunked network
                'is being configured.  Reducing their value by one.
                objInterFleetAnnounce = .Items(116)
                If gobjLocalTier.MPT.TrunkedNetworkExists(objTier.CurrentProvider) Then
                    With objInterFleetAnnounce.Fields("DSDBM_MPT_ANN_FLEET_NETWORK_ID")
                        For intRecordNumber = 1 To .RecordCount
                            ' Network ids in item 116 are lowered by one before a write, and
                            ' OnPostRead raises them by one after a read, both only where a trunked
                            ' network exists. The two steps must stay paired, or ids drift by one on
                            ' each save and load. Every record is adjusted because rows for more
                            ' than one trunked network can be present.
                            .ValueLong(intRecordNumber) = .ValueLong(intRecordNumber) - 1
                        Next
                    End With
                End If

                'DR14725 - "Sort" interfleet record(s)
                objSortOrder(0) = objInterFleetAnnounce.Fields("DSDBM_MPT_ANN_FLEET_NETWORK_ID")
                With objInterFleetAnnounce
                    ' The sort runs after the decrement, so rows are ordered by the ids as they
                    ' will be written.
                    .SortValuesByField(objSortOrder, -1)
                End With
            End If
        End With

    End Sub
    Public Sub OnPostRead(ByVal objTier As Types.Itier)
        If gobjLocalTier.MPT.TrunkedNetworkExists(objTier.CurrentProvider) Then
            Dim intFleetNetworkID As Integer, intRecordNumber As Integer
            Dim objFleetAlias As Types.IdbItem, objFleetRange As Types.IdbItem

            With objTier.CurrentProvider

                'MPT1327: Adjust fleetnetworkid's to match what we want the user to see.
                'Restore their value to the actual system setup record number of the trunked network
                intFleetNetworkID = .Items(106).Fields("DSDBM_MPT_NETWORK_IDTRACKER"). _
                    ValueLong(1)

                objFleetRange = .Items(1216)
                objFleetAlias = .Items(116)
            End With

            With objFleetAlias.Fields("DSDBM_MPT_ANN_FLEET_NETWORK_ID")
                For intRecordNumber = 1 To .RecordCount
                    ' This undoes the decrement made in OnPreWrite, so the ids match the tracker
                    ' values used to filter rows below and in OnChangeMPTNetwork.
                    .ValueLong(intRecordNumber) = .ValueLong(intRecordNumber) + 1
                Next
            End With

            'Display Fleet Structure Table for Selected Trunking Network
            objFleetRange.EmptyItem(True)
            ' The fleet structure grid is refilled only with rows whose network id equals the
            ' tracker value at record 1.
            objFleetAlias.CopyToItemByFilterLong(objFleetRange, "DSDBM_MPT_ANN_FLEET_NETWORK_ID", intFleetNetworkID)
        End If
    End Sub

    Public Function OnChangeMPTNetwork(ByVal objTier As Types.Itier, ByVal lngNewMPTNetworkID As Integer, ByVal _
            lngMPTNetworkRec As Integer, ByVal isDMRTier As Boolean) As Boolean
        Dim fleetNetwork As Types.IdbItem = objTier.CurrentProvider.Items(116)
        Dim mptAnnouncementFleetRange As Types.IdbItem = objTier.CurrentProvider.Items(1216)
        Dim blnPropagate As Boolean = True
        'Reload Fleet Structure Table
        mptAnnouncementFleetRange.EmptyItem(True)
        fleetNetwork.CopyToItemByFilterLong(mptAnnouncementFleetRange, "DSDBM_MPT_ANN_FLEET_NETWORK_ID", _
            lngNewMPTNetworkID)
        objTier.Messenger.RefreshGridByUIID("DSDBM_MPT_ANN_PREFIX_START")
        ' The fleet range grid is reloaded only for DMR tiers.
        If isDMRTier Then
            Dim mptFleetRange As Types.IdbItem, mpt1327FleetRange As Types.IdbItem

            With objTier.CurrentProvider
                mptFleetRange = .Items(157)
                mpt1327FleetRange = .Items(1157)
                'Reload Fleet Range Table
                mpt1327FleetRange.EmptyItem(True)
                mptFleetRange.CopyToItemByFilterLong(mpt1327FleetRange, "DSDBM_MPT1327_FLEET_NETWORK_ID", _
                lngNewMPTNetworkID)
                objTier.Messenger.RefreshGridByUIID("DSDBM_MPT1327_PREFIX_START")
            End With
        End If
        ' This always returns True.
        Return blnPropagate
    End Function

    Public Function OnPostAddFleetStructure(ByVal objTier As Types.Itier, ByVal provider As Types.Iprovider) As Boolean
        Dim DiallingScheme As Integer
        Dim previousStopPrefix As Integer
        Dim key As Integer
        Dim mptNetwork As Integer
        Dim startPrefix As Integer
        Dim recordCount As Integer
        Dim itemFleetStructure As Types.IdbItem = objTier.CurrentProvider.Items(1216)
        Dim propagate As Boolean = True

        mptNetwork = objTier.CurrentProvider.Items(1107). _
            Fields("DSDBM_CURRENT_MPT_NETWORK_ID").ValueLong(1)

        DiallingScheme = provider.Items(115).Fields("DSDBM_MPT_DIALLING_SCHEME").ValueLong(mptNetwork)

        With itemFleetStructure
            recordCount = .RecordCount
            If recordCount > 1 Then
                previousStopPrefix = .Fields("DSDBM_MPT_ANN_PREFIX_STOP").ValueLong(recordCount - 1)
            Else
                previousStopPrefix = -1
            End If

            ' A new row starts one after the previous row's stop. The first row starts at 0, as
            ' ValidatePrefixStart requires.
            startPrefix = previousStopPrefix + 1
            .Fields("DSDBM_MPT_ANN_PREFIX_START").ValueLong(recordCount) = startPrefix
            ' The stop starts equal to the start, giving a one-value range.
            .Fields("DSDBM_MPT_ANN_PREFIX_STOP").ValueLong(recordCount) = startPrefix

            'Setting all other selected scheme startrange to stoprange and set default fpp and mep
            If DiallingScheme <> 16 Then
                .Fields("DSDBM_MPT_ANN_FPP").ValueLong(recordCount) = 0
                .Fields("DSDBM_MPT_ANN_MEP").ValueLong(recordCount) = 0
            End If
        End With

        '  Setting new line fleet network id
        key = objTier.CurrentProvider.Items(106).Fields("DSDBM_MPT_NETWORK_IDTRACKER"). _
            ValueLong(mptNetwork)
        With itemFleetStructure.Fields("DSDBM_MPT_ANN_FLEET_NETWORK_ID")
            ' The new row is the last record, so it receives the current network's tracker id.
            .ValueLong(.RecordCount) = key
        End With

        Return propagate
    End Function

    Public Sub GetPrefixIdTracker(ByVal provider As Types.Iprovider, ByVal uiid As String, ByVal recordNumber As Integer, ByVal comboItems As System.Collections.Generic.List(Of String))
        Dim itemToUpdate As Types.IdbItem
        Dim rangeFirst As Integer
        Dim rangeLast As Integer

        Select Case uiid
            Case "DSDBM_MPT_ANN_PREFIX_START"
                itemToUpdate = provider.Items(1216)
                ' Row 1's start can only be 0. Later rows offer from one past the previous start
                ' up to their own stop.
                If Not recordNumber = 1 Then
                    rangeFirst = itemToUpdate.Fields("DSDBM_MPT_ANN_PREFIX_START").ValueLong(recordNumber - 1) + 1
                    rangeLast = itemToUpdate.Fields("DSDBM_MPT_ANN_PREFIX_STOP").ValueLong(recordNumber)
                Else
                    rangeFirst = 0
                    rangeLast = 0
                End If
            Case "DSDBM_MPT_ANN_PREFIX_STOP"
                itemToUpdate = provider.Items(1216)
                If recordNumber = itemToUpdate.RecordCount Then
                    ' The last row's stop may reach the model maximum. Other rows stop one below
                    ' the next row's stop.
                    rangeLast = MaxStopPrefix(provider)
                Else
                    rangeLast = itemToUpdate.Fields("DSDBM_MPT_ANN_PREFIX_STOP").ValueLong(recordNumber + 1) - 1
                End If
                rangeFirst = itemToUpdate.Fields("DSDBM_MPT_ANN_PREFIX_START").ValueLong(recordNumber)
            Case "DSDBM_MPT1327_PREFIX_START"
                itemToUpdate = provider.Items(1157)
                If recordNumber > 1 Then
                    rangeFirst = itemToUpdate.Fields("DSDBM_MPT1327_PREFIX_START").ValueLong(recordNumber - 1) + 1
                Else
                    rangeFirst = 0
                End If
                If recordNumber = itemToUpdate.RecordCount Then
                    ' Fleet range prefixes run up to 127.
                    rangeLast = 127
                Else
                    rangeLast = itemToUpdate.Fields("DSDBM_MPT1327_PREFIX_START").ValueLong(recordNumber + 1) - 1
                End If
            Case "DSDBM_MPT1327_PREFIX_STOP"
                itemToUpdate = provider.Items(1157)
                If recordNumber = itemToUpdate.RecordCount Then
                    rangeLast = 127
                Else
                    rangeLast = itemToUpdate.Fields("DSDBM_MPT1327_PREFIX_STOP").ValueLong(recordNumber + 1) - 1
                End If
                rangeFirst = itemToUpdate.Fields("DSDBM_MPT1327_PREFIX_START").ValueLong(recordNumber)
        End Select

        ' If rangeFirst is above rangeLast, the list is left empty. For an unknown uiid both stay
        ' 0, so the list holds only "0".
        comboItems.Clear()

        For i As Integer = rangeFirst To rangeLast
            comboItems.Add(CStr(i))
        Next
    End Sub
End Class
