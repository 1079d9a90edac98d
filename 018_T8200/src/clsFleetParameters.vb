Imports Types
Imports Garteno.Utilities
Imports T8200.modTierSupport
Imports TerminalSupportSoftwareResources.Properties

''' <summary>
''' Checks and converts the MPT emergency settings of a fleet record, and shows a message box for
''' each value it rejects. Item 115 holds one record per network, and item 1107 record 1 holds the
''' current network ID.
''' </summary>
Public Class clsFleetParameters


    ''' <summary>
    ''' When the stored address number is nonzero, its prefix is stored as the fleet number prefix
    ''' minus 200. For example, fleet prefix 328 gives 128. IsEmergencyAddressInOwnFleet reverses
    ''' this by adding 200.
    ''' </summary>
    Public Sub SetPrimeEmergencyAddressNumber(provider As Iprovider, derivedFieldID As String, recordNr As Integer)

        Dim emergencyIdent As Integer

        With provider.Items(115)

            emergencyIdent = .Fields("DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_NUM").ValueLong(recordNr)

            If emergencyIdent <> 0 Then

                Dim fleetNum As Integer

                fleetNum = .Fields("DSDBM_MPT_FLEET_NUMBER_PREFIX").ValueLong(recordNr)

                .Fields("DSDBM_MPT_PRIME_EMERGENCY_PREFIX").ValueLong(recordNr) = fleetNum - 200

            End If

        End With

        ' This runs even when the number is zero and no prefix was written.
        If gobjLocalTier.MPT.IsGroupNumber(provider, emergencyIdent, recordNr) Then
            gobjLocalTier.MPT.SetFleetHighGroupNumber(provider, derivedFieldID, recordNr)
        Else
            gobjLocalTier.MPT.ConvertMPT1343ToMPT1327(provider, derivedFieldID, recordNr)
        End If

    End Sub

    ''' <summary>
    ''' Turns a prefix and ident pair into a number when it falls inside this fleet's individual or
    ''' group range. Otherwise the ident is kept and the number is cleared, so only one form stays
    ''' set.
    ''' </summary>
    Public Sub GetPrimeEmergencyAddressIdent(provider As Iprovider, recordNumber As Integer)

        Dim intPrimeEmergAddNumberPrefix, intPrimeEmergAddress As Integer
        Dim intFleetNumberPrefix, intIBI, intHIC As Integer
        Dim intGBI, intHGN As Integer

        With provider.Items(115)

            intPrimeEmergAddNumberPrefix = .Fields("DSDBM_MPT_PRIME_EMERGENCY_PREFIX").ValueLong(recordNumber)
            intPrimeEmergAddress = .Fields("DSDBM_MPT_PRIME_EMERGENCY_IDENT").ValueLong(recordNumber)
            intFleetNumberPrefix = .Fields("DSDBM_MPT_FLEET_PREFIX").ValueLong(recordNumber)
            intIBI = .Fields("DSDBM_MPT_FLEET_INDIVIDUAL_BASE_IDENT").ValueLong(recordNumber)
            intHIC = .Fields("DSDBM_MPT_FLEET_HIGH_INDIVIDUAL").ValueLong(recordNumber)
            intGBI = .Fields("DSDBM_MPT_GROUP_BASE_IDENT").ValueLong(recordNumber)
            intHGN = .Fields("DSDBM_MPT_FLEET_HIGH_GROUP_NUM").ValueLong(recordNumber)

            ' This compares the two prefixes directly, with no 200 offset.
            If intPrimeEmergAddNumberPrefix = intFleetNumberPrefix Then

                If intPrimeEmergAddress >= intIBI And intPrimeEmergAddress <= intHIC Then

                    .Fields("DSDBM_MPT_PRIME_EMERGENCY_PREFIX").ValueLong(recordNumber) = 0
                    .Fields("DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_IDENT").ValueLong(recordNumber) = 0

                    gobjLocalTier.MPT.ConvertMPT1327ToMPT1343(provider, "115.DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_NUM", recordNumber)

                ElseIf intPrimeEmergAddress >= intGBI And intPrimeEmergAddress <= intHGN Then

                    .Fields("DSDBM_MPT_PRIME_EMERGENCY_PREFIX").ValueLong(recordNumber) = 0
                    .Fields("DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_IDENT").ValueLong(recordNumber) = 0

                    gobjLocalTier.MPT.GetFleetHighGroupNumber(provider, "115.DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_NUM", recordNumber)

                Else '(+ve) random Emergency address in MPT13 range that falls outside (-)ve "FleetHighInd, FleetHighGroup"

                    .Fields("DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_IDENT").ValueLong(recordNumber) = intPrimeEmergAddress
                    .Fields("DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_NUM").ValueLong(recordNumber) = 0

                End If

            Else 'different prefix

                .Fields("DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_IDENT").ValueLong(recordNumber) = intPrimeEmergAddress
                .Fields("DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_NUM").ValueLong(recordNumber) = 0

            End If

        End With

    End Sub

    Public Sub SetPrimeEmergencyAddressIdent(provider As Iprovider, derivedFieldID As String, recordNr As Integer)

        Dim emergencyIdent, dialingScheme As Integer

        emergencyIdent = provider.Field(derivedFieldID).ValueLong(recordNr)
        dialingScheme = provider.Field("115.DSDBM_MPT_DIALLING_SCHEME").ValueLong(recordNr)


        ' The ident is copied only when the dialling scheme is not 16 and the ident is nonzero. A
        ' zero ident never overwrites the stored ident.
        If dialingScheme <> 16 And emergencyIdent <> 0 Then

            provider.Field("115.DSDBM_MPT_PRIME_EMERGENCY_IDENT").ValueLong(recordNr) = emergencyIdent

        End If

    End Sub

    ''' <summary>
    ''' Rejects 1 to 9, 255 to 299, and values from 300 to 780 that are not a multiple of 60. For
    ''' example, 330 fails and 360 passes. Zero and 10 to 254 pass.
    ''' </summary>
    Public Function ValidateCallTimeLimit(objTier As Itier, value As Integer) As Boolean

        Dim answer As Boolean = True
        Dim strMsg As String = String.Empty

        If value >= 300 And value <= 780 Then

            If value Mod 60 <> 0 Then

                strMsg = Resources.TheStepMustBe_Tk0_SecondsInTheRangeOf_Tk1_To_Tk2_

                objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, "60", "300", "780")
                Return False
            End If
        ElseIf value > 254 And value < 300 Then

            strMsg = Resources.TheValueMustBeInTheRangeOf_Tk0_To_Tk1_InStepsOf_Tk2_Or_Tk3_To_Tk4_InStepsOf_Tk5_

            objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, "10", "254",
                                  "1", "300", "780", "60")

            Return False
        ElseIf value > 0 And value < 10 Then

            strMsg = Resources.TheValueMustBeInTheRangeOf_Tk0_To_Tk1_InStepsOf_Tk2_Or_Tk3_To_Tk4_InStepsOf_Tk5_

            objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, "10", "254",
                                  "1", "300", "780", "60")

            Return False
        End If

        Return answer

    End Function

    ''' <summary>
    ''' Checks the record of the current network only. A nonzero prefix with a zero ident is
    ''' invalid.
    ''' </summary>
    Public Overridable Function FormIsValid(objTier As Itier) As Boolean

        Dim intNetworkId, intPrimeEmergPfxNum, intPrimeEmergAddrIdent As Integer
        Dim strMsg As String = String.Empty
        Dim strTemplate, strMsgPar1, strMsgPar2, strFieldLabel1, strFieldLabel2 As String
        Dim Par(1) As String

        strMsgPar1 = String.Empty
        strMsgPar2 = String.Empty
        strFieldLabel1 = String.Empty
        strFieldLabel2 = String.Empty

        FormIsValid = True

        With objTier.CurrentProvider

            intNetworkId = .Items(1107).Fields("DSDBM_CURRENT_MPT_NETWORK_ID").ValueLong(1)

            ' The network ID is used as the record number.
            intPrimeEmergPfxNum = .Items(115).Fields("DSDBM_MPT_PRIME_EMERGENCY_PREFIX").ValueLong(intNetworkId)
            intPrimeEmergAddrIdent = .Items(115).Fields("DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_IDENT").ValueLong(intNetworkId)

        End With

        strFieldLabel1 = objTier.Messenger.GetFieldLabel("DSDBM_MPT_PRIME_EMERGENCY_PREFIX")
        strFieldLabel2 = objTier.Messenger.GetFieldLabel("DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_IDENT")

        If intPrimeEmergPfxNum <> 0 And intPrimeEmergAddrIdent = 0 Then

            FormIsValid = False
            strTemplate = Resources.The_Tk0_MustBeTo0BecauseThe_Tk1_IsZero
            Par(0) = strFieldLabel1
            Par(1) = strFieldLabel2

            objTier.Messenger.MsgBox(strTemplate, MsgBoxStyle.Exclamation, Par)
        End If

    End Function

    Public Function ValidatePrimeEmergPrefix(objTier As Itier, lngValue As Integer, _
                        lngRecordNr As Integer) As Boolean

        ' Checks the new prefix against the stored ident. The check shows its own message when it
        ' fails.
        Return Not IsEmergencyAddressInOwnFleet(objTier, lngRecordNr, lngValue)

    End Function

    Public Function ValidatePrimEmergAddNum(objTier As Itier, lngValue As Integer, _
                                       lngRecordNr As Integer) As Boolean

        Dim intNetworkId, intPrimeEmergAddrIdent As Integer
        Dim objRes1, objRes2 As ValidationResult
        Dim strMsg As String
        With objTier.CurrentProvider

            intNetworkId = .Items(1107).Fields("DSDBM_CURRENT_MPT_NETWORK_ID").ValueLong(1)

        End With

        ' The value passes if either check succeeds. objRes2 starts as a failure, so on TM8200
        ' only the individual range decides.
        objRes1 = gobjLocalTier.MPT.ValidateMPT1343Number(objTier.CurrentProvider, lngValue, "DSDBM_MPT_FLEET_HIGH_INDIVIDUAL_NUM", True)

        'Default the strMsg to the Mpt13 vs. MPT27 validation state
        objRes2 = ValidationResult.Failure(String.Empty)
        strMsg = objRes1.ErrorMessage

        If objTier.TierName <> "TM8200" Then
            'If we Are dealing with everythign BUT the MTL8200 then try AS if we have a MPT27 number.
            objRes2 = gobjLocalTier.MPT.ValidateMPT1343Number(objTier.CurrentProvider, lngValue, "DSDBM_MPT_FLEET_HIGH_GROUP_NUMBER", True)
            strMsg = Resources.ThePrimeEmergencyNumberMustMatchAValidIndividualOrGroupRange
        End If

        If (Not objRes1.Successful) AndAlso (Not objRes2.Successful) Then
            objTier.Messenger.MsgBox(strMsg,
                                     MsgBoxStyle.Exclamation, Environment.NewLine, objRes1.ErrorMessage, objRes2.ErrorMessage)
            Return False
        End If

        'this is to supress redundent 
        If lngValue <> 0 Then
            With objTier.CurrentProvider

                .Items(115).Fields("DSDBM_MPT_PRIME_EMERGENCY_PREFIX").ValueLong(intNetworkId) = 0
                .Items(115).Fields("DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_IDENT").ValueLong(intNetworkId) = 0

            End With
        End If

        'To change emergency call address/dept fields as per enterprise change
        With objTier.CurrentProvider

            ' This is read after the clearing above. A nonzero number therefore always leaves the
            ' ident at zero here.
            intPrimeEmergAddrIdent = .Items(115).Fields("DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_IDENT").ValueLong(intNetworkId)

        End With

        EnableEmergencyDeptFields(objTier, (intPrimeEmergAddrIdent <> 0 OrElse lngValue <> 0), lngRecordNr)

        Return True

    End Function

    Public Function ValidateDespatcherNum(tier As Itier, value As Integer) As Boolean
        Dim answer As Boolean

        Dim networkID As Integer
        networkID = tier.CurrentProvider.Items(1107).Fields("DSDBM_CURRENT_MPT_NETWORK_ID").ValueLong(1)
        ' Dialling scheme 5 uses the MPT1327 despatcher check. Every other scheme uses the MPT1343
        ' individual range.
        If tier.CurrentProvider.Field("DSDBM_MPT_DIALLING_SCHEME").ValueLong(networkID) = 5 Then
            answer = gobjLocalTier.MPT.ValidateMPT1327PrimeDespatcherNumber(tier, value, True)
        Else
            answer = gobjLocalTier.MPT.ValidateMPT1343Number(tier, value, "DSDBM_MPT_FLEET_HIGH_INDIVIDUAL_NUM", True)
        End If

        Return answer
    End Function

    Public Function ValidatePrimeEmergAddIdent(objTier As Itier, lngValue As Integer, _
                                         lngRecordNr As Integer) As Boolean

        Dim answer As Boolean

        answer = True
        ' The result of the zero dependency check is not used, so a zero ident is always accepted.
        If lngValue = 0 Then
            gobjLocalTier.MPT.ValidateZeroDependency(objTier, lngRecordNr, "DSDBM_MPT_PRIME_EMERGENCY_PREFIX", True)
        Else
            ' Checks the new ident against the stored prefix.
            answer = Not IsEmergencyAddressInOwnFleet(objTier, lngRecordNr, , lngValue)
        End If
        If answer Then
            EnableEmergencyDeptFields(objTier, (lngValue > 0), lngRecordNr)
        End If
        Return answer

    End Function

    Public Overridable Function OnAssignEmergencyModeFunctionKey(provider As Iprovider, messenger As ITransMessage) As Boolean
        'Warn the user that emergency mode will not operate correctly on all trunked networks....
        'IPQ07923
        Dim fleetItem = provider.Items(115)

        ' Compares the count of networks with emergency enabled against the number of fleet
        ' records.
        Select Case gobjLocalTier.Emergency.MptDmrEmergencyEnabledNetworks(provider).Count()

            ' This case is tested before Case 0, so a fleet item with no records returns True
            ' without a warning.
            Case fleetItem.RecordCount
                Return True

            Case 0
                messenger.MsgBox(Resources.ForEmergencyModeToOperateCorrectlyAtLeastOneEmergencyDestinationMustBeConfigured, MsgBoxStyle.Exclamation)
                Return False

            ' Only a warning is shown here. The key assignment still goes ahead, because control
            ' falls through to the final Return True.
            Case Else
                'IPQ07924
                'Dont allow flow of control to proceed....Just warn that if the user wants to use the function key
                'Then he should be aware that the emergency function may not work as expected....
                messenger.MsgBox(Resources.EmergencyModeWillNotOperateCorrectlyOnAllTrunkedNetworksAsEmergencyIsNotConfiguredOnAllTrunkedNetworks, MsgBoxStyle.Exclamation)
        End Select

        Return True

    End Function

    ''' <summary>
    ''' Writes only the EMERGENCY_CALLS_ARE_SOS flag: 1 when enabled and 0 when not.
    ''' </summary>
    Public Sub EnableEmergencyDeptFields(objTier As Itier, blnEmergencyEnabled As Boolean, _
                                     lngRecordNr As Integer)

        Dim intValue As Integer

        If blnEmergencyEnabled = True Then

            intValue = 1

        Else

            intValue = 0

        End If

        With objTier.CurrentProvider

            .Field("DSDBM_MPT_EMERGENCY_CALLS_ARE_SOS").ValueLong(lngRecordNr) = intValue

        End With

    End Sub

    Public Function OnChangeSOSTime(objTier As Itier, strUIID As String, _
                                    varValue As Object, lngRecordNr As Integer) As Boolean

        Dim lngSosCallTimeLimit, lngSosRxTime, lngSosTxTime, lngMaxTxTime As Integer
        Dim strMsg As String = String.Empty

        ' Reads the stored values first, then overrides the field being edited, so the cross-field
        ' checks below use the proposed value.
        With objTier.CurrentProvider.Items(129)
            lngSosCallTimeLimit = .Fields("DSDBM_MPT_SOS_CALL_TIME_LIMIT").ValueLong(lngRecordNr)
            lngSosTxTime = .Fields("DSDBM_MPT_SOS_TX_TIME").ValueLong(lngRecordNr)
            lngSosRxTime = .Fields("DSDBM_MPT_SOS_RX_TIME").ValueLong(lngRecordNr)
        End With

        Select Case UCase$(strUIID)

            Case "DSDBM_MPT_SOS_CALL_TIME_LIMIT"
                ' CInt throws if varValue cannot be converted to a number.
                lngSosCallTimeLimit = CInt(varValue)

                If lngSosCallTimeLimit > 0 And lngSosCallTimeLimit < 10 Then

                    strMsg = Resources.SosCallTimeLimitMustBe0Or10120Seconds
                    objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation)

                    Return False

                End If

            Case "DSDBM_MPT_SOS_TX_TIME"
                lngSosTxTime = CInt(varValue)

                lngMaxTxTime = objTier.CurrentProvider.Field("DSDBM_MPT_TT").ValueLong(lngRecordNr)

                ' The transmit time must be strictly less than TT. For example, with TT 30, a
                ' value of 30 is rejected.
                If lngSosTxTime >= lngMaxTxTime Then
                    strMsg = Resources.SosTxTimeMustBeLessThan_Tk0_WhichIsTheMaximumTransmitDurationTtOnTheNetworkParamsPage
                    objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, lngMaxTxTime.ToString)
                    Return False
                End If

            Case "DSDBM_MPT_SOS_RX_TIME"
                lngSosRxTime = CInt(varValue)

            ' An unknown field ID still reaches the cross-field checks, using the stored values.
            Case Else
                'Case statement to eliminate complex select compare at the end of this routine
        End Select

        ' With no call limit, or a limit over 60 seconds, at least one of the receive and transmit
        ' times must be nonzero.
        If lngSosRxTime = 0 And lngSosTxTime = 0 AndAlso
      (lngSosCallTimeLimit > 60 _
        Or lngSosCallTimeLimit = 0) Then

            strMsg = Resources.SosRxTimeAndSosTxTimeCanNotBothBe0WhenTheCallTimeLimitIs0OrOver60
            objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation)

            Return False

        End If


        ' A nonzero limit must cover both times. For example, limit 30 with receive 20 and
        ' transmit 15 gives 35, which is rejected.
        If lngSosCallTimeLimit > 0 And lngSosCallTimeLimit < _
          (lngSosRxTime + lngSosTxTime) Then

            strMsg = Resources.SosCallTimeLimitMustBeGreaterThanOrEqualToSosRxTimeSosTxTime
            objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation)

            Return False

        End If

        Return True

    End Function

    Public Function OnChangeTT(objTier As Itier, lngValue As Integer, _
                               lngRecordNr As Integer) As Boolean

        Dim f = objTier.CurrentProvider.Items(129).Fields("DSDBM_MPT_SOS_TX_TIME")

        Dim Par(1) As String
        Dim strMsg, strTemplate As String
        Dim blnResponse As Boolean

        strMsg = String.Empty
        strTemplate = String.Empty
        blnResponse = True

        ' A new TT at or below the current SOS transmit time offers to set that time to TT minus
        ' 1. For example, TT 25 sets it to 24. Answering No rejects the TT change.
        If f.ValueLong(lngRecordNr) >= lngValue Then
            strMsg = Resources.Tk0_OnTheExternalCallsPageMustBeLessThanTheMaximumTransmitDurationTtAndWillBeSetTo_Tk1_DoYouWishToCo
            strTemplate = objTier.Messenger.GetFieldLabel("DSDBM_MPT_SOS_TX_TIME")
            Par(0) = strTemplate
            Par(1) = CStr(lngValue - 1)
            If objTier.Messenger.MsgBox(strMsg, vbYesNo + vbExclamation, Par) = MsgBoxResult.Yes Then
                f.ValueLong(lngRecordNr) = lngValue - 1
            Else
                blnResponse = False
            End If
        End If
        OnChangeTT = blnResponse

    End Function

    ''' <summary>
    ''' Returns True, and shows a message, when the prefix plus 200 equals the fleet number prefix
    ''' and the ident lies in the fleet's individual ident range. A value of -1 for either argument
    ''' means the stored value is used.
    ''' </summary>
    Private Function IsEmergencyAddressInOwnFleet(objTier As Itier,
                                                  lngRec As Integer,
                                                  Optional lngPrimeEmergPrefix As Integer = -1,
                                                  Optional lngPrimeEmergIdent As Integer = -1) As Boolean

        Dim intBaseNumberPrefix, intIBI, intBaseIdent, intUpperIdent, intHIC As Integer
        Dim strMsg As String = String.Empty

        With objTier.CurrentProvider.Items(115)

            If lngPrimeEmergPrefix = -1 Then
                lngPrimeEmergPrefix = .Fields("DSDBM_MPT_PRIME_EMERGENCY_PREFIX").ValueLong(lngRec)
            End If
            If lngPrimeEmergIdent = -1 Then
                lngPrimeEmergIdent = .Fields("DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_IDENT").ValueLong(lngRec)
            End If

            intBaseNumberPrefix = .Fields("DSDBM_MPT_FLEET_NUMBER_PREFIX").ValueLong(lngRec)

            intIBI = .Fields("DSDBM_MPT_FLEET_INDIVIDUAL_NUM").ValueLong(lngRec)
            intHIC = .Fields("DSDBM_MPT_FLEET_HIGH_INDIVIDUAL_NUM").ValueLong(lngRec)

        End With

        If lngPrimeEmergPrefix + 200 = intBaseNumberPrefix Then
            intBaseIdent = gobjLocalTier.MPT.BaseIdent(intIBI)
            ' The upper bound comes from the high individual number mapped onto the base ident
            ' from IBI.
            intUpperIdent = gobjLocalTier.MPT.IDENTfromUNandIBI(intHIC, intBaseIdent)
            If lngPrimeEmergIdent >= intBaseIdent And lngPrimeEmergIdent <= intUpperIdent Then

                strMsg = Resources.TheValueYouHaveEnteredIndicatesThatTheEmergencyNumberIsWithinTheRadiosOwnFleetYouCanOnlyEnterAnMpt13
                objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation)

                Return True
            End If
        End If

        Return False
    End Function

    Public Overridable Function ValidateAllEmergencyAddressesAreNotGroupAddresses(provider As Iprovider, messenger As ITransMessage) As Boolean

        With provider.Items(115)

            ' Stops at the first record whose nonzero number is a group number, so only one
            ' message is shown. Records with a zero number are skipped.
            For Each recordNumber In .RecordNumbers
                Dim prime_emergency_number = .Fields("DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_NUM").ValueLong(recordNumber)

                If (prime_emergency_number <> 0 AndAlso gobjLocalTier.MPT.IsGroupNumber(provider, prime_emergency_number, recordNumber)) Then
                    messenger.MsgBox(Resources.GroupNumbersAreNotSupportedAsPrimeEmergencyNumbersInTargetDatabase, MsgBoxStyle.Exclamation)
                    Return False
                End If

            Next
        End With

        Return True

    End Function

End Class
