Imports DorteTia.VB6Library

''' <summary>
''' Field converters between the 1343 and 1327 numbering, entry checks, and the add, copy, renumber
''' and delete steps for MPT networks with their per-network tables, plus the work done before a
''' write and after a read.
''' </summary>
Public Class clsMPT
    Inherits clsMptBase

    ''' <summary>
    ''' Stores the individual base ident derived from the entered fleet individual number.
    ''' GetFleetIndividualNumber is the readback direction.
    ''' </summary>
    Public Sub SetFleetIndividualNumber(ByVal provider As Types.Iprovider, _
                                        ByVal derivedFieldId As String, _
                                        ByVal recordNumber As Integer)
        Dim lngIndividualNumber As Integer
        Dim lngIndBaseIdent As Integer
        Dim lngIndBaseIdentField As Types.IdbField

        lngIndividualNumber = provider.Field(derivedFieldId).ValueLong(recordNumber)
        lngIndBaseIdent = IndividualBaseIdent(lngIndividualNumber)
        lngIndBaseIdentField = provider.Field("115.DSDBM_MPT_FLEET_INDIVIDUAL_BASE_IDENT")
        lngIndBaseIdentField.ValueLong(recordNumber) = lngIndBaseIdent
    End Sub

    ''' <summary>
    ''' Converts the unit number entered in a derived field into the ident stored in the matching
    ''' field of the same record. A dialling scheme other than 5 (marked NZ2004) is converted;
    ''' scheme 5 stores the number as entered.
    ''' </summary>
    Public Overridable Sub ConvertMPT1343ToMPT1327(ByVal provider As Types.Iprovider, _
                                               ByVal derivedFieldId As String, _
                                               ByVal recordNumber As Integer)
        Dim lngUnitNumber As Integer
        Dim lngDialScheme As Integer
        Dim lngFleetIndividualNumber As Integer
        Dim lngIndBaseIdent As Integer
        Dim strFieldName As String

        lngUnitNumber = provider.Field(derivedFieldId).ValueLong(recordNumber)
        lngDialScheme = provider.Field("115.DSDBM_MPT_DIALLING_SCHEME").ValueLong(recordNumber)

        If lngDialScheme <> 5 Then 'NZ2004
            If derivedFieldId = "115.DSDBM_MPT_FLEET_HIGH_INDIVIDUAL_NUM" Then
                If lngUnitNumber < 100 Then
                    ' 99 and below means two digits and 100 or more means three.
                    ' ConvertMPT1327ToMPT1343 uses this setting to choose UnitNumberTwoDigit or
                    ' UnitNumberThreeDigit on readback.
                    provider.Field("115.DSDBM_MPT_INDIVIDUAL_NUMBER_DIGITS").ValueLong(recordNumber) = [Enum].NodeDigits.TwoDigits
                Else
                    provider.Field("115.DSDBM_MPT_INDIVIDUAL_NUMBER_DIGITS").ValueLong(recordNumber) = [Enum].NodeDigits.ThreeDigits
                End If
            End If

            ' 0 is stored as 0 without conversion. The readback direction likewise returns 0 for a
            ' stored 0.
            If lngUnitNumber <> 0 Then
                lngFleetIndividualNumber = provider.Field("DSDBM_MPT_FLEET_INDIVIDUAL_NUM").ValueLong(recordNumber)
                ' The base ident comes from the fleet individual number of the same record.
                lngIndBaseIdent = IndividualBaseIdent(lngFleetIndividualNumber)
                lngUnitNumber = IDENTfromUNandIBI(lngUnitNumber, lngIndBaseIdent)
            End If
        End If

        strFieldName = String.Empty
        ' derivedFieldId must be one of these six derived fields; the same mapping appears in
        ' ConvertMPT1327ToMPT1343.
        Select Case derivedFieldId
            Case "115.DSDBM_MPT_FLEET_HIGH_INDIVIDUAL_NUM"
                strFieldName = "115.DSDBM_MPT_FLEET_HIGH_INDIVIDUAL"
            Case "115.DSDBM_MPT_PRIME_DESPATCHER_NUMBER"
                strFieldName = "115.DSDBM_MPT_PRIME_DESPATCHER_IDENT"
            Case "115.DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_NUM"
                strFieldName = "115.DSDBM_MPT_PRIME_EMERGENCY_IDENT"
            Case "120.DSDBM_MPT_RADIO_UNIT_ID_UI"
                strFieldName = "120.DSDBM_MPT_RADIO_UNIT_ID"
            Case "120.DSDBM_MPT_INDIVIDUAL_CALL_MIN_UI"
                strFieldName = "120.DSDBM_MPT_INDIVIDUAL_CALL_MIN"
            Case "120.DSDBM_MPT_INDIVIDUAL_CALL_MAX_UI"
                strFieldName = "120.DSDBM_MPT_INDIVIDUAL_CALL_MAX"
            Case Else
                'Do nothing
        End Select

        'Set ident
        provider.Field(strFieldName).ValueLong(recordNumber) = lngUnitNumber

    End Sub

    ''' <summary>
    ''' Stores the group base ident that GetGroupBaseIdent derives from the record.
    ''' </summary>
    Public Sub SetFleetGroupNumber(ByVal provider As Types.Iprovider, _
                                   ByVal derivedFieldId As String, _
                                   ByVal recordNumber As Integer)

        provider.Field("115.DSDBM_MPT_GROUP_BASE_IDENT").ValueLong(recordNumber) = GetGroupBaseIdent(provider, recordNumber)

    End Sub

    ''' <summary>
    ''' Converts a group number entered in a derived field into the stored group ident. Dialling
    ''' scheme and digit count come from the fleet record, but the value is written at recordNumber.
    ''' </summary>
    Public Overridable Sub SetFleetHighGroupNumber(ByVal provider As Types.Iprovider, _
                                        ByVal derivedFieldId As String, _
                                        ByVal recordNumber As Integer)


        Dim lngDialScheme As Integer
        Dim strFieldName As String
        Dim lngGroupRecord As Integer
        Dim lngGroupIdent As Integer

        strFieldName = String.Empty
        lngGroupRecord = recordNumber

        Select Case derivedFieldId
            Case "115.DSDBM_MPT_FLEET_HIGH_GROUP_NUMBER"
                strFieldName = "115.DSDBM_MPT_FLEET_HIGH_GROUP_NUM"
            Case "115.DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_NUM"
                strFieldName = "115.DSDBM_MPT_PRIME_EMERGENCY_IDENT"
            Case "120.DSDBM_MPT_GROUP_CALL_MIN_UI"
                strFieldName = "120.DSDBM_MPT_GROUP_CALL_MIN"
            Case "120.DSDBM_MPT_GROUP_CALL_MAX_UI"
                strFieldName = "120.DSDBM_MPT_GROUP_CALL_MAX"
            Case "121.DSDBM_MPT_GROUP_NUMBER"
                strFieldName = "121.DSDBM_MPT_GROUP_IDENT"
                With provider
                    ' A groups record has no fleet settings of its own. The fleet record with the
                    ' same network id supplies the dialling scheme and digit count.
                    lngGroupRecord = .Items(DSDBM_MPT_FLEET_ITEM).Fields("DSDBM_MPT_FLEET_ID_NETWORK_ID").FindLong( _
                        .Items(DSDBM_MPT_GROUPS_ITEM).Fields("DSDBM_MPT_GROUPS_NETWORK_ID").ValueLong(recordNumber), 0)
                End With
            Case Else
                'Do nothing
        End Select

        lngGroupIdent = provider.Field(derivedFieldId).ValueLong(recordNumber)
        ' The dialling scheme is read from the fleet record, which equals recordNumber for every
        ' field except the groups table's group number.
        lngDialScheme = provider.Field("115.DSDBM_MPT_DIALLING_SCHEME").ValueLong(lngGroupRecord)

        If lngDialScheme <> 5 Then 'NZ2004
            If derivedFieldId = "115.DSDBM_MPT_FLEET_HIGH_GROUP_NUMBER" Then
                ' 99 and below sets two digits and 100 or more sets three. Only the fleet high
                ' group number sets the digit count; the other group fields use it.
                If lngGroupIdent < 100 Then
                    provider.Field("115.DSDBM_MPT_GROUP_NUMBER_DIGITS").ValueLong(lngGroupRecord) = [Enum].NodeDigits.TwoDigits
                Else
                    provider.Field("115.DSDBM_MPT_GROUP_NUMBER_DIGITS").ValueLong(lngGroupRecord) = [Enum].NodeDigits.ThreeDigits
                End If
            End If

            ' 0 is stored as 0 without conversion.
            If lngGroupIdent <> 0 Then
                lngGroupIdent = GetIdentFromGroupNumber(provider, lngGroupIdent, lngGroupRecord)
            End If

        End If

        'Set ident
        provider.Field(strFieldName).ValueLong(recordNumber) = lngGroupIdent

    End Sub

    ''' <summary>
    ''' Shows the fleet individual number derived from the stored individual base ident.
    ''' </summary>
    Public Sub GetFleetIndividualNumber(ByVal provider As Types.Iprovider, _
                                        ByVal derivedFieldId As String, _
                                        ByVal recordNumber As Integer)
        Dim lngIndBaseIdent As Integer
        Dim lngInd1327Ident As Integer

        lngIndBaseIdent = provider.Field("115.DSDBM_MPT_FLEET_INDIVIDUAL_BASE_IDENT").ValueLong(recordNumber)

        lngInd1327Ident = FleetIndividualNumber(lngIndBaseIdent)

        provider.Field(derivedFieldId).ValueLong(recordNumber) = lngInd1327Ident

    End Sub

    ''' <summary>
    ''' Readback for ConvertMPT1343ToMPT1327. It reads the stored ident and writes the unit number
    ''' into the derived field of the same record.
    ''' </summary>
    Public Overridable Sub ConvertMPT1327ToMPT1343(ByVal provider As Types.Iprovider, _
                                           ByVal derivedFieldID As String, _
                                           ByVal recordNr As Integer)
        Dim lngUnitNumber As Integer
        Dim strFieldName As String
        Dim lngDialScheme As Integer
        Dim lngIndBase As Integer

        strFieldName = String.Empty
        Select Case derivedFieldID
            Case "115.DSDBM_MPT_FLEET_HIGH_INDIVIDUAL_NUM"
                strFieldName = "115.DSDBM_MPT_FLEET_HIGH_INDIVIDUAL"
            Case "115.DSDBM_MPT_PRIME_DESPATCHER_NUMBER"
                strFieldName = "115.DSDBM_MPT_PRIME_DESPATCHER_IDENT"
            Case "115.DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_NUM"
                strFieldName = "115.DSDBM_MPT_PRIME_EMERGENCY_IDENT"
            Case "120.DSDBM_MPT_RADIO_UNIT_ID_UI"
                strFieldName = "120.DSDBM_MPT_RADIO_UNIT_ID"
            Case "120.DSDBM_MPT_INDIVIDUAL_CALL_MIN_UI"
                strFieldName = "120.DSDBM_MPT_INDIVIDUAL_CALL_MIN"
            Case "120.DSDBM_MPT_INDIVIDUAL_CALL_MAX_UI"
                strFieldName = "120.DSDBM_MPT_INDIVIDUAL_CALL_MAX"
            Case Else
                'do nothing
        End Select

        lngUnitNumber = provider.Field(strFieldName).ValueLong(recordNr)
        lngDialScheme = provider.Field("115.DSDBM_MPT_DIALLING_SCHEME").ValueLong(recordNr)

        If lngDialScheme <> 5 Then 'NZ2004
            If lngUnitNumber <> 0 Then
                ' The base ident used here is the one stored in the fleet record, not one
                ' recomputed from the fleet individual number.
                lngIndBase = provider.Field("115.DSDBM_MPT_FLEET_INDIVIDUAL_BASE_IDENT").ValueLong(recordNr)
                ' The digit count was set when the fleet high individual number was entered. Any
                ' value other than two digits is decoded as three digits.
                If provider.Field("115.DSDBM_MPT_INDIVIDUAL_NUMBER_DIGITS").ValueLong(recordNr) = [Enum].NodeDigits.TwoDigits Then
                    lngUnitNumber = UnitNumberTwoDigit(lngUnitNumber, lngIndBase)
                Else
                    lngUnitNumber = UnitNumberThreeDigit(lngUnitNumber, lngIndBase)
                End If
            End If
        End If

        provider.Field(derivedFieldID).ValueLong(recordNr) = lngUnitNumber

    End Sub

    ''' <summary>
    ''' Readback of the group base ident. A base ident of 0 is shown as 0 and not passed to
    ''' FleetGroupNumber.
    ''' </summary>
    Public Sub GetFleetGroupNumber(ByVal provider As Types.Iprovider, _
                                   ByVal derivedFieldId As String, _
                                   ByVal recordNumber As Integer)

        Dim lngGroupBaseIdent As Integer

        lngGroupBaseIdent = provider.Field("115.DSDBM_MPT_GROUP_BASE_IDENT").ValueLong(recordNumber)

        'Don't want to return anything in this case.
        If lngGroupBaseIdent <> 0 Then
            lngGroupBaseIdent = FleetGroupNumber(lngGroupBaseIdent)
        Else
            'Do nothing
        End If

        provider.Field(derivedFieldId).ValueLong(recordNumber) = lngGroupBaseIdent

    End Sub

    ''' <summary>
    ''' Readback for SetFleetHighGroupNumber. The stored ident is read at recordNumber, while the
    ''' fleet settings come from lngGroupRecord.
    ''' </summary>
    Public Overridable Sub GetFleetHighGroupNumber(ByVal provider As Types.Iprovider, _
                                        ByVal derivedFieldId As String, _
                                        ByVal recordNumber As Integer)


        Dim lngGroupIdent As Integer
        Dim lngDialScheme As Integer
        Dim strFieldName As String
        Dim lngGroupRecord As Integer

        strFieldName = String.Empty
        lngGroupRecord = recordNumber

        Select Case derivedFieldId
            Case "115.DSDBM_MPT_FLEET_HIGH_GROUP_NUMBER"
                strFieldName = "115.DSDBM_MPT_FLEET_HIGH_GROUP_NUM"
            Case "115.DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_NUM"
                strFieldName = "115.DSDBM_MPT_PRIME_EMERGENCY_IDENT"
            Case "120.DSDBM_MPT_GROUP_CALL_MIN_UI"
                strFieldName = "120.DSDBM_MPT_GROUP_CALL_MIN"
            Case "120.DSDBM_MPT_GROUP_CALL_MAX_UI"
                strFieldName = "120.DSDBM_MPT_GROUP_CALL_MAX"
            Case "121.DSDBM_MPT_GROUP_NUMBER"
                strFieldName = "121.DSDBM_MPT_GROUP_IDENT"
                With provider
                    lngGroupRecord = .Items(DSDBM_MPT_FLEET_ITEM).Fields("DSDBM_MPT_FLEET_ID_NETWORK_ID").FindLong( _
                        .Items(DSDBM_MPT_GROUPS_ITEM).Fields("DSDBM_MPT_GROUPS_NETWORK_ID").ValueLong(recordNumber), 0)
                End With
            Case Else
                'Do nothing
        End Select

        lngGroupIdent = provider.Field(strFieldName).ValueLong(recordNumber)
        lngDialScheme = provider.Field("115.DSDBM_MPT_DIALLING_SCHEME").ValueLong(lngGroupRecord)

        If lngDialScheme <> 5 Then 'NZ2004
            'Test for terminal readback value of 0
            If lngGroupIdent <> 0 Then
                If derivedFieldId = "115.DSDBM_MPT_FLEET_HIGH_GROUP_NUMBER" Then
                    ' The fleet high group number is decoded by the stored digit count. Every
                    ' other group field is decoded against the fleet's high group number.
                    lngGroupIdent = GetGroupNumFromGroupIdentBasedOnNumberOfDigits(provider, lngGroupIdent, lngGroupRecord)
                Else
                    lngGroupIdent = GetGroupNumFromGroupIdentBasedOnFleetHighGroupNumber(provider, lngGroupIdent, lngGroupRecord)
                End If

            Else
                'Do nothing
            End If
        End If

        'Set ident
        provider.Field(derivedFieldId).ValueLong(recordNumber) = lngGroupIdent

    End Sub

    Public Sub GetFleetNumberPrefix(ByVal provider As Types.Iprovider, _
                                    ByVal derivedFieldId As String, _
                                    ByVal recordNumber As Integer)
        '***************************************************************
        ' Name:        GetFleetNumberPrefix
        '
        ' Description: Convert the fields, DSDBM_FLEET_PREFIX, from the 1343 profile
        '              to 1327 profile for the derived field
        '
        ' Parameters:  provider - The current core provider
        '              recordNumber - The current record number
        ' Returns:     n/a
        '
        ' Exceptions:  Nil
        '***************************************************************

        Dim lngPFix1343 As Integer  '1343 prefix before conversion
        Dim lngPFix1327 As Integer  'converted 1327 prefix

        lngPFix1343 = provider.Field("115.DSDBM_MPT_FLEET_PREFIX").ValueLong(recordNumber)

        ' Under dialling scheme 5 the stored prefix is shown unchanged, and SetFleetNumberPrefix
        ' stores it unchanged. No conversion is applied in either direction.
        If provider.Items(DSDBM_MPT_FLEET_ITEM).Fields("DSDBM_MPT_DIALLING_SCHEME").ValueLong(recordNumber) = 5 Then 'NZ2004
            provider.Field(derivedFieldId).ValueLong(recordNumber) = lngPFix1343
        Else
            lngPFix1327 = NumberPrefix1343(lngPFix1343)
            provider.Field(derivedFieldId).ValueLong(recordNumber) = lngPFix1327
        End If

    End Sub

    Public Sub SetFleetNumberPrefix(ByVal provider As Types.Iprovider, _
                                    ByVal derivedFieldId As String, _
                                    ByVal recordNumber As Integer)
        '***************************************************************
        ' Name:        SetFleetNumberPrefix
        '
        ' Description: Convert the fields, DSDBM_MPT_FLEET_PREFIX, to the 1343 profile from
        '              the derived field in the 1327 profile
        '
        ' Parameters:  provider - The current core provider
        '              recordNumber - The current record number
        ' Returns:     n/a
        '
        ' Exceptions:  Nil
        '***************************************************************

        Dim lngPFix1327 As Integer  '1327 prefix before conversion
        Dim lngPFix1343 As Integer  'the converted 1343 prefix


        With provider
            lngPFix1327 = .Field(derivedFieldId).ValueLong(recordNumber)

            If .Items(DSDBM_MPT_FLEET_ITEM).Fields("DSDBM_MPT_DIALLING_SCHEME").ValueLong(recordNumber) = 5 Then 'NZ2004
                .Field("115.DSDBM_MPT_FLEET_PREFIX").ValueLong(recordNumber) = lngPFix1327
            Else
                'if the dialling scheme is not NZ2004 then set to correct Fleet Prefix
                'if NZ2004 then leave it as it is.

                lngPFix1343 = PFIX1327(lngPFix1327)
                .Field("115.DSDBM_MPT_FLEET_PREFIX").ValueLong(recordNumber) = lngPFix1343
            End If
        End With

    End Sub

    ''' <summary>
    ''' Accepts 0 to 8100 inclusive: 8100 passes, while 8101 and -1 fail. With showErrors False it
    ''' returns False without a message.
    ''' </summary>
    Public Function ValidateMPT1327PrimeDespatcherNumber(ByVal tier As Types.Itier, ByVal value As Integer, Optional ByVal showErrors As Boolean = True) As Boolean

        Dim message As String = String.Empty

        If value > 8100 Or value < 0 Then
            If showErrors Then
                message = TerminalSupportSoftwareResources.Properties.Resources.TheValueMustBeInTheRange_Tk0__Tk1_
                ' The range bounds go into the message tokens as text.
                tier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation, CShort(0).ToString(), CShort(8100).ToString())
            End If

            Return False
        End If

        Return True
    End Function


    ''' <summary>
    ''' Sets the dependent field UIidBasedOn to 0 and tells the user. This method does not check the
    ''' current field; the caller invokes it when that field has become 0.
    ''' </summary>
    Public Sub ValidateZeroDependency(ByVal objTier As Types.Itier, ByVal lngRecordNr As Integer, _
                           ByVal UIidBasedOn As String, _
                           Optional ByVal blnMsgDisplayed As Boolean = False)


        Dim strFldLabel As String
        Dim strMsg As String

        strMsg = String.Empty
        strFldLabel = String.Empty
        ' Nothing happens when the dependent field is already 0.
        If objTier.CurrentProvider.Field(UIidBasedOn).ValueLong(lngRecordNr) <> 0 Then

            If Not blnMsgDisplayed Then
                strFldLabel = objTier.Messenger.GetFieldLabel(UIidBasedOn)
                ' The bare label "Num" is replaced so the message names the group's own number.
                If strFldLabel = "Num" Then
                    strFldLabel = "Group Own Num"
                End If
                strMsg = TerminalSupportSoftwareResources.Properties.Resources.The_Tk0_WillBeSetTo0WhenTheCurrentFieldIs0
                objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, strFldLabel)
            End If
            ' The field is set to 0 whether or not the message was shown.
            objTier.CurrentProvider.Field(UIidBasedOn).ValueLong(lngRecordNr) = 0
            blnMsgDisplayed = True

        End If

    End Sub

    ''' <summary>
    ''' lngValue is a maximum and must be at least the minimum field's value; equal values pass. On
    ''' failure the minimum is lowered to lngValue: minimum 50 with a new maximum of 30 gives a
    ''' message, a minimum of 30 and False.
    ''' </summary>
    Public Function ValidateMax(ByVal objTier As Types.Itier, ByVal lngValue As Integer, ByVal lngRecordNr As Integer, ByVal strMinFieldID As String) As Boolean

        Dim strMinFldLabel As String
        Dim strMsg As String
        Dim lngMinValue As Integer
        Dim bValid As Boolean

        strMinFldLabel = String.Empty
        strMsg = String.Empty
        bValid = True
        strMinFldLabel = objTier.Messenger.GetFieldLabel(strMinFieldID)

        '04.4
        lngMinValue = objTier.CurrentProvider.Field(strMinFieldID).ValueLong(lngRecordNr)

        If lngValue < lngMinValue Then
            'error msg
            strMsg = TerminalSupportSoftwareResources.Properties.Resources.TheValueMustBeGreaterThanOrEqualToThe_Tk0_
            objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, strMinFldLabel)
            objTier.CurrentProvider.Field(strMinFieldID).ValueLong(lngRecordNr) = lngValue
            bValid = False
        End If

        Return bValid

    End Function

    ''' <summary>
    ''' lngValue is a minimum and must not exceed the maximum field's value; equal values pass. On
    ''' failure the maximum is raised to lngValue: maximum 60 with a new minimum of 80 gives a
    ''' message, a maximum of 80 and False.
    ''' </summary>
    Public Function ValidateMin(ByVal objTier As Types.Itier, ByVal lngValue As Integer, ByVal lngRecordNr As Integer, ByVal strMaxFieldID As String) As Boolean

        Dim strMaxFldLabel As String
        Dim strMsg As String
        Dim lngMaxValue As Integer
        Dim bValid As Boolean

        strMaxFldLabel = String.Empty
        strMsg = String.Empty
        bValid = True
        strMaxFldLabel = objTier.Messenger.GetFieldLabel(strMaxFieldID)

        '04.4
        lngMaxValue = objTier.CurrentProvider.Field(strMaxFieldID).ValueLong(lngRecordNr)

        If lngValue > lngMaxValue Then
            'error msg
            strMsg = TerminalSupportSoftwareResources.Properties.Resources.TheValueMustBeLessThanOrEqualToThe_Tk0_
            objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, strMaxFldLabel)
            objTier.CurrentProvider.Field(strMaxFieldID).ValueLong(lngRecordNr) = lngValue
            bValid = False
        End If

        Return bValid

    End Function

    ''' <summary>
    ''' Fails only when exactly one of the two fields is 0. The pairs (0, 0) and (5, 7) pass, and
    ''' (5, 0) fails. Nothing is reverted here; the caller acts on False.
    ''' </summary>
    Public Function BothZeroCheck(ByVal objTier As Types.Itier, ByVal fieldID1 As String, ByVal fieldID2 As String) As Boolean
        'ensure both fields are not 0, if so then give an error, 
        'if error then cancel change in field

        Dim lngCurrentRec As Integer
        Dim lngValue1 As Integer
        Dim lngValue2 As Integer
        Dim strMsg As String
        Dim strFieldUIID1 As String
        Dim strFieldUIID2 As String
        Dim strFieldLabel1 As String
        Dim strFieldLabel2 As String
        Dim strParams() As String
        Dim blnValid As Boolean

        strMsg = String.Empty
        strFieldUIID1 = String.Empty
        strFieldUIID2 = String.Empty
        strFieldLabel1 = String.Empty
        strFieldLabel2 = String.Empty
        blnValid = True
        With objTier.CurrentProvider
            'get current record, and extract data from fields
            lngCurrentRec = .Items(DSDBM_CURRENT_MPT_NETWORK_ITEM).Fields("DSDBM_CURRENT_MPT_NETWORK_ID").ValueLong(1)
            lngValue1 = .Field(fieldID1).ValueLong(lngCurrentRec)
            lngValue2 = .Field(fieldID2).ValueLong(lngCurrentRec)
            strFieldUIID1 = .Field(fieldID1).UIID
            strFieldUIID2 = .Field(fieldID2).UIID

            'perform bothzero check
            If (lngValue1 <> 0 And lngValue2 = 0) Or (lngValue1 = 0 And lngValue2 <> 0) Then
                strFieldLabel1 = objTier.Messenger.GetFieldLabel(strFieldUIID1)
                strFieldLabel2 = objTier.Messenger.GetFieldLabel(strFieldUIID2)
                strMsg = TerminalSupportSoftwareResources.Properties.Resources.Both_Tk0_And_Tk1_MustBe0
                strParams = New String() {strFieldLabel1, strFieldLabel2}
                objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, strParams)
                blnValid = False
            End If
        End With 'objTier.CurrentProvider

        Return blnValid

    End Function

    ''' <summary>
    ''' Fills xComboItems with the network ids from Min to Max of the tracker field that no other
    ''' network record uses.
    ''' </summary>
    Public Sub GetAvailableMPTNetworkIDs(ByVal provider As Types.Iprovider, ByVal uiid As String, ByVal recordNumber As Integer, ByVal xComboItems As List(Of String))

        Dim mptNetworkIDField As Types.IdbField
        Dim recNo As Integer, currentIndex As Integer
        Dim firstScan As Boolean

        mptNetworkIDField = provider.Items(DSDBM_MPT_NETWORK_IDTRACKER_ITEM).Fields("DSDBM_MPT_NETWORK_IDTRACKER")

        'add items to the list
        firstScan = True
        For recNo = mptNetworkIDField.Min To mptNetworkIDField.Max
            ' The first id overwrites the list entry at index Min - 1 instead of adding one. The
            ' list must therefore already hold at least Min entries; all later ids are appended.
            If firstScan = False Then
                xComboItems.Add(recNo)
            Else
                'first scan
                xComboItems.Item(recNo - 1) = recNo
                firstScan = False
            End If
        Next 'recNo

        'remove items that are already used
        For recNo = 1 To mptNetworkIDField.RecordCount
            ' The current record's own id is not removed, so it stays selectable. Example: Min 1,
            ' Max 4, records holding 1, 3, 4 and the current record holding 3 leaves 2 and 3.
            If recNo <> recordNumber Then
                ' The list holds strings, so the id is matched by its text form. An id not in the
                ' list gives -1 and is skipped.
                currentIndex = xComboItems.IndexOf(mptNetworkIDField.ValueLong(recNo))
                If currentIndex >= 0 Then xComboItems.RemoveAt(currentIndex)
            End If
        Next 'recNo

    End Sub

    'The adding of a record is handled by the core, so here we only have to handle the next available NIC UID
    Private Function FindNextAvailableDmrNicUid(ByVal provider As Types.Iprovider) As Integer

        ' Returns the lowest UID from 0 upwards that no DMR NIC record holds; FindLong gives -1
        ' when no record has the value. UIDs 0, 1 and 3 in use give 2, and an empty table gives 0.
        ' A UID freed by deleting a NIC is handed out again.
        Dim result As Integer
        Dim nicUidField As Types.IdbField

        '============================================================================
        'find the next available DMR NIC UID
        '============================================================================
        nicUidField = provider.Items(DSDBM_DMR_NIC_ITEM).Fields("DSDBM_DMR_NETWORK_IDENTITY_CODES_UID")
        'be sure it starts looking at 0 !
        Do While nicUidField.FindLong(result) <> -1
            result += 1
        Loop

        Return result

    End Function

    ''' <summary>
    ''' Runs after the core has added a networks record. It gives the record a tracker id and label,
    ''' and adds one default record stamped with that id to each per-network table.
    ''' </summary>
    Public Function OnPostAddNetwork(ByVal objTier As Types.Itier) As Boolean

        Dim blnRetVal As Boolean
        Dim lngNewMptNetworkIdTracker As Integer
        Dim lngNewDmrNicUid As Integer
        Dim intRecNo As Integer
        Dim lngNewRec As Integer
        Dim objAlphaLabeUtil As clsAlphaLabelUtil
        Dim mptNetworksItem As Types.IdbItem

        blnRetVal = True

        ' The core has already appended the networks record, so the new network is the last
        ' record.
        mptNetworksItem = objTier.CurrentProvider.Items(DSDBM_MPT_NETWORKS_ITEM)

        '============================================================================
        'Get the new MPT Network record so we can reference it directly
        '============================================================================
        lngNewRec = mptNetworksItem.RecordCount

        'find a new unique network label number equivalent to the id_tracker
        lngNewMptNetworkIdTracker = objTier.CurrentProvider.Field("DSDBM_MPT_NETWORK_IDTRACKER").GetNextAvailableId(-1, -1)
        ' The tracker is set before the label, because the default label text is built from it.
        ' Every child record below is stamped with it.
        mptNetworksItem.Fields("DSDBM_MPT_NETWORK_IDTRACKER").ValueLong(lngNewRec) = lngNewMptNetworkIdTracker

        objAlphaLabeUtil = gobjLocalTier.AlphaLabelUtil
        mptNetworksItem.Fields("DSDBM_MPT_NETWORK_LABEL").ValueString(lngNewRec) = _
            objAlphaLabeUtil.GetNewLabel(lngNewRec, _
                                         objTier.CurrentProvider.Items(DSDBM_MPT_NETWORKS_ITEM), _
                                         objTier.Messenger.Translate(TerminalSupportSoftwareResources.Properties.Resources.Network_Tk0_, CStr(lngNewMptNetworkIdTracker)), _
                                         "DSDBM_MPT_NETWORK_LABEL", _
                                         TerminalSupportSoftwareResources.Properties.Resources.Network_Tk0_, _
                                         TerminalSupportSoftwareResources.Properties.Resources.Net_Tk0_, _
                                         lngNewMptNetworkIdTracker)

        mptNetworksItem = Nothing

        With objTier.CurrentProvider

            '============================================================================
            'Add a new record for every MPT table. We use records by network but all tables
            '* DSDBM_DMR_NIC_ITEM
            '* DSDBM_DMR_CHANNELS_ITEM
            '* DSDBM_DMR_NETWORK_PARAMS_ITEM
            '* DSDBM_DMR_DATA_PARAMS_ITEM
            '* DSDBM_MPT_CHANNELS_ITEM
            '* DSDBM_MPT_TRK_ITEM
            '* DSDBM_MPT_NETWORK_IDENTITY_ITEM
            '* DSDBM_MPT_NETWORK_PARAMS_ITEM
            '* DSDBM_MPT_HUNTING_PARAMETERS_ITEM
            '* DSDBM_MPT_DTMF_DIALLING_ITEM
            '* DSDBM_MPT_FLEET_ID_ITEM
            '* DSDBM_MPT_UNIT_ID_ITEM
            '* DSDBM_MPT_DATA_PARAMS_ITEM
            '* DSDBM_MPT_EXTERNAL_CALLS_ITEM
            '* DSDBM_MPT_CALL_OPTIONS_ITEM
            '* DSDBM_MPT_NORMAL_HUNT_CHANNELS_ITEM
            '* DSDBM_MPT_NIC_ITEM
            '* DSDBM_MPT_GROUPS_ITEM
            '============================================================================
            'AccessItemsByNetworkID

            If IsDMRTier(objTier.CurrentTierInfo.TierName) = True Then
                Dim dmrNicItem As Types.IdbItem
                dmrNicItem = .Items.Item(DSDBM_DMR_NIC_ITEM)
                ' The UID is chosen before the new NIC record is added, so the new record's own
                ' value plays no part in the search.
                lngNewDmrNicUid = FindNextAvailableDmrNicUid(objTier.CurrentProvider)
                intRecNo = dmrNicItem.AddRecord()
                dmrNicItem.Fields("DSDBM_DMR_NIC_NETWORK_ID").ValueLong(intRecNo) = lngNewMptNetworkIdTracker
                dmrNicItem.Fields("DSDBM_DMR_NETWORK_IDENTITY_CODES_UID").ValueLong(intRecNo) = lngNewDmrNicUid
                dmrNicItem = Nothing

                Dim dmrChannelsItem As Types.IdbItem
                dmrChannelsItem = .Items.Item(DSDBM_DMR_CHANNELS_ITEM)
                intRecNo = dmrChannelsItem.AddRecord()
                dmrChannelsItem.Fields("DSDBM_DMR_CHANNELS_NETWORK_ID").ValueLong(intRecNo) = lngNewMptNetworkIdTracker
                dmrChannelsItem = Nothing

                Dim dmrNetworkParamsItem As Types.IdbItem
                dmrNetworkParamsItem = .Items.Item(DSDBM_DMR_NETWORK_PARAMS_ITEM)
                intRecNo = dmrNetworkParamsItem.AddRecord()
                dmrNetworkParamsItem.Fields("DSDBM_DMR_NETWORK_PARAMS_NETWORK_ID").ValueLong(intRecNo) = lngNewMptNetworkIdTracker
                dmrNetworkParamsItem = Nothing

                Dim dmrDataParamsItem As Types.IdbItem
                dmrDataParamsItem = .Items.Item(DSDBM_DMR_DATA_PARAMS_ITEM)
                intRecNo = dmrDataParamsItem.AddRecord()
                dmrDataParamsItem.Fields("DSDBM_DMR_DATA_PARAMS_NETWORK_ID").ValueLong(intRecNo) = lngNewMptNetworkIdTracker
                dmrDataParamsItem = Nothing
            End If

            Dim mptChannelsItem As Types.IdbItem
            mptChannelsItem = .Items.Item(DSDBM_MPT_CHANNELS_ITEM)
            ' The MPT tables get a record on every tier; the DMR tables above get one only on a
            ' DMR tier.
            intRecNo = mptChannelsItem.AddRecord()
            mptChannelsItem.Fields("DSDBM_MPT_CHANNELS_NETWORK_ID").ValueLong(intRecNo) = lngNewMptNetworkIdTracker
            mptChannelsItem = Nothing

            Dim mptTrunkingItem As Types.IdbItem
            Dim values As Integer

            mptTrunkingItem = .Items.Item(DSDBM_MPT_TRK_ITEM)

            'Add the record first, then set the record number (new line, to avoid confusing the code analysis)
            intRecNo = mptTrunkingItem.AddRecord()
            'and now the values are correctly stored at the record number
            mptTrunkingItem.Fields("DSDBM_MPT_TRK_NETWORK_ID").ValueLong(intRecNo) = lngNewMptNetworkIdTracker

            ' The UI channel spacing fields hold text. The new record's default is read as a whole
            ' number and stored back through ConvertHzTokHz; Convert.ToInt32 throws if the text is
            ' not a number.
            values = System.Convert.ToInt32(mptTrunkingItem.Fields("DSDBM_MPT_TRK_RX_CHAN_SPACE_UI").ValueString(intRecNo))
            mptTrunkingItem.Fields("DSDBM_MPT_TRK_RX_CHAN_SPACE_UI").ValueString(intRecNo) = XpaCore.CommonGlobals.ConvertHzTokHz(values)

            values = System.Convert.ToInt32(mptTrunkingItem.Fields("DSDBM_MPT_TRK_TX_CHAN_SPACE_UI").ValueString(intRecNo))
            mptTrunkingItem.Fields("DSDBM_MPT_TRK_TX_CHAN_SPACE_UI").ValueString(intRecNo) = XpaCore.CommonGlobals.ConvertHzTokHz(values)

            mptTrunkingItem = Nothing

            Dim mptNetworkIdentityItem As Types.IdbItem
            mptNetworkIdentityItem = .Items.Item(DSDBM_MPT_NETWORK_IDENTITY_ITEM)
            intRecNo = mptNetworkIdentityItem.AddRecord()
            mptNetworkIdentityItem.Fields("DSDBM_MPT_NETWORK_IDENTITY_NETWORK_ID").ValueLong(intRecNo) = lngNewMptNetworkIdTracker
            mptNetworkIdentityItem = Nothing

            Dim mptNetworkParamsItem As Types.IdbItem
            mptNetworkParamsItem = .Items.Item(DSDBM_MPT_NETWORK_PARAMS_ITEM)
            intRecNo = mptNetworkParamsItem.AddRecord()
            mptNetworkParamsItem.Fields("DSDBM_MPT_NETWORK_PARAMS_NETWORK_ID").ValueLong(intRecNo) = lngNewMptNetworkIdTracker
            mptNetworkParamsItem = Nothing

            Dim mptHuntingParametersItem As Types.IdbItem
            mptHuntingParametersItem = .Items.Item(DSDBM_MPT_HUNTING_PARAMETERS_ITEM)
            intRecNo = mptHuntingParametersItem.AddRecord()
            mptHuntingParametersItem.Fields("DSDBM_MPT_HUNTING_PARAMETERS_NETWORK_ID").ValueLong(intRecNo) = lngNewMptNetworkIdTracker
            mptHuntingParametersItem = Nothing

            Dim mptDtmfDiallingItem As Types.IdbItem
            mptDtmfDiallingItem = .Items.Item(DSDBM_MPT_DTMF_DIALLING_ITEM)
            intRecNo = mptDtmfDiallingItem.AddRecord()
            mptDtmfDiallingItem.Fields("DSDBM_MPT_DTMF_DIALLING_NETWORK_ID").ValueLong(intRecNo) = lngNewMptNetworkIdTracker
            mptDtmfDiallingItem = Nothing

            Dim mptFleetIdItem As Types.IdbItem

            'Ensure that the MPT Fleet ID table is chosen (not MPT1327 table)
            mptFleetIdItem = .Items.Item(DSDBM_MPT_FLEET_ID_ITEM)
            intRecNo = mptFleetIdItem.AddRecord()
            mptFleetIdItem.Fields("DSDBM_MPT_FLEET_ID_NETWORK_ID").ValueLong(intRecNo) = lngNewMptNetworkIdTracker
            mptFleetIdItem = Nothing

            Dim mptUnitIdItem As Types.IdbItem

            'Ensure that the MPT Unit ID table is chosen (not MPT1327 table)
            mptUnitIdItem = .Items.Item(DSDBM_MPT_UNIT_ID_ITEM)
            intRecNo = mptUnitIdItem.AddRecord()
            mptUnitIdItem.Fields("DSDBM_MPT_UNIT_ID_NETWORK_ID").ValueLong(intRecNo) = lngNewMptNetworkIdTracker
            mptUnitIdItem = Nothing

            Dim mptDataParamsItem As Types.IdbItem
            mptDataParamsItem = .Items.Item(DSDBM_MPT_DATA_PARAMS_ITEM)
            intRecNo = mptDataParamsItem.AddRecord()
            mptDataParamsItem.Fields("DSDBM_MPT_DATA_PARAMS_NETWORK_ID").ValueLong(intRecNo) = lngNewMptNetworkIdTracker
            mptDataParamsItem = Nothing

            Dim mptExternalCallsItem As Types.IdbItem
            mptExternalCallsItem = .Items.Item(DSDBM_MPT_EXTERNAL_CALLS_ITEM)
            intRecNo = mptExternalCallsItem.AddRecord()
            mptExternalCallsItem.Fields("DSDBM_MPT_EXTERNAL_CALLS_NETWORK_ID").ValueLong(intRecNo) = lngNewMptNetworkIdTracker
            mptExternalCallsItem = Nothing

            Dim mptCallOptionsItem As Types.IdbItem
            mptCallOptionsItem = .Items.Item(DSDBM_MPT_CALL_OPTIONS_ITEM)
            intRecNo = mptCallOptionsItem.AddRecord()
            mptCallOptionsItem.Fields("DSDBM_MPT_CALL_OPTIONS_NETWORK_ID").ValueLong(intRecNo) = lngNewMptNetworkIdTracker
            mptCallOptionsItem = Nothing

            Dim mptNormalHuntChannelsItem As Types.IdbItem
            mptNormalHuntChannelsItem = .Items.Item(DSDBM_MPT_NORMAL_HUNT_CHANNELS_ITEM)
            intRecNo = mptNormalHuntChannelsItem.AddRecord()
            mptNormalHuntChannelsItem.Fields("DSDBM_MPT_NORMAL_HUNT_CHANNELS_NETWORK_ID").ValueLong(intRecNo) = lngNewMptNetworkIdTracker
            mptNormalHuntChannelsItem = Nothing

            Dim mptNICItem As Types.IdbItem
            mptNICItem = .Items.Item(DSDBM_MPT_NIC_ITEM)
            intRecNo = mptNICItem.AddRecord()
            mptNICItem.Fields("DSDBM_MPT_NIC_NETWORK_ID").ValueLong(intRecNo) = lngNewMptNetworkIdTracker
            mptNICItem = Nothing

            'IDM11177 no success to use Sdm String Manager on the current terminal
            'If the group zone workgroup is not present when create the network
            'then no group zone workgroup needed to be created.
            'because user won't able to use Sdm String Manager
            Dim isGroupZoneWrkgroupSupported As Boolean = False

            ' The flag is read from record 1 of item 148, and only when that field exists. Only a
            ' value of exactly 1 counts as enabled.
            If .Items.Item(148).Fields.Exists("DSDBM_MPT_USE_ZONE_WORKGROUP_UI") Then
                Dim useGroupZoneWrkgroupField As Types.IdbField = .Items.Item(148).Fields("DSDBM_MPT_USE_ZONE_WORKGROUP_UI")
                isGroupZoneWrkgroupSupported = useGroupZoneWrkgroupField.ValueLong(1) = 1
            End If

            ' A missing field or any value other than 1 adds the default group record for the new
            ' network.
            If isGroupZoneWrkgroupSupported = False Then
                Dim mptGroupsItem As Types.IdbItem
                mptGroupsItem = .Items.Item(DSDBM_MPT_GROUPS_ITEM)
                intRecNo = mptGroupsItem.AddRecord()
                mptGroupsItem.Fields("DSDBM_MPT_GROUPS_NETWORK_ID").ValueLong(intRecNo) = lngNewMptNetworkIdTracker
                mptGroupsItem = Nothing
            End If

            '============================================================================
            'Init scan labels ---- IDM04701 Supports upto 255 scan groups
            '============================================================================
            gobjLocalTier.MPTGroups.InitialiseScanGroupLabels(objTier, lngNewMptNetworkIdTracker)

        End With

        ' The return value is always True.
        Return blnRetVal

    End Function

    ''' <summary>
    ''' Completes a network copy made by the core. It gives the copy a new tracker id and label, and
    ''' duplicates every child table from the source network's id to the new one.
    ''' </summary>
    Public Function OnPostRepeatMPTNetwork(ByVal objTier As Types.Itier, ByVal lngRecordNr As Integer) As Boolean

        Dim blnRetVal As Boolean
        Dim lngOldMptNetworkIdTracker As Integer
        Dim lngNewMptNetworkIdTracker As Integer
        Dim objAlphaLabeUtil As clsAlphaLabelUtil
        Dim mptNetworksItem As Types.IdbItem

        blnRetVal = False

        With objTier.CurrentProvider

            ' The per-network handlers are run for network record 1 before the child tables are
            ' copied. At the end they run again for the copy.
            OnChangeMPTNetwork(objTier, 1)

            '============================================================================
            'Get the new MPT Network record so we can reference it directly
            '============================================================================
            lngOldMptNetworkIdTracker = .Items(DSDBM_MPT_NETWORK_IDTRACKER_ITEM).Fields("DSDBM_MPT_NETWORK_IDTRACKER").ValueLong(lngRecordNr - 1)

            mptNetworksItem = .Items(DSDBM_MPT_NETWORKS_ITEM)

            'find a new unique network label number equivalent to the id_tracker
            lngNewMptNetworkIdTracker = objTier.CurrentProvider.Field("DSDBM_MPT_NETWORK_IDTRACKER").GetNextAvailableId(-1, -1)
            ' The copy gets its own tracker id before any child table is repeated. Every repeated
            ' row below is stamped with this id, and the label is built from it.
            mptNetworksItem.Fields("DSDBM_MPT_NETWORK_IDTRACKER").ValueLong(lngRecordNr) = lngNewMptNetworkIdTracker

            objAlphaLabeUtil = gobjLocalTier.AlphaLabelUtil
            mptNetworksItem.Fields("DSDBM_MPT_NETWORK_LABEL").ValueString(lngRecordNr) = _
                objAlphaLabeUtil.GetNewLabel(lngRecordNr, _
                                             objTier.CurrentProvider.Items(DSDBM_MPT_NETWORKS_ITEM), _
                                             objTier.Messenger.Translate(TerminalSupportSoftwareResources.Properties.Resources.Network_Tk0_, CStr(lngNewMptNetworkIdTracker)), _
                                             "DSDBM_MPT_NETWORK_LABEL", _
                                             TerminalSupportSoftwareResources.Properties.Resources.Network_Tk0_, _
                                             TerminalSupportSoftwareResources.Properties.Resources.Net_Tk0_, _
                                             lngNewMptNetworkIdTracker)

            mptNetworksItem = Nothing

            '============================================================================
            'Add a new record for every MPT table. We use records by network but all tables
            '* DSDBM_MPT_CHANNELS_ITEM
            '* DSDBM_MPT_TRK_ITEM
            '* DSDBM_MPT_NETWORK_IDENTITY_ITEM
            '* DSDBM_MPT_NETWORK_PARAMS_ITEM
            '* DSDBM_MPT_HUNTING_PARAMETERS_ITEM
            '* DSDBM_MPT_DTMF_DIALLING_ITEM
            '* DSDBM_MPT_FLEET_ID_ITEM
            '* DSDBM_MPT1327_FLEET_ITEM
            '* DSDBM_MPT_UNIT_ID_ITEM
            '* DSDBM_MPT_DATA_PARAMS_ITEM
            '* DSDBM_MPT_EXTERNAL_CALLS_ITEM
            '* DSDBM_MPT_CALL_OPTIONS_ITEM
            '* DSDBM_MPT_NORMAL_HUNT_CHANNELS_ITEM
            '* DSDBM_MPT_NIC_ITEM
            '* DSDBM_DMR_NIC_ITEM
            '* DSDBM_DMR_CHANNELS_ITEM
            '* DSDBM_DMR_NETWORK_PARAMS_ITEM
            '* DSDBM_DMR_DATA_PARAMS_ITEM
            '============================================================================
            'AccessItemsByNetworkID

            RepeatRecordsByNetworkID(objTier, .Items.Item(DSDBM_MPT_CHANNELS_ITEM), "DSDBM_MPT_CHANNELS_NETWORK_ID", lngOldMptNetworkIdTracker, lngNewMptNetworkIdTracker, "")

            ' Each table keyed by network id is duplicated from the source id to the new one. A
            ' table left out of this list has no rows for the copy.
            RepeatRecordsByNetworkID(objTier, .Items.Item(DSDBM_MPT_TRK_ITEM), "DSDBM_MPT_TRK_NETWORK_ID", lngOldMptNetworkIdTracker, lngNewMptNetworkIdTracker, "")

            RepeatRecordsByNetworkID(objTier, .Items.Item(DSDBM_MPT_NETWORK_IDENTITY_ITEM), "DSDBM_MPT_NETWORK_IDENTITY_NETWORK_ID", lngOldMptNetworkIdTracker, lngNewMptNetworkIdTracker, "")

            RepeatRecordsByNetworkID(objTier, .Items.Item(DSDBM_MPT_NETWORK_PARAMS_ITEM), "DSDBM_MPT_NETWORK_PARAMS_NETWORK_ID", lngOldMptNetworkIdTracker, lngNewMptNetworkIdTracker, "")

            RepeatRecordsByNetworkID(objTier, .Items.Item(DSDBM_MPT_HUNTING_PARAMETERS_ITEM), "DSDBM_MPT_HUNTING_PARAMETERS_NETWORK_ID", lngOldMptNetworkIdTracker, lngNewMptNetworkIdTracker, "")

            RepeatRecordsByNetworkID(objTier, .Items.Item(DSDBM_MPT_DTMF_DIALLING_ITEM), "DSDBM_MPT_DTMF_DIALLING_NETWORK_ID", lngOldMptNetworkIdTracker, lngNewMptNetworkIdTracker, "")

            RepeatRecordsByNetworkID(objTier, .Items.Item(DSDBM_MPT_FLEET_ID_ITEM), "DSDBM_MPT_FLEET_ID_NETWORK_ID", lngOldMptNetworkIdTracker, lngNewMptNetworkIdTracker, "")

            RepeatRecordsByNetworkID(objTier, .Items.Item(DSDBM_MPT_UNIT_ID_ITEM), "DSDBM_MPT_UNIT_ID_NETWORK_ID", lngOldMptNetworkIdTracker, lngNewMptNetworkIdTracker, "")

            RepeatRecordsByNetworkID(objTier, .Items.Item(DSDBM_MPT_DATA_PARAMS_ITEM), "DSDBM_MPT_DATA_PARAMS_NETWORK_ID", lngOldMptNetworkIdTracker, lngNewMptNetworkIdTracker, "")

            RepeatRecordsByNetworkID(objTier, .Items.Item(DSDBM_MPT_EXTERNAL_CALLS_ITEM), "DSDBM_MPT_EXTERNAL_CALLS_NETWORK_ID", lngOldMptNetworkIdTracker, lngNewMptNetworkIdTracker, "")

            RepeatRecordsByNetworkID(objTier, .Items.Item(DSDBM_MPT_CALL_OPTIONS_ITEM), "DSDBM_MPT_CALL_OPTIONS_NETWORK_ID", lngOldMptNetworkIdTracker, lngNewMptNetworkIdTracker, "")

            RepeatRecordsByNetworkID(objTier, .Items.Item(DSDBM_MPT_NORMAL_HUNT_CHANNELS_ITEM), "DSDBM_MPT_NORMAL_HUNT_CHANNELS_NETWORK_ID", lngOldMptNetworkIdTracker, lngNewMptNetworkIdTracker, "")

            RepeatRecordsByNetworkID(objTier, .Items.Item(DSDBM_MPT_NIC_ITEM), "DSDBM_MPT_NIC_NETWORK_ID", lngOldMptNetworkIdTracker, lngNewMptNetworkIdTracker, "")

            ' Unlike OnPostAddNetwork, group records are copied whether or not the zone workgroup
            ' field is set.
            RepeatRecordsByNetworkID(objTier, .Items.Item(DSDBM_MPT_GROUPS_ITEM), "DSDBM_MPT_GROUPS_NETWORK_ID", lngOldMptNetworkIdTracker, lngNewMptNetworkIdTracker, "")

            RepeatRecordsByNetworkID(objTier, .Items.Item(DSDBM_MPT_GROUP_SCAN_LABELS_ITEM), "DSDBM_MPT_GROUP_SCAN_LABELS_NETWORK_ID", lngOldMptNetworkIdTracker, lngNewMptNetworkIdTracker, "")

            RepeatRecordsByNetworkID(objTier, .Items.Item(DSDBM_MPT_SDM_STRINGS_ITEM), "DSDBM_MPT_SDM_STRINGS_NETWORK_ID", lngOldMptNetworkIdTracker, lngNewMptNetworkIdTracker, "")

            RepeatRecordsByNetworkID(objTier, .Items.Item(DSDBM_MPT_PRESET_CALL_ITEM), "DSDBM_MPT_PRESET_CALL_NETWORK_ID", lngOldMptNetworkIdTracker, lngNewMptNetworkIdTracker, "")

            RepeatRecordsByNetworkID(objTier, .Items.Item(DSDBM_MPT_5_DIGIT_LOOKUP_ITEM), "DSDBM_MPT_5_DIGIT_LOOKUP_NETWORK_ID", lngOldMptNetworkIdTracker, lngNewMptNetworkIdTracker, "")

            RepeatRecordsByNetworkID(objTier, .Items.Item(DSDBM_MPT_ANN_FLEET_ITEM), "DSDBM_MPT_ANN_FLEET_NETWORK_ID", lngOldMptNetworkIdTracker, lngNewMptNetworkIdTracker, "")

            RepeatRecordsByNetworkID(objTier, .Items.Item(DSDBM_MPT_ANN_INTERFLEET_ITEM), "DSDBM_MPT_ANN_INTERFLEET_NETWORK_ID", lngOldMptNetworkIdTracker, lngNewMptNetworkIdTracker, "")

            RepeatRecordsByNetworkID(objTier, .Items.Item(DSDBM_MPT_ACQUISITION_AUTHORISATION_ITEM), "DSDBM_MPT_ACQUISITION_AUTHORISATION_NETWORK_ID", lngOldMptNetworkIdTracker, lngNewMptNetworkIdTracker, "")

            RepeatRecordsByNetworkID(objTier, .Items.Item(DSDBM_MPT_PREF_NDD_ITEM), "DSDBM_MPT_PREF_NDD_NETWORK_ID", lngOldMptNetworkIdTracker, lngNewMptNetworkIdTracker, "")

            '===============================================
            '================Status Message=================
            RepeatRecordsByNetworkID(objTier, .Items.Item(DSDBM_MPT_STATUS_MSGS_ITEM), "DSDBM_MPT_STATUS_MSGS_NETWORK_ID", lngOldMptNetworkIdTracker, lngNewMptNetworkIdTracker, "DSDBM_MPT_STATUS_IDTRACKER")

            '===============================================
            '================Preset Call====================
            RepeatRecordsByNetworkID(objTier, .Items.Item(DSDBM_MPT_CONV_CHANNELS_ITEM), "DSDBM_MPT_CONV_CHANNELS_NETWORK_ID", lngOldMptNetworkIdTracker, lngNewMptNetworkIdTracker, "DSDBM_MPT_PRESET_CALL_ID")

            If IsDMRTier(objTier.CurrentTierInfo.TierName) = True Then


                RepeatRecordsByNetworkID(objTier, .Items.Item(DSDBM_DMR_NIC_ITEM), "DSDBM_DMR_NIC_NETWORK_ID", lngOldMptNetworkIdTracker, lngNewMptNetworkIdTracker, "")
                RepeatRecordsByNetworkID(objTier, .Items.Item(DSDBM_DMR_CHANNELS_ITEM), "DSDBM_DMR_CHANNELS_NETWORK_ID", lngOldMptNetworkIdTracker, lngNewMptNetworkIdTracker, "")
                RepeatRecordsByNetworkID(objTier, .Items.Item(DSDBM_DMR_NETWORK_PARAMS_ITEM), "DSDBM_DMR_NETWORK_PARAMS_NETWORK_ID", lngOldMptNetworkIdTracker, lngNewMptNetworkIdTracker, "")
                RepeatRecordsByNetworkID(objTier, .Items.Item(DSDBM_DMR_DATA_PARAMS_ITEM), "DSDBM_DMR_DATA_PARAMS_NETWORK_ID", lngOldMptNetworkIdTracker, lngNewMptNetworkIdTracker, "")

                RepeatRecordsByNetworkID(objTier, .Items.Item(DSDBM_MPT1327_FLEET_ITEM), "DSDBM_MPT1327_FLEET_NETWORK_ID", lngOldMptNetworkIdTracker, lngNewMptNetworkIdTracker, "")

                ' This step must follow the DMR NIC repeat above, because it works on the copied
                ' NIC rows found by the new network id.
                ValidateRepeatedNicRecords(objTier, lngNewMptNetworkIdTracker)
            Else
                RepeatRecordsByNetworkID(objTier, .Items.Item(DSDBM_MPT_NON_APPLICABLE_CHANS_ITEM), "DSDBM_MPT_NON_APPLICABLE_CHANS_NETWORK_ID", lngOldMptNetworkIdTracker, lngNewMptNetworkIdTracker, "")
            End If

        End With 'objTier.CurrentProvider

        OnChangeMPTNetwork(objTier, lngRecordNr)

        blnRetVal = True

        Return blnRetVal

    End Function

    Private Sub ValidateRepeatedNicRecords(ByVal objTier As Types.Itier, ByVal lngNewMPTNetworkID As Integer)
        '*************************************
        '*  Change of new dmrnic ids  
        '*
        '*  for every dmr nic newly copied, 
        '*  create  another record in the dmrnic table
        '*  for the new network id and change 
        '*  the copied uid from the old uid to the
        '*  new uid
        '*  for every dmr nic we need to change the old uid to a new uid, 
        '*  and fix that in the acq auth and site pref by nic uid, so 
        '*  that the newly copied nic records do not mistakenly change the 
        '*  other mpt nets' acq auths
        '*  and site prefs
        '*  the uid is a field in the dmrnic table
        '============================================================================
        Dim lngCounter As Integer
        Dim lngOldNICUid As Integer
        Dim lngNewNICUid As Integer
        Dim aryRecordNumbers() As Integer

        With objTier.CurrentProvider

            '============================================================================
            '//Find out whether there are DMR NIC records present for the 
            '//latest copy  with the MPT NIC Network ID
            'With MatchingValues, all matching records are returned

            Dim aryNewMPTNetworkID(0) As Integer
            ' GetMatchingValuesListLong takes its search values as an array, so the single id is
            ' wrapped in a one-element array.
            aryNewMPTNetworkID(0) = lngNewMPTNetworkID

            ' The lookup is done on the new network id, so only the freshly copied NIC rows are
            ' touched. When none match, nothing changes.
            If .Items(DSDBM_DMR_NIC_ITEM).GetMatchingValuesListLong("DSDBM_DMR_NIC_NETWORK_ID", aryNewMPTNetworkID, aryRecordNumbers) Then
                For lngCounter = 0 To VB6ArrayMethods.UBound6(aryRecordNumbers, 1)
                    lngOldNICUid = .Items(DSDBM_DMR_NIC_ITEM).Fields("DSDBM_DMR_NETWORK_IDENTITY_CODES_UID").ValueLong(aryRecordNumbers(lngCounter))
                    ' Right after the repeat, the copied NIC rows still carry the source network's
                    ' UIDs. Each copy is given the lowest UID not yet in use.
                    lngNewNICUid = FindNextAvailableDmrNicUid(objTier.CurrentProvider)

                    ' The new UID is written before the next pass. The next
                    ' FindNextAvailableDmrNicUid call then sees it as taken, and every copy gets
                    ' its own UID. The acquisition authorisation and site preference rows of the
                    ' old UID are then duplicated under the new UID. The source network keeps its
                    ' own rows.
                    .Items(DSDBM_DMR_NIC_ITEM).Fields("DSDBM_DMR_NETWORK_IDENTITY_CODES_UID").ValueLong(aryRecordNumbers(lngCounter)) = lngNewNICUid

                    ' change all the acq auths for the old dmrnic to the new dmrnic by uid
                    RepeatRecordsByNetworkID(objTier, .Items(DSDBM_DMR_ACQ_AUTH_ITEM), "DSDBM_DMR_ACQ_AUTH_NIC_UID", lngOldNICUid, lngNewNICUid, "")

                    ' change all the site pref for the old dmr nic to the new dmrnic by uid
                    RepeatRecordsByNetworkID(objTier, .Items(DSDBM_DMR_SITE_PREFERENCE_ITEM), "DSDBM_DMR_SITE_PREFERENCE_NIC_UID", lngOldNICUid, lngNewNICUid, "")

                Next

            End If

        End With


    End Sub

    ''' <summary>
    ''' Empties every table row that belongs to the network at lngRecordNr, then moves the selection
    ''' to a neighbouring network. The return value is always True.
    ''' </summary>
    Public Function OnDeleteMPTNetwork(ByVal objTier As Types.Itier, ByVal lngRecordNr As Integer) As Boolean

        Dim blnRetVal As Boolean
        Dim lngMptNetworkIdTracker As Integer
        Dim lngCount As Integer

        blnRetVal = True

        ' The tracker is read from lngRecordNr before anything is emptied, and every filter below
        ' uses it.
        With objTier.CurrentProvider

            '============================================================================
            '//Get the new MPT Network record so we can reference it directly
            '============================================================================
            lngMptNetworkIdTracker = .Items(DSDBM_MPT_NETWORK_IDTRACKER_ITEM).Fields("DSDBM_MPT_NETWORK_IDTRACKER").ValueLong(lngRecordNr)

            '============================================================================
            'Empty the records for every MPT table. 
            '* DSDBM_MPT_CHANNELS_ITEM
            '* DSDBM_MPT_TRK_ITEM
            '* DSDBM_MPT_NETWORK_IDENTITY_ITEM
            '* DSDBM_MPT_NETWORK_PARAMS_ITEM
            '* DSDBM_MPT_HUNTING_PARAMETERS_ITEM
            '* DSDBM_MPT_DTMF_DIALLING_ITEM
            '* DSDBM_MPT_FLEET_ID_ITEM
            '* DSDBM_MPT1327_FLEET_ITEM
            '* DSDBM_MPT_UNIT_ID_ITEM
            '* DSDBM_MPT_DATA_PARAMS_ITEM
            '* DSDBM_MPT_EXTERNAL_CALLS_ITEM
            '* DSDBM_MPT_CALL_OPTIONS_ITEM
            '* DSDBM_MPT_NIC_ITEM
            '* DSDBM_MPT_NORMAL_HUNT_CHANNELS_ITEM
            '* DSDBM_DMR_NIC_ITEM
            '* DSDBM_DMR_CHANNELS_ITEM
            '* DSDBM_DMR_NETWORK_PARAMS_ITEM
            '* DSDBM_DMR_DATA_PARAMS_ITEM
            '============================================================================
            'AccessItemsByNetworkID
            .Items.Item(DSDBM_MPT_CHANNELS_ITEM).EmptyItemByFilterLong("DSDBM_MPT_CHANNELS_NETWORK_ID", lngMptNetworkIdTracker, True)

            .Items.Item(DSDBM_MPT_NETWORK_IDENTITY_ITEM).EmptyItemByFilterLong("DSDBM_MPT_NETWORK_IDENTITY_NETWORK_ID", lngMptNetworkIdTracker, True)

            .Items.Item(DSDBM_MPT_NETWORK_PARAMS_ITEM).EmptyItemByFilterLong("DSDBM_MPT_NETWORK_PARAMS_NETWORK_ID", lngMptNetworkIdTracker, True)

            .Items.Item(DSDBM_MPT_HUNTING_PARAMETERS_ITEM).EmptyItemByFilterLong("DSDBM_MPT_HUNTING_PARAMETERS_NETWORK_ID", lngMptNetworkIdTracker, True)

            .Items.Item(DSDBM_MPT_DTMF_DIALLING_ITEM).EmptyItemByFilterLong("DSDBM_MPT_DTMF_DIALLING_NETWORK_ID", lngMptNetworkIdTracker, True)


            .Items.Item(DSDBM_MPT_FLEET_ID_ITEM).EmptyItemByFilterLong("DSDBM_MPT_FLEET_ID_NETWORK_ID", lngMptNetworkIdTracker, True)

            .Items.Item(DSDBM_MPT_UNIT_ID_ITEM).EmptyItemByFilterLong("DSDBM_MPT_UNIT_ID_NETWORK_ID", lngMptNetworkIdTracker, True)

            .Items.Item(DSDBM_MPT_DATA_PARAMS_ITEM).EmptyItemByFilterLong("DSDBM_MPT_DATA_PARAMS_NETWORK_ID", lngMptNetworkIdTracker, True)

            .Items.Item(DSDBM_MPT_EXTERNAL_CALLS_ITEM).EmptyItemByFilterLong("DSDBM_MPT_EXTERNAL_CALLS_NETWORK_ID", lngMptNetworkIdTracker, True)

            .Items.Item(DSDBM_MPT_CALL_OPTIONS_ITEM).EmptyItemByFilterLong("DSDBM_MPT_CALL_OPTIONS_NETWORK_ID", lngMptNetworkIdTracker, True)

            .Items.Item(DSDBM_MPT_TRK_ITEM).EmptyItemByFilterLong("DSDBM_MPT_TRK_NETWORK_ID", lngMptNetworkIdTracker, True)
            ' Main and ADDITIONAL tables are emptied by the same network id field. The list has to
            ' stay in step with OnChangeMPTNetworkID and OnPostRepeatMPTNetwork.
            .Items.Item(DSDBM_MPT_TRK_ADDITONAL_ITEM).EmptyItemByFilterLong("DSDBM_MPT_TRK_NETWORK_ID", lngMptNetworkIdTracker, True)

            .Items.Item(DSDBM_MPT_NIC_ITEM).EmptyItemByFilterLong("DSDBM_MPT_NIC_NETWORK_ID", lngMptNetworkIdTracker, True)
            ' Item 1145 is emptied by the same NIC network id field as the NIC table above.
            .Items.Item(1145).EmptyItemByFilterLong("DSDBM_MPT_NIC_NETWORK_ID", lngMptNetworkIdTracker, True)

            .Items.Item(DSDBM_MPT_NORMAL_HUNT_CHANNELS_ITEM).EmptyItemByFilterLong("DSDBM_MPT_NORMAL_HUNT_CHANNELS_NETWORK_ID", lngMptNetworkIdTracker, True)
            .Items.Item(DSDBM_MPT_NORMAL_HUNT_CHANNELS_ADDITIONAL_ITEM).EmptyItemByFilterLong("DSDBM_MPT_NORMAL_HUNT_CHANNELS_NETWORK_ID", lngMptNetworkIdTracker, True)

            .Items.Item(DSDBM_MPT_SDM_STRINGS_ITEM).EmptyItemByFilterLong("DSDBM_MPT_SDM_STRINGS_NETWORK_ID", lngMptNetworkIdTracker, True)
            .Items.Item(DSDBM_MPT_SDM_STRING_LOOK_UP_ITEM).EmptyItemByFilterLong("DSDBM_MPT_SDM_STRINGS_NETWORK_ID", lngMptNetworkIdTracker, True)

            .Items.Item(DSDBM_MPT_ANN_FLEET_ITEM).EmptyItemByFilterLong("DSDBM_MPT_ANN_FLEET_NETWORK_ID", lngMptNetworkIdTracker, True)
            .Items.Item(DSDBM_MPT_ANN_FLEET_ADDITIONAL_ITEM).EmptyItemByFilterLong("DSDBM_MPT_ANN_FLEET_NETWORK_ID", lngMptNetworkIdTracker, True)

            .Items.Item(DSDBM_MPT_ANN_INTERFLEET_ITEM).EmptyItemByFilterLong("DSDBM_MPT_ANN_INTERFLEET_NETWORK_ID", lngMptNetworkIdTracker, True)
            .Items.Item(DSDBM_MPT_ANN_INTERFLEET_ADDITIONAL_ITEM).EmptyItemByFilterLong("DSDBM_MPT_ANN_INTERFLEET_NETWORK_ID", lngMptNetworkIdTracker, True)

            .Items.Item(DSDBM_MPT_GROUPS_ITEM).EmptyItemByFilterLong("DSDBM_MPT_GROUPS_NETWORK_ID", lngMptNetworkIdTracker, True)
            .Items.Item(DSDBM_MPT_GROUPS_ADDITIONAL_ITEM).EmptyItemByFilterLong("DSDBM_MPT_GROUPS_NETWORK_ID", lngMptNetworkIdTracker, True)

            .Items.Item(DSDBM_MPT_ACQUISITION_AUTHORISATION_ITEM).EmptyItemByFilterLong("DSDBM_MPT_ACQUISITION_AUTHORISATION_NETWORK_ID", lngMptNetworkIdTracker, True)
            .Items.Item(DSDBM_MPT_ACQUISITION_AUTHORISATION_ADDITIONAL_ITEM).EmptyItemByFilterLong("DSDBM_MPT_ACQUISITION_AUTHORISATION_NETWORK_ID", lngMptNetworkIdTracker, True)

            .Items.Item(DSDBM_MPT_PREF_NDD_ITEM).EmptyItemByFilterLong("DSDBM_MPT_PREF_NDD_NETWORK_ID", lngMptNetworkIdTracker, True)
            .Items.Item(DSDBM_MPT_PREF_NDD_ADDITIONAL_ITEM).EmptyItemByFilterLong("DSDBM_MPT_PREF_NDD_NETWORK_ID", lngMptNetworkIdTracker, True)

            .Items.Item(DSDBM_MPT_STATUS_MSGS_ITEM).EmptyItemByFilterLong("DSDBM_MPT_STATUS_MSGS_NETWORK_ID", lngMptNetworkIdTracker, True)
            .Items.Item(DSDBM_MPT_STATUS_MSGS_ADDITIONAL_ITEM).EmptyItemByFilterLong("DSDBM_MPT_STATUS_MSGS_NETWORK_ID", lngMptNetworkIdTracker, True)

            .Items.Item(DSDBM_MPT_PRESET_CALL_ITEM).EmptyItemByFilterLong("DSDBM_MPT_PRESET_CALL_NETWORK_ID", lngMptNetworkIdTracker, True)
            .Items.Item(DSDBM_MPT_PRESET_CALL_ADDITIONAL_ITEM).EmptyItemByFilterLong("DSDBM_MPT_PRESET_CALL_NETWORK_ID", lngMptNetworkIdTracker, True)

            .Items.Item(DSDBM_MPT_5_DIGIT_LOOKUP_ITEM).EmptyItemByFilterLong("DSDBM_MPT_5_DIGIT_LOOKUP_NETWORK_ID", lngMptNetworkIdTracker, True)
            .Items.Item(DSDBM_MPT_5_DIGIT_LOOKUP_ADDITIONAL_ITEM).EmptyItemByFilterLong("DSDBM_MPT_5_DIGIT_LOOKUP_NETWORK_ID", lngMptNetworkIdTracker, True)


            .Items.Item(DSDBM_MPT_CONV_CHANNELS_ITEM).EmptyItemByFilterLong("DSDBM_MPT_CONV_CHANNELS_NETWORK_ID", lngMptNetworkIdTracker, True)
            .Items.Item(DSDBM_MPT_CONV_CHANNELS_ADDITIONAL_ITEM).EmptyItemByFilterLong("DSDBM_MPT_CONV_CHANNELS_NETWORK_ID", lngMptNetworkIdTracker, True)

            .Items.Item(DSDBM_MPT_GROUP_SCAN_LABELS_ITEM).EmptyItemByFilterLong("DSDBM_MPT_GROUP_SCAN_LABELS_NETWORK_ID", lngMptNetworkIdTracker, True)
            .Items.Item(DSDBM_MPT_GROUP_SCAN_LABELS_ADDITIONAL_ITEM).EmptyItemByFilterLong("DSDBM_MPT_GROUP_SCAN_LABELS_NETWORK_ID", lngMptNetworkIdTracker, True)

            If IsDMRTier(objTier.CurrentTierInfo.TierName) = True Then

                '============================================================================
                '//we now have to delete the copied acq auths and site prefs of the NIC, 
                '//if the copy of the NIC is deleted
                'We need a special handling for the NICS each record of which holds a lot of information 
                'like acq auths and site prefs which need to be manually
                'deleted, before a simple deletion of the record so that the foreign key constraints can be
                'dealt with correctly
                For lngCount = 1 To .Items.Item(DSDBM_DMR_NIC_ITEM).RecordCount
                    ' OnDeleteDmrNic reads the UID from this NIC record, so this loop has to run
                    ' before the DMR NIC table is emptied below.
                    If .Items.Item(DSDBM_DMR_NIC_ITEM).Fields("DSDBM_DMR_NIC_NETWORK_ID").ValueLong(lngCount) = lngMptNetworkIdTracker Then
                        OnDeleteDmrNic(objTier, DSDBM_DMR_NIC_ITEM, lngCount)
                    End If
                Next lngCount
                '============================================================================
                .Items.Item(DSDBM_DMR_NIC_ITEM).EmptyItemByFilterLong("DSDBM_DMR_NIC_NETWORK_ID", lngMptNetworkIdTracker, True)
                ' Emptied only after the loop above has removed the acquisition authorisation and
                ' site preference rows belonging to each NIC's UID.
                .Items.Item(DSDBM_DMR_NIC_ADDITIONAL_ITEM).EmptyItemByFilterLong("DSDBM_DMR_NIC_NETWORK_ID", lngMptNetworkIdTracker, True)
                .Items.Item(DSDBM_DMR_CHANNELS_ITEM).EmptyItemByFilterLong("DSDBM_DMR_CHANNELS_NETWORK_ID", lngMptNetworkIdTracker, True)
                .Items.Item(DSDBM_DMR_NETWORK_PARAMS_ITEM).EmptyItemByFilterLong("DSDBM_DMR_NETWORK_PARAMS_NETWORK_ID", lngMptNetworkIdTracker, True)
                .Items.Item(DSDBM_DMR_DATA_PARAMS_ITEM).EmptyItemByFilterLong("DSDBM_DMR_DATA_PARAMS_NETWORK_ID", lngMptNetworkIdTracker, True)

                .Items.Item(DSDBM_MPT1327_FLEET_ITEM).EmptyItemByFilterLong("DSDBM_MPT1327_FLEET_NETWORK_ID", lngMptNetworkIdTracker, True)
            Else
                ' On a non-DMR tier the non-applicable channel tables are emptied instead of the
                ' DMR tables.
                .Items.Item(DSDBM_MPT_NON_APPLICABLE_CHANS_ITEM).EmptyItemByFilterLong("DSDBM_MPT_NON_APPLICABLE_CHANS_NETWORK_ID", lngMptNetworkIdTracker, True)
                .Items.Item(DSDBM_MPT_NON_APPLICABLE_CHANS_ADDITIONAL_ITEM).EmptyItemByFilterLong("DSDBM_MPT_NON_APPLICABLE_CHANS_NETWORK_ID", lngMptNetworkIdTracker, True)
            End If

            'Remove invalid PTT, PB, HHM and PB Emergency keys when MPT Network deleted. 
            gobjLocalTier.KeySettings.RemoveInvalidMptEmergencyKeys(objTier)

            'update the mpt emergency tables
            If lngRecordNr >= .Items.Item(DSDBM_MPT_NETWORKS_ITEM).RecordCount Then
                ' The selection moves to a neighbour of the deleted record: the previous one when
                ' lngRecordNr is at or past RecordCount, otherwise the next one. With RecordCount
                ' 3, record 3 moves to 2 and record 1 moves to 2. With RecordCount 1, record 1
                ' moves to 0, and OnChangeMPTNetwork returns at once for 0.
                lngRecordNr = lngRecordNr - 1
            Else
                lngRecordNr = lngRecordNr + 1
            End If

            OnChangeMPTNetwork(objTier, lngRecordNr)

        End With 'objTier.CurrentProvider

        Return blnRetVal

    End Function

    ''' <summary>
    ''' Removes the acquisition authorisation and site preference rows, main and ADDITIONAL, that
    ''' refer to the NIC's UID. lngItemNumber tells which item the UID is read from. The NIC record
    ''' itself stays. The return value is always True.
    ''' </summary>
    Public Function OnDeleteDmrNic(ByVal objTier As Types.Itier, ByVal lngItemNumber As Integer, ByVal lngRecordNr As Integer) As Boolean

        Dim blnRetVal As Boolean
        Dim lngDmrNicUid As Integer

        blnRetVal = True

        With objTier.CurrentProvider

            '============================================================================
            '//Get the UID of the DMR NIC record
            '============================================================================
            lngDmrNicUid = .Items(lngItemNumber).Fields("DSDBM_DMR_NETWORK_IDENTITY_CODES_UID").ValueLong(lngRecordNr)

            '============================================================================
            '//delete all the acq auths with the given NIC number, 
            '//delete the site prefs with the same nic number 
            .Items.Item(DSDBM_DMR_ACQ_AUTH_ITEM).EmptyItemByFilterLong("DSDBM_DMR_ACQ_AUTH_NIC_UID", lngDmrNicUid, True)
            .Items.Item(DSDBM_DMR_ACQ_AUTH_ADDITIONAL_ITEM).EmptyItemByFilterLong("DSDBM_DMR_ACQ_AUTH_NIC_UID", lngDmrNicUid, True)
            .Items.Item(DSDBM_DMR_SITE_PREFERENCE_ITEM).EmptyItemByFilterLong("DSDBM_DMR_SITE_PREFERENCE_NIC_UID", lngDmrNicUid, True)
            .Items.Item(DSDBM_DMR_SITE_PREFERENCE_ADDITIONAL_ITEM).EmptyItemByFilterLong("DSDBM_DMR_SITE_PREFERENCE_NIC_UID", lngDmrNicUid, True)
            '============================================================================

        End With 'objTier.CurrentProvider

        Return blnRetVal
    End Function

    Public Function OnChangeMPTNetwork(ByVal objTier As Types.Itier, _
                                       ByVal lngNewMPTNetworkRec As Integer) As Boolean

        Dim blnRetVal As Boolean
        Dim lngMptNetworkID As Integer
        Dim blnIsDmr As Boolean


        ' Record 0 means there is no network to switch to, for example after the only network was
        ' deleted. No handler is notified.
        If lngNewMPTNetworkRec = 0 Then
            Return True
        End If

        blnIsDmr = IsDMRTier(objTier.CurrentTierInfo.TierName)

        ' The handlers get the tracker id, not the record number. Only FleetIdentity and MPTGroups
        ' also receive the record.
        lngMptNetworkID = objTier.CurrentProvider.Items.Item(DSDBM_MPT_NETWORK_IDTRACKER_ITEM).Fields("DSDBM_MPT_NETWORK_IDTRACKER").ValueLong(lngNewMPTNetworkRec)

        ' A False result from this handler, or from the three after it, stops the chain. The
        ' handlers after a failing one are not run. DataParams and the handlers after
        ' FleetIdentity cannot stop the chain.
        blnRetVal = gobjLocalTier.MPTConventionalChannels.OnChangeMPTNetwork(objTier, lngMptNetworkID)
        If blnRetVal = False Then
            Return False
        End If

        blnRetVal = gobjLocalTier.Acquisition.OnChangeMPTNetwork(objTier, lngMptNetworkID)
        If blnRetVal = False Then
            Return False
        End If

        blnRetVal = gobjLocalTier.TrunkedChannelBlocks.OnChangeMPTNetwork(objTier, lngMptNetworkID)
        If blnRetVal = False Then
            Return False
        End If

        blnRetVal = gobjLocalTier.MPTNetworks.OnChangeMPTNetwork(objTier, lngMptNetworkID, blnIsDmr)
        If blnRetVal = False Then
            Return False
        End If

        blnRetVal = gobjLocalTier.MPTHuntingParams.OnChangeMPTNetwork(objTier, lngMptNetworkID, blnIsDmr)
        If blnRetVal = False Then
            Return False
        End If

        gobjLocalTier.DataParams.OnChangeMPTNetwork(objTier, lngMptNetworkID)

        ' This assignment replaces the DataParams result, so only FleetIdentity decides whether to
        ' stop at this point.
        blnRetVal = gobjLocalTier.FleetIdentity.OnChangeMPTNetwork(objTier, lngMptNetworkID, lngNewMPTNetworkRec, blnIsDmr)
        If blnRetVal = False Then
            Return False
        End If

        gobjLocalTier.MPTStatusMsg.OnChangeMPTNetwork(objTier, lngMptNetworkID)

        gobjLocalTier.FiveDigitLookup.OnChangeMPTNetwork(objTier, lngMptNetworkID)

        gobjLocalTier.MPTPresetCalls.OnChangeMPTNetwork(objTier, lngMptNetworkID)

        gobjLocalTier.ANNInterfleet.OnChangeMPTNetwork(objTier, lngMptNetworkID)

        gobjLocalTier.MPTGroups.OnChangeMPTNetwork(objTier, lngMptNetworkID, lngNewMPTNetworkRec)

        'success path
        Return True

    End Function
    Public Function OnChangeMPTNetworkID(ByVal objTier As Types.Itier, _
                                         ByVal lngNewMPTNetworkID As Integer, _
                                         ByVal lngRec As Integer) As Boolean

        Dim lngOldMptNetworkID As Integer

        ' The old id is taken from the tracker field, so this has to run while the record still
        ' holds the old value. This method does not write the new tracker.
        lngOldMptNetworkID = objTier.CurrentProvider.Items(DSDBM_MPT_NETWORK_IDTRACKER_ITEM).Fields("DSDBM_MPT_NETWORK_IDTRACKER").ValueLong(lngRec)

        ' The return value is always True.
        OnChangeMPTNetworkID = True

        With objTier.CurrentProvider

            ' Main and ADDITIONAL tables are renumbered together. Every table keyed by network id
            ' needs an entry here; a table left out keeps the old id and no longer follows its
            ' network.
            .Items(DSDBM_MPT_TRK_ITEM).Fields("DSDBM_MPT_TRK_NETWORK_ID").ReplaceLong(lngOldMptNetworkID, lngNewMPTNetworkID)
            .Items(DSDBM_MPT_TRK_ADDITONAL_ITEM).Fields("DSDBM_MPT_TRK_NETWORK_ID").ReplaceLong(lngOldMptNetworkID, lngNewMPTNetworkID)
            .Items(DSDBM_MPT_CHANNELS_ITEM).Fields("DSDBM_MPT_CHANNELS_NETWORK_ID").ReplaceLong(lngOldMptNetworkID, lngNewMPTNetworkID)
            .Items(DSDBM_MPT_NETWORK_IDENTITY_ITEM).Fields("DSDBM_MPT_NETWORK_IDENTITY_NETWORK_ID").ReplaceLong(lngOldMptNetworkID, lngNewMPTNetworkID)

            .Items(DSDBM_MPT_NIC_ITEM).Fields("DSDBM_MPT_NIC_NETWORK_ID").ReplaceLong(lngOldMptNetworkID, lngNewMPTNetworkID)
            ' Item 1145 uses the same DSDBM_MPT_NIC_NETWORK_ID field name as the NIC table. It is
            ' renumbered here and emptied in OnDeleteMPTNetwork alongside it.
            .Items(1145).Fields("DSDBM_MPT_NIC_NETWORK_ID").ReplaceLong(lngOldMptNetworkID, lngNewMPTNetworkID)

            .Items(DSDBM_MPT_NETWORK_PARAMS_ITEM).Fields("DSDBM_MPT_NETWORK_PARAMS_NETWORK_ID").ReplaceLong(lngOldMptNetworkID, lngNewMPTNetworkID)
            .Items(DSDBM_MPT_HUNTING_PARAMETERS_ITEM).Fields("DSDBM_MPT_HUNTING_PARAMETERS_NETWORK_ID").ReplaceLong(lngOldMptNetworkID, lngNewMPTNetworkID)
            .Items(DSDBM_MPT_NORMAL_HUNT_CHANNELS_ITEM).Fields("DSDBM_MPT_NORMAL_HUNT_CHANNELS_NETWORK_ID").ReplaceLong(lngOldMptNetworkID, lngNewMPTNetworkID)
            .Items(DSDBM_MPT_NORMAL_HUNT_CHANNELS_ADDITIONAL_ITEM).Fields("DSDBM_MPT_NORMAL_HUNT_CHANNELS_NETWORK_ID").ReplaceLong(lngOldMptNetworkID, lngNewMPTNetworkID)
            .Items(DSDBM_MPT_DTMF_DIALLING_ITEM).Fields("DSDBM_MPT_DTMF_DIALLING_NETWORK_ID").ReplaceLong(lngOldMptNetworkID, lngNewMPTNetworkID)


            .Items(DSDBM_MPT_SDM_STRINGS_ITEM).Fields("DSDBM_MPT_SDM_STRINGS_NETWORK_ID").ReplaceLong(lngOldMptNetworkID, lngNewMPTNetworkID)
            .Items(DSDBM_MPT_SDM_STRING_LOOK_UP_ITEM).Fields("DSDBM_MPT_SDM_STRINGS_NETWORK_ID").ReplaceLong(lngOldMptNetworkID, lngNewMPTNetworkID)

            .Items(DSDBM_MPT_FLEET_ID_ITEM).Fields("DSDBM_MPT_FLEET_ID_NETWORK_ID").ReplaceLong(lngOldMptNetworkID, lngNewMPTNetworkID)

            .Items(DSDBM_MPT_ANN_FLEET_ITEM).Fields("DSDBM_MPT_ANN_FLEET_NETWORK_ID").ReplaceLong(lngOldMptNetworkID, lngNewMPTNetworkID)
            .Items(DSDBM_MPT_ANN_FLEET_ADDITIONAL_ITEM).Fields("DSDBM_MPT_ANN_FLEET_NETWORK_ID").ReplaceLong(lngOldMptNetworkID, lngNewMPTNetworkID)

            .Items(DSDBM_MPT_ANN_INTERFLEET_ITEM).Fields("DSDBM_MPT_ANN_INTERFLEET_NETWORK_ID").ReplaceLong(lngOldMptNetworkID, lngNewMPTNetworkID)
            .Items(DSDBM_MPT_ANN_INTERFLEET_ADDITIONAL_ITEM).Fields("DSDBM_MPT_ANN_INTERFLEET_NETWORK_ID").ReplaceLong(lngOldMptNetworkID, lngNewMPTNetworkID)

            .Items(DSDBM_MPT_UNIT_ID_ITEM).Fields("DSDBM_MPT_UNIT_ID_NETWORK_ID").ReplaceLong(lngOldMptNetworkID, lngNewMPTNetworkID)
            .Items(DSDBM_MPT_GROUPS_ITEM).Fields("DSDBM_MPT_GROUPS_NETWORK_ID").ReplaceLong(lngOldMptNetworkID, lngNewMPTNetworkID)
            .Items(DSDBM_MPT_GROUPS_ADDITIONAL_ITEM).Fields("DSDBM_MPT_GROUPS_NETWORK_ID").ReplaceLong(lngOldMptNetworkID, lngNewMPTNetworkID)

            .Items(DSDBM_MPT_ACQUISITION_AUTHORISATION_ITEM).Fields("DSDBM_MPT_ACQUISITION_AUTHORISATION_NETWORK_ID").ReplaceLong(lngOldMptNetworkID, lngNewMPTNetworkID)
            .Items(DSDBM_MPT_ACQUISITION_AUTHORISATION_ADDITIONAL_ITEM).Fields("DSDBM_MPT_ACQUISITION_AUTHORISATION_NETWORK_ID").ReplaceLong(lngOldMptNetworkID, lngNewMPTNetworkID)

            .Items(DSDBM_MPT_PREF_NDD_ITEM).Fields("DSDBM_MPT_PREF_NDD_NETWORK_ID").ReplaceLong(lngOldMptNetworkID, lngNewMPTNetworkID)
            .Items(DSDBM_MPT_PREF_NDD_ADDITIONAL_ITEM).Fields("DSDBM_MPT_PREF_NDD_NETWORK_ID").ReplaceLong(lngOldMptNetworkID, lngNewMPTNetworkID)

            .Items(DSDBM_MPT_DATA_PARAMS_ITEM).Fields("DSDBM_MPT_DATA_PARAMS_NETWORK_ID").ReplaceLong(lngOldMptNetworkID, lngNewMPTNetworkID)

            .Items(DSDBM_MPT_STATUS_MSGS_ITEM).Fields("DSDBM_MPT_STATUS_MSGS_NETWORK_ID").ReplaceLong(lngOldMptNetworkID, lngNewMPTNetworkID)
            .Items(DSDBM_MPT_STATUS_MSGS_ADDITIONAL_ITEM).Fields("DSDBM_MPT_STATUS_MSGS_NETWORK_ID").ReplaceLong(lngOldMptNetworkID, lngNewMPTNetworkID)

            .Items(DSDBM_MPT_PRESET_CALL_ITEM).Fields("DSDBM_MPT_PRESET_CALL_NETWORK_ID").ReplaceLong(lngOldMptNetworkID, lngNewMPTNetworkID)
            .Items(DSDBM_MPT_PRESET_CALL_ADDITIONAL_ITEM).Fields("DSDBM_MPT_PRESET_CALL_NETWORK_ID").ReplaceLong(lngOldMptNetworkID, lngNewMPTNetworkID)

            .Items(DSDBM_MPT_5_DIGIT_LOOKUP_ITEM).Fields("DSDBM_MPT_5_DIGIT_LOOKUP_NETWORK_ID").ReplaceLong(lngOldMptNetworkID, lngNewMPTNetworkID)
            .Items(DSDBM_MPT_5_DIGIT_LOOKUP_ADDITIONAL_ITEM).Fields("DSDBM_MPT_5_DIGIT_LOOKUP_NETWORK_ID").ReplaceLong(lngOldMptNetworkID, lngNewMPTNetworkID)

            .Items(DSDBM_MPT_EXTERNAL_CALLS_ITEM).Fields("DSDBM_MPT_EXTERNAL_CALLS_NETWORK_ID").ReplaceLong(lngOldMptNetworkID, lngNewMPTNetworkID)
            .Items(DSDBM_MPT_CALL_OPTIONS_ITEM).Fields("DSDBM_MPT_CALL_OPTIONS_NETWORK_ID").ReplaceLong(lngOldMptNetworkID, lngNewMPTNetworkID)

            .Items(DSDBM_MPT_CONV_CHANNELS_ITEM).Fields("DSDBM_MPT_CONV_CHANNELS_NETWORK_ID").ReplaceLong(lngOldMptNetworkID, lngNewMPTNetworkID)
            .Items(DSDBM_MPT_CONV_CHANNELS_ADDITIONAL_ITEM).Fields("DSDBM_MPT_CONV_CHANNELS_NETWORK_ID").ReplaceLong(lngOldMptNetworkID, lngNewMPTNetworkID)

            .Items(DSDBM_MPT_GROUP_SCAN_LABELS_ADDITIONAL_ITEM).Fields("DSDBM_MPT_GROUP_SCAN_LABELS_NETWORK_ID").ReplaceLong(lngOldMptNetworkID, lngNewMPTNetworkID)
            .Items(DSDBM_MPT_GROUP_SCAN_LABELS_ITEM).Fields("DSDBM_MPT_GROUP_SCAN_LABELS_NETWORK_ID").ReplaceLong(lngOldMptNetworkID, lngNewMPTNetworkID)

            ' DMR tables and the MPT1327 fleet tables only take part on a DMR tier. Otherwise the
            ' non-applicable channel tables are renumbered instead.
            If IsDMRTier(objTier.CurrentTierInfo.TierName) = True Then
                .Items(DSDBM_DMR_NIC_ITEM).Fields("DSDBM_DMR_NIC_NETWORK_ID").ReplaceLong(lngOldMptNetworkID, lngNewMPTNetworkID)
                .Items(DSDBM_DMR_NIC_ADDITIONAL_ITEM).Fields("DSDBM_DMR_NIC_NETWORK_ID").ReplaceLong(lngOldMptNetworkID, lngNewMPTNetworkID)
                .Items(DSDBM_DMR_CHANNELS_ITEM).Fields("DSDBM_DMR_CHANNELS_NETWORK_ID").ReplaceLong(lngOldMptNetworkID, lngNewMPTNetworkID)
                .Items(DSDBM_DMR_NETWORK_PARAMS_ITEM).Fields("DSDBM_DMR_NETWORK_PARAMS_NETWORK_ID").ReplaceLong(lngOldMptNetworkID, lngNewMPTNetworkID)
                .Items(DSDBM_DMR_DATA_PARAMS_ITEM).Fields("DSDBM_DMR_DATA_PARAMS_NETWORK_ID").ReplaceLong(lngOldMptNetworkID, lngNewMPTNetworkID)

                .Items(DSDBM_MPT1327_FLEET_ITEM).Fields("DSDBM_MPT1327_FLEET_NETWORK_ID").ReplaceLong(lngOldMptNetworkID, lngNewMPTNetworkID)
                .Items(DSDBM_MPT1327_FLEET_ADDITIONAL_ITEM).Fields("DSDBM_MPT1327_FLEET_NETWORK_ID").ReplaceLong(lngOldMptNetworkID, lngNewMPTNetworkID)
            Else
                .Items(DSDBM_MPT_NON_APPLICABLE_CHANS_ITEM).Fields("DSDBM_MPT_NON_APPLICABLE_CHANS_NETWORK_ID").ReplaceLong(lngOldMptNetworkID, lngNewMPTNetworkID)
                .Items(DSDBM_MPT_NON_APPLICABLE_CHANS_ADDITIONAL_ITEM).Fields("DSDBM_MPT_NON_APPLICABLE_CHANS_NETWORK_ID").ReplaceLong(lngOldMptNetworkID, lngNewMPTNetworkID)
            End If

        End With 'objTier.CurrentProvider

    End Function

    ''' <summary>
    ''' Prepares network numbering for writing: tracker-based ids (from 1) become the radio's ids
    ''' (from 0), and each table is sorted by network.
    ''' </summary>
    Public Function OnPreWrite(ByVal objTier As Types.Itier) As Boolean

        Dim aryNetworkItems() As XpaCore.dsdbm_items_main
        Dim blnDMRActive As Boolean
        Dim lngFieldCount As Integer
        Dim lngNetworkLoop As Integer
        Dim lngRec As Integer
        Dim aryNetworkFields() As Types.IdbField
        Dim aryNetIDFields(0) As Types.IdbField

        blnDMRActive = IsDMRTier(objTier.CurrentTierInfo.TierName)

        'Setup field array ready for Networks table id conversion (9 or 14 tables)
        If blnDMRActive = False Then
            ' lngFieldCount is the highest array index, not a table count. With 9 the arrays hold
            ' ten MPT tables; with 14 they hold fifteen, the five DMR ones included. The loop
            ' below runs 0 To lngFieldCount inclusive.
            lngFieldCount = 9
        Else
            lngFieldCount = 14
        End If

        ReDim aryNetworkFields(lngFieldCount)
        ReDim aryNetworkItems(lngFieldCount)

        With objTier.CurrentProvider

            '===============================================================    
            'convert Network ids from 0 to n to match the network_idtracker
            Dim mptNetworksItem As Types.IdbItem
            mptNetworksItem = .Items(DSDBM_MPT_NETWORKS_ITEM)

            For lngRec = 1 To mptNetworksItem.RecordCount
                ' The radio numbers networks from 0 while the tracker starts at 1, so the written
                ' id is the tracker minus 1. Trackers 1, 2 and 3 become ids 0, 1 and 2. The
                ' tracker field itself is not changed here.
                mptNetworksItem.Fields("DSDBM_MPT_NETWORKS_ID").ValueLong(lngRec) = mptNetworksItem.Fields("DSDBM_MPT_NETWORK_IDTRACKER").ValueLong(lngRec) - 1
            Next lngRec

            aryNetIDFields(0) = mptNetworksItem.Fields("DSDBM_MPT_NETWORKS_ID")
            'NB. TEST_NULL_FLD field not set, as the field should not be null in a sort as 1 should be the lowest value
            mptNetworksItem.SortValuesByField(aryNetIDFields, -1)
            aryNetIDFields(0) = Nothing

            mptNetworksItem = Nothing


            'Add fields and items being sorted by networks here
            aryNetworkFields(0) = .Items(DSDBM_MPT_NETWORK_IDENTITY_ITEM).Fields("DSDBM_MPT_NETWORK_IDENTITY_NETWORK_ID")
            aryNetworkItems(0) = DSDBM_MPT_NETWORK_IDENTITY_ITEM
            aryNetworkFields(1) = .Items(DSDBM_MPT_CHANNELS_ITEM).Fields("DSDBM_MPT_CHANNELS_NETWORK_ID")
            aryNetworkItems(1) = DSDBM_MPT_CHANNELS_ITEM
            aryNetworkFields(2) = .Items(DSDBM_MPT_DTMF_DIALLING_ITEM).Fields("DSDBM_MPT_DTMF_DIALLING_NETWORK_ID")
            aryNetworkItems(2) = DSDBM_MPT_DTMF_DIALLING_ITEM
            aryNetworkFields(3) = .Items(DSDBM_MPT_FLEET_ID_ITEM).Fields("DSDBM_MPT_FLEET_ID_NETWORK_ID")
            aryNetworkItems(3) = DSDBM_MPT_FLEET_ID_ITEM
            aryNetworkFields(4) = .Items(DSDBM_MPT_UNIT_ID_ITEM).Fields("DSDBM_MPT_UNIT_ID_NETWORK_ID")
            aryNetworkItems(4) = DSDBM_MPT_UNIT_ID_ITEM
            aryNetworkFields(5) = .Items(DSDBM_MPT_DATA_PARAMS_ITEM).Fields("DSDBM_MPT_DATA_PARAMS_NETWORK_ID")
            aryNetworkItems(5) = DSDBM_MPT_DATA_PARAMS_ITEM
            aryNetworkFields(6) = .Items(DSDBM_MPT_EXTERNAL_CALLS_ITEM).Fields("DSDBM_MPT_EXTERNAL_CALLS_NETWORK_ID")
            aryNetworkItems(6) = DSDBM_MPT_EXTERNAL_CALLS_ITEM
            aryNetworkFields(7) = .Items(DSDBM_MPT_CALL_OPTIONS_ITEM).Fields("DSDBM_MPT_CALL_OPTIONS_NETWORK_ID")
            aryNetworkItems(7) = DSDBM_MPT_CALL_OPTIONS_ITEM
            aryNetworkFields(8) = .Items(DSDBM_MPT_HUNTING_PARAMETERS_ITEM).Fields("DSDBM_MPT_HUNTING_PARAMETERS_NETWORK_ID")
            aryNetworkItems(8) = DSDBM_MPT_HUNTING_PARAMETERS_ITEM
            aryNetworkFields(9) = .Items(DSDBM_MPT_NETWORK_PARAMS_ITEM).Fields("DSDBM_MPT_NETWORK_PARAMS_NETWORK_ID")
            aryNetworkItems(9) = DSDBM_MPT_NETWORK_PARAMS_ITEM

            ''IDM09099 store/forward
            If blnDMRActive Then
                aryNetworkFields(10) = .Items(DSDBM_DMR_NIC_ITEM).Fields("DSDBM_DMR_NIC_NETWORK_ID")
                aryNetworkItems(10) = DSDBM_DMR_NIC_ITEM
                aryNetworkFields(11) = .Items(DSDBM_DMR_NETWORK_PARAMS_ITEM).Fields("DSDBM_DMR_NETWORK_PARAMS_NETWORK_ID")
                aryNetworkItems(11) = DSDBM_DMR_NETWORK_PARAMS_ITEM
                aryNetworkFields(12) = .Items(DSDBM_DMR_CHANNELS_ITEM).Fields("DSDBM_DMR_CHANNELS_NETWORK_ID")
                aryNetworkItems(12) = DSDBM_DMR_CHANNELS_ITEM
                aryNetworkFields(13) = .Items(DSDBM_DMR_DATA_PARAMS_ITEM).Fields("DSDBM_DMR_DATA_PARAMS_NETWORK_ID")
                aryNetworkItems(13) = DSDBM_DMR_DATA_PARAMS_ITEM
                aryNetworkFields(14) = .Items(DSDBM_MPT1327_FLEET_ITEM).Fields("DSDBM_MPT1327_FLEET_NETWORK_ID")
                aryNetworkItems(14) = DSDBM_MPT1327_FLEET_ITEM
            End If

            '===============================================================================================
            'IDM11482
            'convert network table item ids back to 0 to n (which they will be 
            'matching the network_id in the v6.9 profile) for the MPT and DMR tables.
            For lngNetworkLoop = 0 To lngFieldCount

                With aryNetworkFields(lngNetworkLoop)
                    For lngRec = 1 To .RecordCount

                        ' Child network ids are shifted by the same 1 so they keep pointing at
                        ' their network; a child row with network id 3 is written as 2. OnPostRead
                        ' adds the 1 back for the same fields, so a table added to one list has to
                        ' be added to the other in the same way.
                        .ValueLong(lngRec) = .ValueLong(lngRec) - 1

                    Next lngRec
                End With 'aryNetworkFields(lngNetworkLoop)

                'NB. TEST_NULL_FLD field not set, as the field should not be null in a sort as 1 should be the lowest value
                aryNetIDFields(0) = aryNetworkFields(lngNetworkLoop)

                ' Each table is sorted on its shifted network id, so its rows are in network order
                ' before the handlers below run.
                .Items(aryNetworkItems(lngNetworkLoop)).SortValuesByField(aryNetIDFields, -1)

                aryNetIDFields(0) = Nothing
                aryNetworkFields(lngNetworkLoop) = Nothing

            Next lngNetworkLoop

        End With 'objTier.CurrentProvider

        ' These handlers run after the shift, so any network id they read from the tables above is
        ' already 0-based.
        gobjLocalTier.TrunkedChannelBlocks.OnPreWrite(objTier)
        gobjLocalTier.MPTHuntingParams.OnPreWrite(objTier)
        gobjLocalTier.FleetIdentity.OnPreWrite(objTier)
        gobjLocalTier.ANNInterfleet.OnPreWrite(objTier)
        gobjLocalTier.MPTGroups.OnPreWrite(objTier)
        gobjLocalTier.Acquisition.OnPreWrite(objTier.CurrentProvider)
        gobjLocalTier.DataParams.OnPreWrite(objTier)
        gobjLocalTier.MPTStatusMsg.OnPreWrite(objTier)
        gobjLocalTier.MPTPresetCalls.OnPreWrite(objTier)
        gobjLocalTier.FiveDigitLookup.OnPreWrite(objTier)
        gobjLocalTier.MPTConventionalChannels.OnPreWrite(objTier)
        gobjLocalTier.MPTGroups.OnPreWriteMPTScanLabels(objTier)

    End Function

    ''' <summary>
    ''' Reverse of OnPreWrite after a read. Ids from 0 become tracker-based ids from 1, then the
    ''' dependent handlers run.
    ''' </summary>
    Public Function OnPostRead(ByVal objTier As Types.Itier) As Boolean

        Dim lngRec As Integer
        Dim blnDMRActive As Boolean
        Dim lngFieldCount As Integer
        Dim lngNetworkLoop As Integer
        Dim aryNetIDFields() As Types.IdbField

        blnDMRActive = IsDMRTier(objTier.CurrentTierInfo.TierName)

        'Setup field array ready for Networks table id conversion (9 or 14 tables)
        If blnDMRActive = False Then
            lngFieldCount = 9
        Else
            lngFieldCount = 14
        End If

        ' lngFieldCount is the highest index here too, so this holds ten fields, or fifteen on a
        ' DMR tier. The list must match the one in OnPreWrite.
        ReDim aryNetIDFields(lngFieldCount)

        '===============================================================    
        'convert Networks ids from 0 to n to 1 to n+1 to match the network_idtracker
        With objTier.CurrentProvider

            Dim mptNetworksItem As Types.IdbItem
            mptNetworksItem = .Items(DSDBM_MPT_NETWORKS_ITEM)

            For lngRec = 1 To mptNetworksItem.RecordCount

                ' Inverse of the step in OnPreWrite: tracker = read id + 1, so id 0 becomes
                ' tracker 1. Only the tracker is written; DSDBM_MPT_NETWORKS_ID keeps the value
                ' read from the radio.
                mptNetworksItem.Fields("DSDBM_MPT_NETWORK_IDTRACKER").ValueLong(lngRec) = _
                            mptNetworksItem.Fields("DSDBM_MPT_NETWORKS_ID").ValueLong(lngRec) + 1
            Next lngRec

            mptNetworksItem = Nothing

            'Add fields being sorted by networks here
            aryNetIDFields(0) = .Items(DSDBM_MPT_NETWORK_IDENTITY_ITEM).Fields("DSDBM_MPT_NETWORK_IDENTITY_NETWORK_ID")
            aryNetIDFields(1) = .Items(DSDBM_MPT_CHANNELS_ITEM).Fields("DSDBM_MPT_CHANNELS_NETWORK_ID")
            aryNetIDFields(2) = .Items(DSDBM_MPT_DTMF_DIALLING_ITEM).Fields("DSDBM_MPT_DTMF_DIALLING_NETWORK_ID")
            aryNetIDFields(3) = .Items(DSDBM_MPT_FLEET_ID_ITEM).Fields("DSDBM_MPT_FLEET_ID_NETWORK_ID")
            aryNetIDFields(4) = .Items(DSDBM_MPT_UNIT_ID_ITEM).Fields("DSDBM_MPT_UNIT_ID_NETWORK_ID")
            aryNetIDFields(5) = .Items(DSDBM_MPT_DATA_PARAMS_ITEM).Fields("DSDBM_MPT_DATA_PARAMS_NETWORK_ID")
            aryNetIDFields(6) = .Items(DSDBM_MPT_EXTERNAL_CALLS_ITEM).Fields("DSDBM_MPT_EXTERNAL_CALLS_NETWORK_ID")
            aryNetIDFields(7) = .Items(DSDBM_MPT_CALL_OPTIONS_ITEM).Fields("DSDBM_MPT_CALL_OPTIONS_NETWORK_ID")
            aryNetIDFields(8) = .Items(DSDBM_MPT_HUNTING_PARAMETERS_ITEM).Fields("DSDBM_MPT_HUNTING_PARAMETERS_NETWORK_ID")
            aryNetIDFields(9) = .Items(DSDBM_MPT_NETWORK_PARAMS_ITEM).Fields("DSDBM_MPT_NETWORK_PARAMS_NETWORK_ID")

            ''IDM09099 store/forward
            If blnDMRActive Then
                aryNetIDFields(10) = .Items(DSDBM_DMR_NIC_ITEM).Fields("DSDBM_DMR_NIC_NETWORK_ID")
                aryNetIDFields(11) = .Items(DSDBM_DMR_NETWORK_PARAMS_ITEM).Fields("DSDBM_DMR_NETWORK_PARAMS_NETWORK_ID")
                aryNetIDFields(12) = .Items(DSDBM_DMR_CHANNELS_ITEM).Fields("DSDBM_DMR_CHANNELS_NETWORK_ID")
                aryNetIDFields(13) = .Items(DSDBM_DMR_DATA_PARAMS_ITEM).Fields("DSDBM_DMR_DATA_PARAMS_NETWORK_ID")
                aryNetIDFields(14) = .Items(DSDBM_MPT1327_FLEET_ITEM).Fields("DSDBM_MPT1327_FLEET_NETWORK_ID")
            End If

        End With 'objTier.CurrentProvider

        '===============================================================================================
        'IDM11482
        'convert network table item ids from 0 to n to match the network_idtracker (which they will be 
        'the same as the network_id in the v7.0 profile) for the MPT and DMR tables.
        For lngNetworkLoop = 0 To lngFieldCount

            With aryNetIDFields(lngNetworkLoop)
                For lngRec = 1 To .RecordCount

                    ' Every child network id gets +1 so it matches the tracker again. Unlike
                    ' OnPreWrite, no table is re-sorted on read.
                    .ValueLong(lngRec) = .ValueLong(lngRec) + 1

                Next lngRec
            End With 'aryNetIDFields(lngNetworkLoop)

            aryNetIDFields(lngNetworkLoop) = Nothing

        Next lngNetworkLoop

        'mpt functions
        gobjLocalTier.TrunkedChannelBlocks.OnPostRead(objTier)
        ' These handlers run only after every network id has been converted, so what they see is
        ' tracker based.
        gobjLocalTier.MPTHuntingParams.OnPostRead(objTier)
        gobjLocalTier.FleetIdentity.OnPostRead(objTier)
        gobjLocalTier.ANNInterfleet.OnPostRead(objTier)
        'groups needs to be set up before any of the functions using the
        'group record to set up DSDBM_MPT_GROUP_NUMBER{_UI}
        'hence first
        gobjLocalTier.MPTGroups.OnPostReadMPTScanLabels(objTier)
        gobjLocalTier.MPTGroups.OnPostRead(objTier)
        gobjLocalTier.Acquisition.OnPostRead(objTier)
        gobjLocalTier.DataParams.OnPostRead(objTier)
        gobjLocalTier.MPTStatusMsg.OnPostRead(objTier)
        gobjLocalTier.MPTPresetCalls.OnPostRead(objTier)
        gobjLocalTier.FiveDigitLookup.OnPostReadProcessing(objTier)
        gobjLocalTier.MPTConventionalChannels.OnPostRead(objTier)

    End Function

    Public Function v16RemoveMultipleMPTNetworks(ByVal objSourceProvider As Types.Iprovider, ByVal objDestProvider As Types.Iprovider) As Boolean
        '***************************************************************
        ' Name:        v16RemoveMultipleMPTNetworks
        '
        ' Description: If multiple mpt networks are detected then delete
        '              mpt networks 2 to n.
        '
        ' Parameters:  The Iprovider for the source and destination MRFs.
        ' Returns: 
        '
        ' Notes:    NWcmUpgradeAfterCoreConversion for the fields/UIIDs
        '
        ' Exceptions:  Nil
        '***************************************************************

        'THIS SECTION WORKS FOR VERSIONS 1.4 AND LOWER AND IS NOW DORMANT AS DELETING MULTIPLE NETWORKS IS NOW
        'HANDLED WITHOUT CONVERSION.CODE KEPT FOR TESTING.

        Const ktotalFields As Integer = 26  'Allow for Channels and Conv Channels table

        ' ktotalFields is the highest index, so both arrays hold 27 entries. The item at index n
        ' is searched with the field name at index n.
        Dim lngItemArray() As Integer   'An array of item numbers holding the volatile infomation
        Dim strFieldArray() As String 'An array of field ids holding the volatile information

        'Field variables
        Dim lngFieldNetworkId As Integer
        Dim aryNotZeroFind() As Integer 'The records not zero for a search
        Dim colDeleteRecs As ComVectorLib1.VLong    'Delete the information from this view

        Dim lngField As Integer
        Dim lngViewRec As Integer
        Dim lngNotZero As Integer
        Dim lngDeleteIndex As Integer
        Dim lngDeleteRecordCount As Integer

        ' Nothing is done when the source holds a single network.
        If objSourceProvider.Items(DSDBM_MPT_NETWORKS_ITEM).RecordCount > 1 Then

            '============================================================================
            'NB. conversion - change hasChanged amendments to mptnetworks ?? - if there 
            'are multiple networks this could affect the conversion. 
            '============================================================================
            'The table and field numbers with the volatile information for MRF 2+
            ReDim lngItemArray(ktotalFields)
            lngItemArray(0) = DSDBM_MPT_TRK_ITEM
            lngItemArray(1) = DSDBM_MPT_CHANNELS_ITEM
            lngItemArray(2) = DSDBM_MPT_NETWORK_IDENTITY_ITEM
            lngItemArray(3) = DSDBM_MPT_NETWORK_PARAMS_ITEM
            lngItemArray(4) = DSDBM_MPT_HUNTING_PARAMETERS_ITEM
            lngItemArray(5) = DSDBM_MPT_DTMF_DIALLING_ITEM
            lngItemArray(6) = DSDBM_MPT_FLEET_ID_ITEM
            lngItemArray(7) = DSDBM_MPT_UNIT_ID_ITEM
            lngItemArray(8) = DSDBM_MPT_DATA_PARAMS_ITEM
            lngItemArray(9) = DSDBM_MPT_EXTERNAL_CALLS_ITEM
            lngItemArray(10) = DSDBM_MPT_CALL_OPTIONS_ITEM
            lngItemArray(11) = DSDBM_MPT_NIC_ITEM
            lngItemArray(12) = DSDBM_MPT_NORMAL_HUNT_CHANNELS_ITEM
            lngItemArray(13) = DSDBM_MPT_NON_APPLICABLE_CHANS_ITEM
            lngItemArray(14) = DSDBM_MPT_SDM_STRINGS_ITEM
            lngItemArray(15) = DSDBM_MPT_ANN_FLEET_ITEM
            lngItemArray(16) = DSDBM_MPT_ANN_INTERFLEET_ITEM
            lngItemArray(17) = DSDBM_MPT_GROUPS_ITEM
            lngItemArray(18) = DSDBM_MPT_ACQUISITION_AUTHORISATION_ITEM
            lngItemArray(19) = DSDBM_MPT_PREF_NDD_ITEM
            lngItemArray(20) = DSDBM_MPT_STATUS_MSGS_ITEM
            lngItemArray(21) = DSDBM_MPT_PRESET_CALL_ITEM
            lngItemArray(22) = DSDBM_MPT_5_DIGIT_LOOKUP_ITEM
            lngItemArray(23) = DSDBM_MPT_CONV_CHANNELS_ITEM
            lngItemArray(24) = DSDBM_MPT_NETWORKS_ITEM
            lngItemArray(25) = 101
            lngItemArray(26) = 107

            'This is version 1.45 and above
            'The field ids with the volatile information for MRF 2+
            ReDim strFieldArray(ktotalFields)
            strFieldArray(0) = "DSDBM_MPT_TRK_NETWORK_ID"
            strFieldArray(1) = "DSDBM_MPT_CHANNELS_NETWORK_ID"
            strFieldArray(2) = "DSDBM_MPT_NETWORK_IDENTITY_NETWORK_ID"
            strFieldArray(3) = "DSDBM_MPT_NETWORK_PARAMS_NETWORK_ID"
            strFieldArray(4) = "DSDBM_MPT_HUNTING_PARAMETERS_NETWORK_ID"
            strFieldArray(5) = "DSDBM_MPT_DTMF_DIALLING_NETWORK_ID"
            strFieldArray(6) = "DSDBM_MPT_FLEET_ID_NETWORK_ID"
            strFieldArray(7) = "DSDBM_MPT_UNIT_ID_NETWORK_ID"
            strFieldArray(8) = "DSDBM_MPT_DATA_PARAMS_NETWORK_ID"
            strFieldArray(9) = "DSDBM_MPT_EXTERNAL_CALLS_NETWORK_ID"
            strFieldArray(10) = "DSDBM_MPT_CALL_OPTIONS_NETWORK_ID"
            strFieldArray(11) = "DSDBM_MPT_NIC_NETWORK_ID"
            strFieldArray(12) = "DSDBM_MPT_NORMAL_HUNT_CHANNELS_NETWORK_ID"
            strFieldArray(13) = "DSDBM_MPT_NON_APPLICABLE_CHANS_NETWORK_ID"
            strFieldArray(14) = "DSDBM_MPT_SDM_STRINGS_NETWORK_ID"
            strFieldArray(15) = "DSDBM_MPT_ANN_FLEET_NETWORK_ID"
            strFieldArray(16) = "DSDBM_MPT_ANN_INTERFLEET_NETWORK_ID"
            strFieldArray(17) = "DSDBM_MPT_GROUPS_NETWORK_ID"
            strFieldArray(18) = "DSDBM_MPT_ACQUISITION_AUTHORISATION_NETWORK_ID"
            strFieldArray(19) = "DSDBM_MPT_PREF_NDD_NETWORK_ID"
            strFieldArray(20) = "DSDBM_MPT_STATUS_MSGS_NETWORK_ID"
            strFieldArray(21) = "DSDBM_MPT_PRESET_CALL_NETWORK_ID"
            strFieldArray(22) = "DSDBM_MPT_5_DIGIT_LOOKUP_NETWORK_ID"
            strFieldArray(23) = "DSDBM_MPT_CONV_CHANNELS_NETWORK_ID"
            strFieldArray(24) = "DSDBM_MPT_NETWORKS_ID"
            strFieldArray(25) = "DSDBM_MPT_TRUNKED_CHANNEL_BIRDIE_NETWORK_ID"
            strFieldArray(26) = "DSDBM_MPT_PRESET_CALL_LOOKUP_NETWORK_ID"

            ' Only rows whose network id equals the id of the first network record in the source
            ' are kept.
            lngFieldNetworkId = objSourceProvider.Items(DSDBM_MPT_NETWORKS_ITEM).Fields("DSDBM_MPT_NETWORKS_ID").ValueLong(1)

            For lngField = 0 To VB6ArrayMethods.UBound6(lngItemArray, 1)
                With objSourceProvider.Items(lngItemArray(lngField))

                    ' The loop below steps through the matches alongside the record count. It
                    ' assumes FindMatchesLong returns the matching record numbers in ascending
                    ' order.
                    If .Fields(strFieldArray(lngField)).FindMatchesLong(lngFieldNetworkId, aryNotZeroFind) Then

                        '===============================================
                        'Where 'mpt network id' <> 0 the info can be kept
                        '===============================================

                        colDeleteRecs = New ComVectorLib1.VLong
                        ' Capacity is set to the record count, the most rows that can be listed
                        ' for deletion.
                        lngViewRec = .RecordCount

                        colDeleteRecs.Capacity = lngViewRec

                        lngNotZero = 0
                        lngDeleteIndex = VB6ArrayMethods.UBound6(aryNotZeroFind, 1)

                        'create a list of records to delete
                        For lngDeleteRecordCount = 1 To lngViewRec
                            ' Records in the match list are kept. The match index stops at the
                            ' last entry, so it never runs past the array. Example: with 5 records
                            ' and matches 2 and 4, the delete list is 1, 3, 5.
                            If aryNotZeroFind(lngNotZero) = lngDeleteRecordCount Then
                                If lngNotZero < lngDeleteIndex Then
                                    lngNotZero += 1
                                End If
                            Else
                                colDeleteRecs.Add(lngDeleteRecordCount)
                            End If

                        Next lngDeleteRecordCount

                        'delete the records in reverse order
                        For lngDeleteIndex = colDeleteRecs.Count - 1 To 0 Step -1
                            ' Deleting from the highest record down keeps the remaining listed
                            ' record numbers valid: 5, then 3, then 1. Records are located in the
                            ' source but deleted from the destination, so both must hold the same
                            ' records in the same order.
                            objDestProvider.Items(lngItemArray(lngField)).DeleteRecord(colDeleteRecs(lngDeleteIndex))
                        Next lngDeleteIndex
                    Else
                        'Current view mpt network id not equal to 1
                        'Delete all the records as element 1 will be the combined data
                        objDestProvider.Items(lngItemArray(lngField)).EmptyItem(True)

                    End If
                End With
            Next lngField

        End If

        Return True

    End Function

    ''' <summary>
    ''' Sorts the networks table by tracker and each listed child table by its network id; DMR tier
    ''' tables are sorted as well. The return value is always True.
    ''' </summary>
    Public Function SortMpt(ByVal objTier As Types.Itier) As Boolean
        Dim lngItemCounter As Integer
        Dim lngItemNumbers() As Integer
        Dim aryFldFields(0) As Types.IdbField
        Dim objItem As Types.IdbItem
        Dim objProvider As Types.Iprovider
        Dim strFieldArray() As String

        ' The item array and the field name array are paired by index and must stay the same
        ' length.
        lngItemNumbers = New Integer() {DSDBM_MPT_NETWORKS_ITEM, DSDBM_MPT_CHANNELS_ITEM, DSDBM_MPT_NETWORK_IDENTITY_ITEM, _
                                        DSDBM_MPT_NETWORK_PARAMS_ITEM, DSDBM_MPT_HUNTING_PARAMETERS_ITEM, DSDBM_MPT_DTMF_DIALLING_ITEM, _
                                        DSDBM_MPT_FLEET_ID_ITEM, DSDBM_MPT_UNIT_ID_ITEM, DSDBM_MPT_DATA_PARAMS_ITEM, _
                                        DSDBM_MPT_EXTERNAL_CALLS_ITEM, DSDBM_MPT_CALL_OPTIONS_ITEM}

        strFieldArray = New String() {"DSDBM_MPT_NETWORK_IDTRACKER", "DSDBM_MPT_CHANNELS_NETWORK_ID", "DSDBM_MPT_NETWORK_IDENTITY_NETWORK_ID", _
                                      "DSDBM_MPT_NETWORK_PARAMS_NETWORK_ID", "DSDBM_MPT_HUNTING_PARAMETERS_NETWORK_ID", "DSDBM_MPT_DTMF_DIALLING_NETWORK_ID", _
                                      "DSDBM_MPT_FLEET_ID_NETWORK_ID", "DSDBM_MPT_UNIT_ID_NETWORK_ID", "DSDBM_MPT_DATA_PARAMS_NETWORK_ID", _
                                      "DSDBM_MPT_EXTERNAL_CALLS_NETWORK_ID", "DSDBM_MPT_CALL_OPTIONS_NETWORK_ID"}

        objProvider = objTier.CurrentProvider

        'Sort all tables by network element
        For lngItemCounter = 0 To VB6ArrayMethods.UBound6(lngItemNumbers, 1)
            objItem = objProvider.Items(lngItemNumbers(lngItemCounter))
            aryFldFields(0) = objItem.Fields(strFieldArray(lngItemCounter))
            objItem.SortValuesByField(aryFldFields, -1)
        Next lngItemCounter

        If IsDMRTier(objTier.CurrentTierInfo.TierName) = True Then
            lngItemNumbers = New Integer() {DSDBM_DMR_NETWORK_PARAMS_ITEM, DSDBM_DMR_CHANNELS_ITEM, DSDBM_DMR_DATA_PARAMS_ITEM, DSDBM_MPT1327_FLEET_ITEM}

            strFieldArray = New String() {"DSDBM_DMR_NETWORK_PARAMS_NETWORK_ID", "DSDBM_DMR_CHANNELS_NETWORK_ID", "DSDBM_DMR_DATA_PARAMS_NETWORK_ID", "DSDBM_MPT1327_FLEET_NETWORK_ID"}
            'sort all tables by network element
            For lngItemCounter = 0 To VB6ArrayMethods.UBound6(lngItemNumbers, 1)
                objItem = objProvider.Items(lngItemNumbers(lngItemCounter))
                aryFldFields(0) = objItem.Fields(strFieldArray(lngItemCounter))
                objItem.SortValuesByField(aryFldFields, -1)
            Next lngItemCounter
        End If

        objProvider = Nothing

        Return True
    End Function

    ''' <summary>
    ''' True when DTMF dialling is enabled, or when DTMF dialling with PTT is present and enabled.
    ''' Only a value of exactly 1 counts as enabled.
    ''' </summary>
    Public Overridable Function IsMptDtmfOverdialEnabled(ByVal provider As Types.Iprovider, ByVal recordNumber As Integer) As Boolean
        Dim item As Types.IdbItem
        Dim dtmfDialEnabled As Integer
        Dim dtmfFastPttEnabled As Integer

        item = provider.Items(DSDBM_MPT_DTMF_DIALLING_ITEM)

        dtmfDialEnabled = item.Fields("DSDBM_MPT_DTMF_DIALLING_ENABLED").ValueLong(recordNumber)

        If dtmfDialEnabled <> 1 Then
            'If the terminal type is Nova Spectra then the DSDBM_MPT_DTMF_DIALLING_WITH_PTT_ENABLED field does not exist (and always disabled)
            If item.Fields.Exists("DSDBM_MPT_DTMF_DIALLING_WITH_PTT_ENABLED") = False Then
                Return False
            End If

            dtmfFastPttEnabled = item.Fields("DSDBM_MPT_DTMF_DIALLING_WITH_PTT_ENABLED").ValueLong(recordNumber)

            If dtmfFastPttEnabled <> 1 Then
                Return False
            End If
        End If

        Return True
    End Function


End Class
