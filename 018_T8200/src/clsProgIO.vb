Imports Garteno.Utilities
Imports Garteno.XpaPublicInterface
Imports XpaCore
Imports Types
Imports DorteTia.VB6Library

''' <summary>
''' Programmable I/O, binary select and audio tap rules for this tier. Record numbers are 1-based
''' throughout.
''' </summary>
Friend Class clsProgIO
    Inherits clsProgIOBase

    'Fills the combo items for the given column of the BCD grid record.
    Public Function GetBcdRecordItems(ByVal objTier As Itier, ByVal strUIID As String, ByVal lngRec As Integer, ByVal xComboItems As List(Of String)) As Boolean    ' TRY001

        Dim intLoop As Integer
        Dim intZone As Integer
        Dim objItem As IdbItem
        Dim strZone As String = String.Empty

        ' The leading empty entry lets the user clear the cell. Index types other than 1 and 2 get
        ' only this entry.
        xComboItems.Clear()
        xComboItems.Add(String.Empty)

        With objTier.CurrentProvider
            objItem = .Items(70)

            Select Case objItem.Fields("DSDBM_BCD_INDEX_TYPE").ValueLong(lngRec)
                Case 1
                    Select Case strUIID
                        Case "DSDBM_BCD_ZONE"
                            gobjLocalTier.ZoneUtilities.GetZones(objTier.CurrentProvider, xComboItems, False, False, False, False)

                        Case "DSDBM_BCD_CHANNEL"
                            strZone = objTier.CurrentProvider.Items(70).Fields("DSDBM_BCD_ZONE").ValueString(lngRec)
                            ' Channels are listed only once a numeric zone is set. Otherwise only
                            ' the empty entry remains.
                            If IsNumeric(strZone) Then
                                intZone = CInt(strZone)
                                gobjLocalTier.ZoneUtilities.GetChannelsInZone(objTier.CurrentProvider, intZone, lngRec, xComboItems)
                            End If

                    End Select

                Case 2
                    xComboItems.Clear()
                    xComboItems.Add(String.Empty)
                    'Adding all possible Status items to the Dropdown List:
                    If StrComp(strUIID, "DSDBM_BCD_STATUS") = 0 Then
                        ' Adds the strings "0" to "99", giving 100 status values.
                        For intLoop = 1 To 100
                            xComboItems.Add((intLoop - 1).ToString())
                        Next intLoop
                    End If
            End Select

        End With

        Return True ' TRY001

    End Function

    ''' <summary>
    ''' Changing the index type clears zone, channel and status, so no value from the old type stays
    ''' against the new one.
    ''' </summary>
    Public Sub BcdIndexValidated(ByVal tier As Itier, ByVal recordNumber As Integer)
        With tier.CurrentProvider.Items(70)

            'If zone is set, erase it.
            With .Fields("DSDBM_BCD_ZONE")
                If StrComp(.ValueString(recordNumber), "") <> 0 Then
                    .ValueString(recordNumber) = String.Empty
                End If
            End With

            'If channel is set, erase it.
            With .Fields("DSDBM_BCD_CHANNEL")
                If StrComp(.ValueString(recordNumber), "") <> 0 Then
                    .ValueString(recordNumber) = String.Empty
                End If
            End With

            'If status is set, erase it.
            With .Fields("DSDBM_BCD_STATUS")
                If StrComp(.ValueString(recordNumber), "") <> 0 Then
                    .ValueString(recordNumber) = String.Empty
                End If
            End With
        End With
    End Sub

    ''' <summary>
    ''' Checks the new action vntValue for pin lngRec against other pins, function keys and the PTT
    ''' inhibit flags, then against the delegate validator. Shows one message and returns False on
    ''' the first failure.
    ''' </summary>
    Public Function ValidateAction(ByRef objTier As Itier, ByVal delegateTier As Itier, ByVal strUIID As String, ByVal lngRec As Integer, ByVal vntValue As Object) As Boolean

        'TRY123  BEGIN PROGRAMMABLE I/O PIN SHORTING CHECK
        Dim lngPos As Integer
        Dim lngIdPrev As Integer
        Dim lngIdCurr As Integer
        Dim lngFKeyConv As Integer
        Dim lngFKeyTrunk As Integer
        Dim intKeyNr As Integer
        Dim lngNewDigMode As Integer
        Dim lngModePrev As Integer
        Dim strMsgArgs() As String = Nothing

        Dim strDefaultMsg As String = String.Empty
        Dim strActionId As String = String.Empty
        Dim strActionPrev As String = String.Empty
        Dim strModeNew As String = String.Empty
        Dim strModePrev As String = String.Empty
        Dim strCurrAction As String = String.Empty
        Dim strPrevAction As String = String.Empty
        Dim strSignalType As String = String.Empty
        Dim blnTemp As Boolean

        'TRY112  BEGIN PTT INHIBIT CHECK
        With objTier.CurrentProvider
            strActionId = objTier.ProgIODefinitions.GetDigitalIOActionKey(CStr(vntValue), True)   'DTS394     TRY112
            lngNewDigMode = .Items(1108).Fields("DSDBM_DIGIO_OP_MODE").ValueLong(lngRec) 'DTS331    TRY112

            strModeNew = ModeString(lngNewDigMode)        'DTS331    TRY112

            lngIdCurr = objTier.ProgIODefinitions.GetDigitalIOActionID(CStr(vntValue))  'DTS394     TRY112
            strCurrAction = .Items(1108).Fields("Direction").ValueString(lngRec)

            'TRY112  END

            'TRY112  BEGIN PROGRAMMABLE IO MODE ILLEGAL SETTING CHECK
            'TRY112  MODIFIED THIS FOR LOOP TO ALSO CHECK THAT THE DIRECTION FIELDS ARE THE SAME ONES.
            For lngPos = 1 To .Items(1108).RecordCount
                If lngPos <> lngRec Then
                    strActionPrev = .Items(1108).Fields("Action").ValueString(lngPos)
                    strPrevAction = .Items(1108).Fields("Direction").ValueString(lngPos)

                    'DTS328 determine if direction and action are infact matched
                    lngIdPrev = objTier.ProgIODefinitions.GetDigitalIOActionID(strActionPrev)
                    ' A clash needs the same action ID and the same direction on another pin. A
                    ' pin set to No Action never clashes.
                    If StrComp(strActionPrev, TerminalSupportSoftwareResources.Properties.Resources.Info_NoAction) <> 0 And lngIdCurr = lngIdPrev And StrComp(strCurrAction, strPrevAction) = 0 Then
                        'DTS328 End

                        lngModePrev = .Items(1108).Fields("DSDBM_DIGIO_OP_MODE").ValueLong(lngPos)    'DTS331
                        strModePrev = ModeString(lngModePrev)       'DTS331    TRY112

                        ' The conflict message is set here when both pins are in the same mode.
                        ' The Select below adds the cases where either pin is in mode 0 (All).
                        ' The loop does not stop, so the last conflicting pin is the one reported.
                        If lngModePrev = lngNewDigMode Then
                            strDefaultMsg = TerminalSupportSoftwareResources.Properties.Resources.CannotSetProgammableIoPin_Tk0_To_Tk1_InMode_Tk2_ThisSettingConflictsWithProgrammableIoPin_Tk3_SetTo_T

                            ' Message arguments, in order: this pin, new action, new mode name, other
                            ' pin, other action, other mode name.
                            strMsgArgs = New String() {.Field("DigitalIOPin").ValueString(lngRec), vntValue.ToString, strModeNew, .Field("DigitalIOPin").ValueString(lngPos), strActionPrev, _
                                strModePrev} ' DTS331
                        End If

                        'TRY112  Now check that the pins are in the right mode too.
                        Select Case lngModePrev

                            Case 0
                                strDefaultMsg = TerminalSupportSoftwareResources.Properties.Resources.CannotSetProgammableIoPin_Tk0_To_Tk1_InMode_Tk2_ThisSettingConflictsWithProgrammableIoPin_Tk3_SetTo_T
                                strMsgArgs = New String() {.Field("DigitalIOPin").ValueString(lngRec), vntValue.ToString, strModeNew, .Field("DigitalIOPin").ValueString(lngPos), strActionPrev, _
                                    strModePrev} 'DTS331

                            Case 1
                                If lngNewDigMode = 0 Then
                                    strDefaultMsg = TerminalSupportSoftwareResources.Properties.Resources.CannotSetProgammableIoPin_Tk0_To_Tk1_InMode_Tk2_ThisSettingConflictsWithProgrammableIoPin_Tk3_SetTo_T
                                    strMsgArgs = New String() {.Field("DigitalIOPin").ValueString(lngRec), vntValue.ToString, strModeNew, .Field("DigitalIOPin").ValueString(lngPos), strActionPrev, _
                                        strModePrev} 'DTS331
                                End If

                            Case 2
                                If lngNewDigMode = 0 Then
                                    strDefaultMsg = TerminalSupportSoftwareResources.Properties.Resources.CannotSetProgammableIoPin_Tk0_To_Tk1_InMode_Tk2_ThisSettingConflictsWithProgrammableIoPin_Tk3_SetTo_T
                                    strMsgArgs = New String() {.Field("DigitalIOPin").ValueString(lngRec), vntValue.ToString, strModeNew, .Field("DigitalIOPin").ValueString(lngPos), strActionPrev, _
                                        strModePrev}
                                End If
                        End Select
                    End If
                End If

            Next

            'TRY112  ASKS THE VALIDATOR WHETHER THIS VALUE IS VALID.
            If String.IsNullOrEmpty(strDefaultMsg) Then
                ' Select Case True runs only the first case that holds, so a function key action
                ' never reaches the PTT inhibit check.
                Select Case True

                    Case strActionId Like "FN#_KEY"

                        ' The pattern "FN#_KEY" allows exactly one digit at index 2, so "FN3_KEY"
                        ' gives key 3 and a two-digit key number never reaches this line.
                        intKeyNr = Integer.Parse(strActionId.Chars(2))

                        'DTS314  FUNCTION KEY CHECK
                        With .Items(1099)
                            lngFKeyConv = .Fields("FunctionKey" & intKeyNr).ValueLong(1)
                            ' The trunked setting of key n is stored six fields further on. For
                            ' key 3, FunctionKey3 holds the conventional setting and FunctionKey9
                            ' the trunked one.
                            lngFKeyTrunk = .Fields("FunctionKey" & (intKeyNr + 6)).ValueLong(1)     'DTS314P
                        End With

                        Select Case lngNewDigMode

                            ' In mode 0 (All) the key must be defined in both modes, so a zero in
                            ' either field rejects the action.
                            Case 0
                                'TRY112  BEGIN FUNCTION KEY CHECK
                                If lngFKeyConv = 0 Or lngFKeyTrunk = 0 Then
                                    'DTS358 cannot set the programmable I/O pin {0} TO {1}, this setting requires that function key{2},if configured, be defined as {3}
                                    strModeNew = TerminalSupportSoftwareResources.Properties.Resources.ConventionalAndTrunkedModes
                                    strMsgArgs = New String() {.Field("DigitalIOPin").ValueString(lngRec), vntValue.ToString, intKeyNr.ToString, strModeNew}
                                    strDefaultMsg = TerminalSupportSoftwareResources.Properties.Resources.CannotSetProgrammableIoPin0To1ThisSettingRequiresFuctionKeyDefined
                                End If

                            Case 1
                                If lngFKeyConv = 0 Then
                                    strModeNew = TerminalSupportSoftwareResources.Properties.Resources.ConventionalMode
                                    strMsgArgs = New String() {.Field("DigitalIOPin").ValueString(lngRec), vntValue.ToString, intKeyNr.ToString, strModeNew}
                                    strDefaultMsg = TerminalSupportSoftwareResources.Properties.Resources.CannotSetProgrammableIoPin0To1ThisSettingRequiresFuctionKeyDefined
                                End If

                            Case 2
                                If lngFKeyTrunk = 0 Then     'DTS314P
                                    strModeNew = TerminalSupportSoftwareResources.Properties.Resources.TrunkedMode
                                    strMsgArgs = New String() {.Field("DigitalIOPin").ValueString(lngRec), vntValue.ToString, intKeyNr.ToString, strModeNew}
                                    strDefaultMsg = TerminalSupportSoftwareResources.Properties.Resources.CannotSetProgrammableIoPin0To1ThisSettingRequiresFuctionKeyDefined
                                End If
                        End Select

                    'TRY112 END FUNCTION KEY CHECK

                    'DTS251  check that the inhibit ptt external is enabled when TOGGLE_PTT_INHIBIT is selected
                    Case StrComp(strActionId, "TOGGLE_PTT_INHIBIT") = 0 And Not (.Field("PTTInhibitedByExternalControl1_t9k").ValueLong(1) = 1) And _
                    Not (.Field("PTTInhibitedByExternalControl2_t9k").ValueLong(1) = 1) And _
                    Not (.Field("PTTInhibitedByExternalControl3_t9k").ValueLong(1) = 1)
                        strMsgArgs = New String() {.Field("DigitalIOPin").ValueString(lngRec), vntValue.ToString}
                        strDefaultMsg = TerminalSupportSoftwareResources.Properties.Resources.CannotSetProgrammableIoPin_Tk0_To_Tk1_ThisSettingRequiresThatInhibitPttWhenExternalPttActiveBeEnable
                End Select

            End If

        End With

        ' Returning here skips the delegate validator, so it only sees values that passed the
        ' conflict, function key and PTT inhibit checks.
        If Not String.IsNullOrEmpty(strDefaultMsg) Then
            objTier.Messenger.MsgBox(strDefaultMsg, MsgBoxStyle.Exclamation, strMsgArgs)
            Return False
        End If

        'DTS314 Digital I/O pin array
        ' Now validate the digital input/output signal type
        strSignalType = objTier.CurrentProvider.Field("DigitalIOSignalType").ValueString(lngRec)

        ' Always validates against "DigitalIOAction", whatever strUIID was passed in.
        blnTemp = delegateTier.Validator.ValidatingByUIID("DigitalIOAction", vntValue, lngRec)

        If blnTemp Then
            ' Now loop through trying to find a matching key in the f<n>key cpd
            For Each strVarToTest As String In New String() {TerminalSupportSoftwareResources.Properties.Resources.F1KeyStatus, TerminalSupportSoftwareResources.Properties.Resources.F2KeyStatus, _
                TerminalSupportSoftwareResources.Properties.Resources.F3KeyStatus, TerminalSupportSoftwareResources.Properties.Resources.F4KeyStatus}
                If objTier.CurrentProvider.Field("DigitalIODirection").ValueString(lngRec) = TerminalSupportSoftwareResources.Properties.Resources.Info_Output And strVarToTest = CStr(vntValue) Then
                    objTier.CurrentProvider.Field("DigitalIOSignalType").ValueString(lngRec) = strSignalType
                End If ' DTS314
            Next
        End If

        Return blnTemp

    End Function


    ''' <summary>
    ''' Gives the mode names used in the conflict message. Values other than 0, 1 and 2 give an
    ''' empty string, so the message then shows a blank mode.
    ''' </summary>
    Private Function ModeString(ByVal lngMode As Integer) As String

        'DTS331 This is to identify the mode name using the mode number.

        Select Case lngMode
            Case 0
                Return "All"

            Case 1
                Return "Conventional"

            Case 2
                Return "Trunked"
            Case Else
                Return String.Empty
        End Select

    End Function

    ''' <summary>
    ''' Refuses switching off the last external PTT control flag while any pin still has the PTT
    ''' inhibit toggle action.
    ''' </summary>
    Public Function ValidatePttInhibitExternal(ByVal objTier As Itier, ByVal strUIID As String, ByVal lngRecordNr As Integer, ByVal value As dsdbm_enable_t) As Boolean

        Dim tier As Itier
        Dim intloop As Integer

        Dim blnBoolCheck1 As Boolean
        Dim blnBoolCheck2 As Boolean

        Dim strMsgStr As String = String.Empty
        Dim blnReturn As Boolean = True

        'this is the base tier
        tier = objTier

        'TRY118.1    BEGIN PTT INHIBIT LOGIC TO HANDLE THREE PTT EXTERNAL CONTROL FLAGS

        With tier.CurrentProvider.Items(1096)
            ' Only switching a flag off is checked. An unrecognised strUIID leaves both checks
            ' False, so the change is accepted.
            If value = 0 Then
                Select Case strUIID
                    Case "PTTInhibitedByExternalControl1_t9k"
                        ' The other two flags are read from the fields without the _t9k suffix in
                        ' item 1096.
                        blnBoolCheck1 = .Fields("PTTInhibitedByExternalControl2").ValueLong(1) = 0
                        blnBoolCheck2 = .Fields("PTTInhibitedByExternalControl3").ValueLong(1) = 0

                    Case "PTTInhibitedByExternalControl2_t9k"
                        blnBoolCheck1 = .Fields("PTTInhibitedByExternalControl1").ValueLong(1) = 0
                        blnBoolCheck2 = .Fields("PTTInhibitedByExternalControl3").ValueLong(1) = 0

                    Case "PTTInhibitedByExternalControl3_t9k"
                        blnBoolCheck1 = .Fields("PTTInhibitedByExternalControl1").ValueLong(1) = 0
                        blnBoolCheck2 = .Fields("PTTInhibitedByExternalControl2").ValueLong(1) = 0

                End Select
            End If

        End With


        'If the user switches off the last remaining PTT external control then need to double check if
        'a programmable I/O pin still has the TOGGLE_PTT_INHIBIT action.
        'If TOGGLE_PTT_INHIBIT is still present, we need to advise the user that this action cannot be perfomed unless 
        'this function is removed.
        If blnBoolCheck1 And blnBoolCheck2 = True Then
            With tier.CurrentProvider.Items(1108)
                For intloop = 1 To .RecordCount
                    ' Only the first pin holding the toggle action is reported, and the flag
                    ' change is refused.
                    If StrComp(.Fields("Action").ValueString(intloop), _
                               tier.ProgIODefinitions.GetDigitalIOActionNameByKey("TOGGLE_PTT_INHIBIT", True)) = 0 Then
                        strMsgStr = TerminalSupportSoftwareResources.Properties.Resources.ProgrammableIoPin_Tk0_IsSetTo_Tk1_ThisSettingRequiresThatInhibitPttWhenExternalPttActiveBeEnabledOnT
                        tier.Messenger.MsgBox(strMsgStr, MsgBoxStyle.Exclamation, .Fields("Pin").ValueString(intloop), .Fields("Action").ValueString(intloop))

                        blnReturn = False
                        Exit For
                    End If
                Next
            End With
        End If

        Return blnReturn

    End Function

    ''' <summary>
    ''' Refuses when a function key holds 31 while any pin is set to External PTT 2.
    ''' </summary>
    Public Function FinalValidateVOXAndEPTT2(ByVal objTier As Itier) As Boolean

        Dim intloop As Integer

        Dim blnBoolCheck1 As Boolean
        Dim blnBoolCheck2 As Boolean
        Dim strVarToTest As String = String.Empty

        Dim strMsgStr As String = String.Empty

        With objTier.CurrentProvider

            ' Tests FunctionKey1 up to FunctionKey<n>, where n is the record count of item 15.
            ' Names with no matching item are skipped, and the first value of 31 ends the search.
            For intloop = 1 To .Items(15).RecordCount
                strVarToTest = "FunctionKey" & intloop
                If (.DoesFieldExist(strVarToTest)) Then
                    If (.Field(strVarToTest).ValueLong(1) = 31) Then
                        blnBoolCheck1 = True
                        Exit For
                    End If
                End If
            Next

            ' Counts rows in item 55 while reading Action from item 1108, so both items must have
            ' the same number of rows.
            For intloop = 1 To .Items(55).RecordCount
                If .Field("1108.Action").ValueString(intloop) = TerminalSupportSoftwareResources.Properties.Resources.ExternalPtt2 Then
                    blnBoolCheck2 = True
                    Exit For
                End If
            Next

        End With

        'TRY119.2  IF BOTH VOX ON FKEY AND PTT 2 ON PROG IO ARE SELECTED, TELL USER AND   RETURN.
        If blnBoolCheck1 And blnBoolCheck2 = True Then
            strMsgStr = TerminalSupportSoftwareResources.Properties.Resources.YouCannotSelectBothVoxActivationOnFunctionKeyAndExternalPtt2OnProgIoAction
            objTier.Messenger.MsgBox(strMsgStr, MsgBoxStyle.Exclamation)
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Clears binary select entries that point at a deleted channel, after a single confirmation.
    ''' Returns False if the user refuses.
    ''' </summary>
    Public Function OnDeleteChannel(ByVal objTier As Itier, ByVal lngZoneId As Integer, ByVal lngChannelNr As Integer, Optional ByVal blnConfirmed As Boolean = False) As Boolean

        Dim intBcdRecList() As Integer = Nothing        'DTS157
        Dim lngLoop As Integer

        Dim strEntry As String = String.Empty           'DTS164
        Dim strLabel As String                          'DTS164

        With objTier.CurrentProvider.Items(70)
            If .FindMatches(New String() {"DSDBM_BCD_ZONE", "DSDBM_BCD_CHANNEL"}, New Object() {lngZoneId, lngChannelNr}, intBcdRecList) Then
                ' Walks the matches from last to first. The prompt comes before any reset, so
                ' refusing leaves every entry untouched. Once confirmed, by the caller or by the
                ' user, no further prompt is shown.
                For lngLoop = VB6ArrayMethods.UBound6(intBcdRecList, 1) To 0 Step -1
                    If blnConfirmed = False Then
                        strEntry = TerminalSupportSoftwareResources.Properties.Resources.OneOrMoreBinarySelectEntriesReferenceChannel_DeletingTheChannelWillAlsoResetTheseEntriesDoYouWis 'DTS164
                        strLabel = gobjLocalTier.ChannelUtils.GetChannelLabelForMessage(objTier.CurrentProvider, lngZoneId, lngChannelNr)
                        blnConfirmed = (objTier.Messenger.MsgBox(strEntry, MsgBoxStyle.YesNo Or MsgBoxStyle.Information, lngChannelNr.ToString, strLabel) = MsgBoxResult.Yes)
                        If blnConfirmed = False Then Return False
                    End If
                    ' Index type 0 with an empty zone and channel returns the entry to the state
                    ' for which GetBcdRecordItems offers only the blank choice.
                    .Fields("DSDBM_BCD_INDEX_TYPE").ValueLong(intBcdRecList(lngLoop)) = 0
                    .Fields("DSDBM_BCD_ZONE").ValueString(intBcdRecList(lngLoop)) = String.Empty
                    .Fields("DSDBM_BCD_CHANNEL").ValueString(intBcdRecList(lngLoop)) = String.Empty
                Next
            End If
        End With

        ' Also returned when no binary select entry references the channel.
        Return True

    End Function

    Public Sub OnChangeChannelNumber(ByVal objTier As Itier, ByVal lngZoneId As Integer, ByVal lngOldChannelNum As Integer, ByVal lngNewChannelNum As Integer)

        Dim lnglist() As Integer = Nothing        'DTS157

        With objTier.CurrentProvider.Items(70)
            ' Only entries of index type 1 follow the new channel number. Status entries are left
            ' alone.
            If .FindMatches( _
                New String() {"DSDBM_BCD_ZONE", "DSDBM_BCD_CHANNEL", "DSDBM_BCD_INDEX_TYPE"}, _
                New Object() {lngZoneId, lngOldChannelNum, 1}, _
                lnglist) Then
                .UpdateRecordsString("DSDBM_BCD_CHANNEL", lnglist, lngNewChannelNum.ToString())
            End If
        End With

        ' Home and preset channel references follow too, each only when both the zone and the old
        ' number match.
        With objTier.CurrentProvider.Items(0)
            If .Fields("DSDBM_HOME_ZONE_ID").ValueLong(1) = lngZoneId _
                AndAlso .Fields("DSDBM_HOME_CHANNEL_NR").ValueLong(1) = lngOldChannelNum Then

                .Fields("DSDBM_HOME_CHANNEL_NR").ValueLong(1) = lngNewChannelNum
            End If
            If .Fields("DSDBM_PRESET_ZONE_ID").ValueLong(1) = lngZoneId _
                AndAlso .Fields("DSDBM_PRESET_CHANNEL_NR").ValueLong(1) = lngOldChannelNum Then

                .Fields("DSDBM_PRESET_CHANNEL_NR").ValueLong(1) = lngNewChannelNum
            End If
        End With

    End Sub

    Public Sub GetDigitalProgIOAction(ByVal objTier As Itier, ByVal strUIID As String, ByVal lngRec As Integer, ByVal xComboItems As List(Of String))

        'DTS331 this makes use of the "GetActionComboItems" function.
        Dim listTestTemp As ComVectorLib1.VString
        listTestTemp = GetActionComboItems(objTier, lngRec)

        xComboItems.Clear()

        ' An empty list still gets "No Action", so the cell always has one choice.
        If listTestTemp.Count = 0 Then
            ' TRY100  IF NO CHOICES IN PREVIOUS FUNCTION, PUT IN NO ACTION.
            xComboItems.Add(TerminalSupportSoftwareResources.Properties.Resources.Info_NoAction)
        Else
            ' Fill the dropdowns for all the grid rows.
            xComboItems.AddRange(listTestTemp)
        End If

    End Sub

    Private Function GetActionComboItems(ByVal tier As Itier, ByVal recordNumber As Integer) As ComVectorLib1.VString

        Dim actionListTemp As New ComVectorLib1.VString
        Dim lngOpMode As Integer                       'DTS331

        Dim strPinModeTemp As String = String.Empty    'DTS331
        Dim strPinNameTemp As String = String.Empty
        Dim strPinInterface As String = String.Empty
        Dim strSignalName As String = String.Empty

        'TRY128  BEGIN TEST FUNCTION FOR DUPLICATE ADDITIONS
        'TRY124.1 BEGIN CODE TO ALLOW ONLY ONE FREE FORMAT SEND ACTION.
        actionListTemp.Capacity = 50
        ' The list itself accepts duplicates. The Find checks below keep each mode-dependent name
        ' to a single entry.
        actionListTemp.Unique = False
        actionListTemp.Sorted = True

        ' Pin definitions are indexed from 0, grid records from 1.
        strPinNameTemp = tier.ProgIODefinitions.GetPinName(recordNumber - 1)
        strPinInterface = tier.ProgIODefinitions.GetPinInterface(recordNumber - 1)

        With tier.CurrentProvider.Items(1108)
            strPinModeTemp = .Fields("Direction").ValueString(recordNumber)
            lngOpMode = .Fields("DSDBM_DIGIO_OP_MODE").ValueLong(recordNumber)

            Select Case strPinModeTemp

                'TRY108  IMPLEMENTING INPUT AND OUTPUT ACTION SETUP SPECIFIC TO EACH PIN.
                Case TerminalSupportSoftwareResources.Properties.Resources.Info_Input
                    For lngLoop As Integer = 0 To tier.ProgIODefinitions.InputCount - 1

                        Select Case tier.ProgIODefinitions.GetInputActionId(lngLoop) 'DTS331

                            ' These input actions are offered on every pin in every mode.
                            Case 0, 6 To 16, 23, 31, 32, 37, 38, 41, 43 To 45 'DSDBM_PCAINPUT_NO_ACTION ...
                                actionListTemp.Add(tier.ProgIODefinitions.GetInputName(lngLoop))

                            ' Not offered on pins whose interface is "CH".
                            Case 1 'DSDBM_PCAINPUT_EX_PTT                   'RPTT1
                                If Not StrComp(strPinInterface, "CH") = 0 Then
                                    actionListTemp.Add(tier.ProgIODefinitions.GetInputName(lngLoop))
                                End If


                            Case 2 'DSDBM_PCAINPUT_EX_PTT2                  'RPTT2
                                ' Only in mode 0 (All), and only on AUX_GPI3 or IOP_GPIO7.
                                If lngOpMode = 0 Then
                                    If StrComp(strPinNameTemp, "AUX_GPI3") = 0 Or StrComp(strPinNameTemp, "IOP_GPIO7") = 0 Then
                                        actionListTemp.Add(tier.ProgIODefinitions.GetInputName(lngLoop))
                                    End If
                                End If

                            Case 4 'DSDBM_PCAINPUT_HOOK_SWITCH          'AUX_GPI2 & IOP pins permitted. 
                                ' Offered on AUX_GPI2 and on any IOP pin, in every mode.
                                If StrComp(strPinNameTemp, "AUX_GPI2") = 0 Or StrComp(strPinInterface, "IOP") = 0 Then
                                    actionListTemp.Add(tier.ProgIODefinitions.GetInputName(lngLoop))
                                End If

                            Case 5 'DSDBM_PCAINPUT_NW_CALL_AREQ    'RSPCZ  AND RSPCST
                                ' Mode 0 offers the combined name, mode 1 its conventional part
                                ' and mode 2 its trunked part. ValidDigitalMode and OnPostRead map
                                ' between these same names, so all three must change together.
                                Select Case lngOpMode
                                    Case 0
                                        strSignalName = TerminalSupportSoftwareResources.Properties.Resources.SendNetworkPresetCallExternalCall
                                        If actionListTemp.Find(strSignalName) = -1 Then
                                            actionListTemp.Add(strSignalName)
                                        End If

                                    Case 1
                                        strSignalName = TerminalSupportSoftwareResources.Properties.Resources.SendNetworkPresetCall
                                        If actionListTemp.Find(strSignalName) = -1 Then
                                            actionListTemp.Add(strSignalName)
                                        End If

                                    Case 2
                                        strSignalName = TerminalSupportSoftwareResources.Properties.Resources.ExternalCall
                                        ' Not binds looser than "<>", so this is the same test as
                                        ' Find = -1.
                                        If Not actionListTemp.Find(strSignalName) <> -1 Then
                                            actionListTemp.Add(strSignalName)
                                        End If

                                End Select


                            Case 18, 19      'RFKD  AND RFKU
                                If Not StrComp(strPinInterface, "CH") = 0 Then
                                    actionListTemp.Add(tier.ProgIODefinitions.GetInputName(lngLoop))
                                End If
                            ' Mode 1 only, and never on CH pins.
                            Case 20, 25 To 29    'DSDBM_PCAINPUT_CH_MEMORY_XX for LSDKP, RSDKP & DKPAX     DTS337
                                If lngOpMode = 1 Then             '  DTS331
                                    If Not StrComp(strPinInterface, "CH") = 0 Then
                                        actionListTemp.Add(tier.ProgIODefinitions.GetInputName(lngLoop))
                                    End If
                                End If

                            Case 33      'DSDBM_PCAINPUT_EX_HOOK_LOGIC
                                'DTS331  changed the radio button to a workable logic check
                                If lngOpMode = 1 Then
                                    ' Mode 1 only, on AUX or IOP pins.
                                    If StrComp(strPinInterface, "AUX") = 0 Or StrComp(strPinInterface, "IOP") = 0 Then
                                        actionListTemp.Add(tier.ProgIODefinitions.GetInputName(lngLoop))
                                    End If
                                End If

                            Case 40   ' DSDBM_PCAINPUT_EX_TONE_PTT             AUX_GPI1 - DTS44S
                                If lngOpMode = 1 Then
                                    ' Mode 1 only, on AUX_GPI1 alone.
                                    If StrComp(strPinNameTemp, "AUX_GPI1") = 0 Then
                                        actionListTemp.Add(tier.ProgIODefinitions.GetInputName(lngLoop))
                                    End If
                                End If

                            Case 51, 52, 53, 54    'DOP_PCAINPUT_NW_TRIGGER_CLT_REQ, DOP_PCAINPUT_NW_CLOSE_TRAFFIC_CH_REQ, DOP_PCAINPUT_NW_CHANGE_CHANNEL
                                ' Mode 2 (Trunked) only, on any pin.
                                If lngOpMode = 2 Then
                                    actionListTemp.Add(tier.ProgIODefinitions.GetInputName(lngLoop))
                                End If

                            Case 36      'DSDBM_PCAINPUT_BACKLIGHT  ,   DTS77S
                                ' Never offered on a DMR tier. Elsewhere it is offered in mode 1
                                ' only.
                                If IsDMRTier(tier.CurrentTierInfo.TierName) Then
                                    'No action.
                                Else
                                    If lngOpMode = 1 Then
                                        actionListTemp.Add(tier.ProgIODefinitions.GetInputName(lngLoop))
                                    End If
                                End If

                            ' Any input action not listed above is offered in mode 1
                            ' (Conventional) only.
                            Case Else
                                If lngOpMode = 1 Then
                                    actionListTemp.Add(tier.ProgIODefinitions.GetInputName(lngLoop))
                                End If

                        End Select
                    Next


                Case TerminalSupportSoftwareResources.Properties.Resources.Info_Output
                    For lngLoop As Integer = 0 To tier.ProgIODefinitions.OutputCount - 1

                        Select Case tier.ProgIODefinitions.GetOutputActionId(lngLoop)
                            Case 1      'DSDBM_PCAOUTPUT_BUSY_OUT
                                Select Case lngOpMode
                                    Case 0
                                        strSignalName = TerminalSupportSoftwareResources.Properties.Resources.BusyStatusradioHasService
                                        If actionListTemp.Find(strSignalName) = -1 Then
                                            actionListTemp.Add(strSignalName)
                                        End If

                                    Case 1
                                        strSignalName = TerminalSupportSoftwareResources.Properties.Resources.BusyStatus
                                        If actionListTemp.Find(strSignalName) = -1 Then
                                            actionListTemp.Add(strSignalName)
                                        End If

                                    Case 2
                                        strSignalName = TerminalSupportSoftwareResources.Properties.Resources.RadioHasService
                                        If Not actionListTemp.Find(strSignalName) <> -1 Then
                                            actionListTemp.Add(strSignalName)
                                        End If

                                End Select


                            Case 5      'DSDBM_PCAOUTPUT_SIG_AUDIO_MUTE_STATUS 
                                Select Case lngOpMode
                                    Case 0
                                        strSignalName = TerminalSupportSoftwareResources.Properties.Resources.SignallingAudioMuteStatusradioOnTrafficChannel
                                        If actionListTemp.Find(strSignalName) = -1 Then
                                            actionListTemp.Add(strSignalName)
                                        End If

                                    Case 1
                                        strSignalName = TerminalSupportSoftwareResources.Properties.Resources.SignallingAudioMuteStatus
                                        If actionListTemp.Find(strSignalName) = -1 Then
                                            actionListTemp.Add(strSignalName)
                                        End If

                                    Case 2
                                        strSignalName = TerminalSupportSoftwareResources.Properties.Resources.RadioOnTrafficChannel
                                        If Not actionListTemp.Find(strSignalName) <> -1 Then
                                            actionListTemp.Add(strSignalName)
                                        End If

                                End Select


                            Case 42   'DOP_PCAOUTPUT_CH_BUSY_OUT
                                ' Mode 2 only.
                                If lngOpMode = 2 Then
                                    actionListTemp.Add(tier.ProgIODefinitions.GetOutputName(lngLoop))
                                End If

                            ' Offered on every pin in every mode.
                            Case 0, 3, 6, 11 To 17, 20, 24, 25, 29, 35, 43 To 45, 48, 49
                                actionListTemp.Add(tier.ProgIODefinitions.GetOutputName(lngLoop))


                            Case 21      'DSDBM_PCAOUTPUT_CALL_SET_UP_STATUS
                                Select Case lngOpMode
                                    Case 0
                                        strSignalName = TerminalSupportSoftwareResources.Properties.Resources.CallSetupStatusradioIdle
                                        If actionListTemp.Find(strSignalName) = -1 Then
                                            actionListTemp.Add(strSignalName)
                                        End If

                                    Case 1
                                        strSignalName = TerminalSupportSoftwareResources.Properties.Resources.CallSetupStatus
                                        If actionListTemp.Find(strSignalName) = -1 Then
                                            actionListTemp.Add(strSignalName)
                                        End If

                                    Case 2
                                        strSignalName = TerminalSupportSoftwareResources.Properties.Resources.RadioIdle
                                        If Not actionListTemp.Find(strSignalName) <> -1 Then
                                            actionListTemp.Add(strSignalName)
                                        End If

                                End Select


                            Case 22      'DSDBM_PCAOUTPUT_CTS_STATUS_HAND_MULTI 'DTS08W
                                ' Only AUX or IOP pins get this action, in any mode.
                                If StrComp(strPinInterface, "AUX") = 0 Or StrComp(strPinInterface, "IOP") = 0 Then
                                    Select Case lngOpMode
                                        Case 0
                                            strSignalName = TerminalSupportSoftwareResources.Properties.Resources.CtsControlDceReadyForNpd
                                            If Not actionListTemp.Find(strSignalName) <> -1 Then
                                                actionListTemp.Add(strSignalName)
                                            End If

                                        Case 1
                                            strSignalName = TerminalSupportSoftwareResources.Properties.Resources.CtsControlDce
                                            If Not actionListTemp.Find(strSignalName) <> -1 Then
                                                actionListTemp.Add(strSignalName)
                                            End If

                                        Case 2
                                            strSignalName = TerminalSupportSoftwareResources.Properties.Resources.ReadyForNpd
                                            If Not actionListTemp.Find(strSignalName) <> -1 Then
                                                actionListTemp.Add(strSignalName)
                                            End If

                                    End Select
                                End If


                            Case 31 'DSDBM_PCAOUTPUT_GPS_SR_CTRL                    'DTS48Z 
                                ' Never offered on a DMR tier. Elsewhere it is offered in mode 1
                                ' only.
                                If IsDMRTier(tier.CurrentTierInfo.TierName) Then
                                    'No action.
                                ElseIf lngOpMode = 1 Then
                                    actionListTemp.Add(tier.ProgIODefinitions.GetOutputName(lngLoop))
                                End If


                            ' Any output action not listed above is offered in mode 1 only.
                            Case Else
                                If lngOpMode = 1 Then
                                    actionListTemp.Add(tier.ProgIODefinitions.GetOutputName(lngLoop))
                                End If

                        End Select
                    Next

            End Select

        End With

        Return actionListTemp

    End Function

    ''' <summary>
    ''' Changes pin lngRec to mode lngVal and keeps its action valid for that mode. Returns False
    ''' when the change is refused, with the old mode restored.
    ''' </summary>
    Public Function ValidDigitalMode(ByVal objTier As Itier, ByVal delegateTier As Itier, ByVal lngVal As Integer, ByVal lngRec As Integer) As Boolean

        '============================================
        'Add Entry for 'Utility: Update Progammable I/O Pin Actions'
        'TRY117  IMPLEMENTING PROGRAMMABLE I/O PIN ACTIONS RESET.
        '============================================

        Dim strMsg As String = String.Empty

        Dim blnResetRequired As Boolean = False
        Dim blnModeChange As Boolean = True

        Dim strAllowable As String = String.Empty
        Dim strPrevMode As String = String.Empty
        Dim lngPrevState As Integer
        Dim listTestTemp As ComVectorLib1.VString

        With objTier.CurrentProvider.Items(1108)    'TRY117
            lngPrevState = .Fields("DSDBM_DIGIO_OP_MODE").ValueLong(lngRec)
            ' The new mode is written before the list is rebuilt, because GetActionComboItems
            ' reads the mode from the record. It is restored below if the change is refused.
            .Fields("DSDBM_DIGIO_OP_MODE").ValueLong(lngRec) = lngVal

            'Set to the new mode.
            'Now redefine the drop list to set the action fields to the relevant values.
            listTestTemp = GetActionComboItems(objTier, lngRec)

            'Check the current value of the action field in the selected row.
            ' If this value is available in the new list, validate it.
            ' If NOT, change it to the equivalent action for the new mode.
            strPrevMode = .Fields("Action").ValueString(lngRec)
            ' A pin set to No Action takes any mode without further checks.
            If StrComp(strPrevMode, TerminalSupportSoftwareResources.Properties.Resources.Info_NoAction) <> 0 Then

                ' The current action is not offered in the new mode. When it still is,
                ' ValidateAction runs again, and a False result puts the old mode back.
                If listTestTemp.Find(strPrevMode) = -1 Then
                    ' Stays Nothing when lngVal is outside 0 to 2. VB compares Nothing equal to an
                    ' empty string, so the later test then leaves the action unchanged and no
                    ' reset is asked for.
                    strAllowable = Nothing

                    '--------------------------------------------
                    ' Change the action if required to be valid for the new mode.
                    ' And note whether values will be reset because of a change

                    'TRY142  IMPLEMENTING CORRECT ACTIONS FOR FUNCTION CHOICES.
                    Select Case strPrevMode
                        Case TerminalSupportSoftwareResources.Properties.Resources.SendNetworkPresetCallExternalCall, _
                            TerminalSupportSoftwareResources.Properties.Resources.SendNetworkPresetCall, TerminalSupportSoftwareResources.Properties.Resources.ExternalCall, _
                            TerminalSupportSoftwareResources.Properties.Resources.SendNetworkPresetCall1

                            Select Case lngVal

                                Case 0
                                    strAllowable = TerminalSupportSoftwareResources.Properties.Resources.SendNetworkPresetCallExternalCall

                                Case 1
                                    strAllowable = TerminalSupportSoftwareResources.Properties.Resources.SendNetworkPresetCall

                                Case 2
                                    strAllowable = TerminalSupportSoftwareResources.Properties.Resources.ExternalCall

                            End Select

                        ' This action has no mode variants, so both spellings map to the plain
                        ' name.
                        Case "Send Channel Preset Call", "Send Channel Preset Call 1"
                            strAllowable = "Send Channel Preset Call"

                        Case TerminalSupportSoftwareResources.Properties.Resources.BusyStatusradioHasService, TerminalSupportSoftwareResources.Properties.Resources.BusyStatus, TerminalSupportSoftwareResources.Properties.Resources.RadioHasService
                            Select Case lngVal

                                Case 0
                                    strAllowable = TerminalSupportSoftwareResources.Properties.Resources.BusyStatusradioHasService

                                Case 1
                                    strAllowable = TerminalSupportSoftwareResources.Properties.Resources.BusyStatus

                                Case 2
                                    strAllowable = TerminalSupportSoftwareResources.Properties.Resources.RadioHasService

                            End Select

                        Case TerminalSupportSoftwareResources.Properties.Resources.SignallingAudioMuteStatusradioOnTrafficChannel, TerminalSupportSoftwareResources.Properties.Resources.SignallingAudioMuteStatus, _
                            TerminalSupportSoftwareResources.Properties.Resources.RadioOnTrafficChannel

                            Select Case lngVal

                                Case 0
                                    strAllowable = TerminalSupportSoftwareResources.Properties.Resources.SignallingAudioMuteStatusradioOnTrafficChannel

                                Case 1
                                    strAllowable = TerminalSupportSoftwareResources.Properties.Resources.SignallingAudioMuteStatus

                                Case 2
                                    strAllowable = TerminalSupportSoftwareResources.Properties.Resources.RadioOnTrafficChannel

                            End Select

                        Case TerminalSupportSoftwareResources.Properties.Resources.CtsControlDceReadyForNpd, TerminalSupportSoftwareResources.Properties.Resources.CtsControlDce, TerminalSupportSoftwareResources.Properties.Resources.ReadyForNpd
                            Select Case lngVal

                                Case 0
                                    strAllowable = TerminalSupportSoftwareResources.Properties.Resources.CtsControlDceReadyForNpd

                                Case 1
                                    strAllowable = TerminalSupportSoftwareResources.Properties.Resources.CtsControlDce

                                Case 2
                                    strAllowable = TerminalSupportSoftwareResources.Properties.Resources.ReadyForNpd

                            End Select

                        Case TerminalSupportSoftwareResources.Properties.Resources.CallSetupStatusradioIdle, TerminalSupportSoftwareResources.Properties.Resources.CallSetupStatus, TerminalSupportSoftwareResources.Properties.Resources.RadioIdle
                            Select Case lngVal

                                Case 0
                                    strAllowable = TerminalSupportSoftwareResources.Properties.Resources.CallSetupStatusradioIdle

                                Case 1
                                    strAllowable = TerminalSupportSoftwareResources.Properties.Resources.CallSetupStatus

                                Case 2
                                    strAllowable = TerminalSupportSoftwareResources.Properties.Resources.RadioIdle

                            End Select

                        Case Else
                            ' No mode equivalent exists, so the pin's fields must go back to their
                            ' defaults.
                            blnResetRequired = True

                    End Select
                    'TRY142  END IMPLEMENTING CORRECT ACTIONS FOR FUNCTION CHOICES.

                    'TRY121.1  SUPPRESS REPAINTING UNLESS THERE IS A CHANGE.
                    If strAllowable <> Nothing Then
                        'TRY122  IMPLEMENTING NEW ACTION STRING AND ADDRESSING THE CORRECT COLOUMN
                        If .Fields("Action").FindString(strAllowable) = -1 Then
                            'If the Allowable action arising form the new mode is not currently listed, then fix up the action
                            ' field and re-write.
                            .Fields("Action").ValueString(lngRec) = strAllowable
                        Else
                            'Since the allowable action is already listed, the action field cannot be
                            'fixed up, so it has changed.
                            blnResetRequired = True

                        End If
                    End If

                Else

                    'TRY121.3   RESET MODE IF VALIDATEACTION RETURNS FALSE.
                    blnModeChange = ValidateAction(objTier, delegateTier, "DigitalIOAction", lngRec, .Fields("Action").ValueString(lngRec))

                End If
            End If

            'TRY121.1  SUPPRESS REPAINTING UNLESS THERE IS A CHANGE.
            'Normally.. we just accept the mode change.
            If blnResetRequired Then
                'TRY121.2  PROMPT USER OF RESET ACTION 
                strMsg = TerminalSupportSoftwareResources.Properties.Resources.ChangingTheModeSettingWillCauseOneOrMoreFieldsToBeSetBackToTheirDefaultValuesDoYouWishToContinue
                ' DefaultButton2 makes No the default, so pressing Enter keeps the old mode. Yes
                ' resets all six pin fields, not only Direction and Action.
                If objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.YesNo Or MsgBoxStyle.Information Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
                    'If so change the values.
                    'TRY102   FIXING RESET BUG.
                    'TRY124.2   NOW RESETTING ALL FIELDS NOT JUST DIRECTION, ACTION
                    With .Fields("Direction")
                        .ValueString(lngRec) = .DefaultValueString
                    End With
                    With .Fields("Action")
                        .ValueString(lngRec) = .DefaultValueString
                    End With
                    With .Fields("ActiveState")
                        .ValueString(lngRec) = .DefaultValueString
                    End With
                    With .Fields("DebounceTime")
                        .ValueString(lngRec) = .DefaultValueString
                    End With
                    With .Fields("SignalType")
                        .ValueString(lngRec) = .DefaultValueString
                    End With
                    With .Fields("MirroredTo")
                        .ValueString(lngRec) = .DefaultValueString
                    End With
                Else
                    'If not, set the pin's mode back to the previous value.
                    'TRY121.3   IF THE USER ENTERS A MODE CHANGE BUT REFUSES TO ACCEPT DEFAULT CHANGES.
                    blnModeChange = False   'TRY121.3
                End If
            End If
            'TRY121.1 END

            If blnModeChange = False Then
                ' Restores the mode saved on entry, whether ValidateAction failed or the user
                ' refused the reset.
                .Fields("DSDBM_DIGIO_OP_MODE").ValueLong(lngRec) = lngPrevState
            End If

        End With

        Return blnModeChange

    End Function

    Public Sub MapPinModeToUI(ByVal objTier As Itier, ByVal lngRec As Integer)

        Dim intMode As Integer
        'TRY117  BEGIN DB file to UI MODE MAPPING

        With objTier.CurrentProvider
            ' Copies one record's mode from item 55 into grid item 1108. The two items share row
            ' numbers.
            intMode = .Items(55).Fields("DSDBM_MPT_GPIO_OP_MODE").ValueLong(lngRec)   'DTS331
            .Items(1108).Fields("DSDBM_DIGIO_OP_MODE").ValueLong(lngRec) = intMode      'DTS331
        End With

        'TRY117   END

    End Sub

    Public Sub MapPinModeFromUI(ByVal objTier As Itier, ByVal lngRec As Integer)

        Dim intMode As Integer
        Dim lngLoop As Integer
        Dim objDigIoMode, objMptMode As IdbField
        'TRY117  BEGIN UI to DB file MODE MAPPING
        With objTier.CurrentProvider
            objDigIoMode = .Items(1108).Fields("DSDBM_DIGIO_OP_MODE")      'DTS331
            objMptMode = .Items(55).Fields("DSDBM_MPT_GPIO_OP_MODE")
        End With
        ' Copies every record, not just lngRec, over item 1108's record count, so item 55 needs at
        ' least as many records.
        For lngLoop = 1 To objDigIoMode.RecordCount
            intMode = objDigIoMode.ValueLong(lngLoop)
            objMptMode.ValueLong(lngLoop) = intMode
        Next lngLoop

        'TRY117   END

    End Sub

    ''' <summary>
    ''' Loads pin, input and output definitions from items 1228 to 1230 into ProgIODefinitions.
    ''' </summary>
    Public Function GenerateProgIOData(ByVal objTier As Itier) As Boolean

        Dim lngRecPcaPin As Integer
        Dim lngRecPcaInput As Integer
        Dim lngRecPcaOutput As Integer
        Dim lngLoop As Integer

        Dim objPcaPin As IdbItem
        Dim objPcaInput As IdbItem
        Dim objPcaOutput As IdbItem
        Dim objProgIoDefinitions As clsProgIODefs

        With objTier.CurrentProvider
            ' Without item 1228 nothing is built and False is returned. Items 1229 and 1230 are
            ' assumed to exist with it.
            If Not .Items.Exists(1228) Then
                Return False
            End If
            objPcaPin = .Items(1228)
            objPcaInput = .Items(1229)
            objPcaOutput = .Items(1230)
        End With

        With objPcaPin
            ' Each table is padded to its minimum before its count is taken, so the definitions
            ' are sized for at least MinRecords entries.
            While .RecordCount < .MinRecords
                .AddRecord()
            End While
            lngRecPcaPin = .RecordCount
        End With

        With objPcaInput
            While .RecordCount < .MinRecords
                .AddRecord()
            End While
            lngRecPcaInput = .RecordCount
        End With

        With objPcaOutput
            While .RecordCount < .MinRecords
                .AddRecord()
            End While
            lngRecPcaOutput = .RecordCount
        End With

        objProgIoDefinitions = objTier.ProgIODefinitions

        ' Fields in PCA pin records determine size of class objects.
        objProgIoDefinitions.ClassConstruct(lngRecPcaPin, lngRecPcaInput, lngRecPcaOutput)

        'Now set the properties.
        With objPcaPin.Fields("DSDBM_PCAPIN_PIN_ID")
            For lngLoop = 1 To lngRecPcaPin
                ' CByte throws OverflowException for values outside 0 to 255.
                objProgIoDefinitions.SetPinId(lngLoop - 1, CByte(.ValueLong(lngLoop)))
            Next
        End With
        With objPcaPin.Fields("DSDBM_PCAPIN_PIN_NAME")
            For lngLoop = 1 To lngRecPcaPin
                objProgIoDefinitions.SetPinName(lngLoop - 1, .ValueString(lngLoop))
            Next
        End With
        With objPcaPin.Fields("DSDBM_PCAPIN_INTERFACE")
            For lngLoop = 1 To lngRecPcaPin
                objProgIoDefinitions.SetPinInterface(lngLoop - 1, .ValueString(lngLoop))
            Next
        End With
        With objPcaPin.Fields("DSDBM_PCAPIN_INPUT")
            For lngLoop = 1 To lngRecPcaPin
                ' Only a stored 1 counts as true. Any other value, including 2, counts as false.
                objProgIoDefinitions.SetPinInput(lngLoop - 1, .ValueLong(lngLoop) = 1)
            Next
        End With
        With objPcaPin.Fields("DSDBM_PCAPIN_OUTPUT")
            For lngLoop = 1 To lngRecPcaPin
                objProgIoDefinitions.SetPinOutput(lngLoop - 1, .ValueLong(lngLoop) = 1)
            Next
        End With

        With objPcaInput.Fields("DSDBM_PCAINPUT_INPUT_ID")
            For lngLoop = 1 To lngRecPcaInput
                objProgIoDefinitions.SetInputActionId(lngLoop - 1, CByte(.ValueLong(lngLoop)))
            Next
        End With
        With objPcaInput.Fields("DSDBM_PCAINPUT_INPUT_NAME")
            For lngLoop = 1 To lngRecPcaInput
                objProgIoDefinitions.SetInputName(lngLoop - 1, .ValueString(lngLoop))
            Next
        End With
        With objPcaInput.Fields("DSDBM_PCAINPUT_INPUT_KEY")
            For lngLoop = 1 To lngRecPcaInput
                objProgIoDefinitions.SetInputKey(lngLoop - 1, .ValueString(lngLoop))
            Next
        End With
        With objPcaInput.Fields("DSDBM_PCAINPUT_DEACTIVATION_STATE")
            For lngLoop = 1 To lngRecPcaInput
                objProgIoDefinitions.SetInputDeactivationState(lngLoop - 1, .ValueLong(lngLoop) = 1)
            Next
        End With

        With objPcaOutput.Fields("DSDBM_PCAOUTPUT_OUTPUT_ID")
            For lngLoop = 1 To lngRecPcaOutput
                objProgIoDefinitions.SetOutputActionId(lngLoop - 1, CByte(.ValueLong(lngLoop)))
            Next
        End With
        With objPcaOutput.Fields("DSDBM_PCAOUTPUT_OUTPUT_NAME")
            For lngLoop = 1 To lngRecPcaOutput
                objProgIoDefinitions.SetOutputName(lngLoop - 1, .ValueString(lngLoop))
            Next
        End With
        With objPcaOutput.Fields("DSDBM_PCAOUTPUT_OUTPUT_KEY")
            For lngLoop = 1 To lngRecPcaOutput
                objProgIoDefinitions.SetOutputKey(lngLoop - 1, .ValueString(lngLoop))
            Next
        End With

        Return True
    End Function

    Public Function ValidateCTSRTS(ByVal objTier As Itier, ByVal delegateTier As Itier, ByVal vntValue As Object, ByVal strUIID As String, ByVal lngRec As Integer) As Boolean

        ' The delegate validator runs first. The mode checks only follow a value it accepts.
        Dim blnValid As Boolean = delegateTier.Validator.ValidatingByUIID(strUIID, vntValue, lngRec)
        Dim recTemp As Integer
        Dim strMsgss As String = String.Empty
        Dim strPinNameTemp As String = String.Empty

        If blnValid Then

            With objTier.CurrentProvider.Items(1108)

                If (.Fields.Exists("DSDBM_DIGIO_OP_MODE")) Then
                    ' vntValue is a pin ID and must fit in a byte.
                    strPinNameTemp = objTier.ProgIODefinitions.GetDigitalIOPinName(CByte(vntValue))
                    recTemp = objTier.ProgIODefinitions.GetDigitalIOGridRow(strPinNameTemp)
                    ' Mode 0 leaves the action unchanged. Mode 1 sets CTS control only for IOPCTS.
                    ' Mode 2 clears the action and rejects the value.
                    Select Case .Fields("DSDBM_DIGIO_OP_MODE").ValueLong(recTemp)

                        Case 1
                            If StrComp(strUIID, "IOPCTS") = 0 Then
                                .Fields("Action").ValueString(recTemp) = TerminalSupportSoftwareResources.Properties.Resources.CtsControlDce
                            End If

                        Case 2
                            .Fields("Action").ValueString(recTemp) = "No Action"
                            strMsgss = TerminalSupportSoftwareResources.Properties.Resources.Pin_Tk0_IsSetToOperateInTrunkedModeOnly
                            objTier.Messenger.MsgBox(strMsgss, MsgBoxStyle.Exclamation, strPinNameTemp)
                            blnValid = False

                    End Select

                End If
            End With

        End If

        Return blnValid

    End Function

    ''' <summary>
    ''' Returns False if the user refuses to replace the Data Unmuted conditions.
    ''' </summary>
    Public Function OnChangeAudioMode(ByVal objTier As Itier, ByVal lngVal As Integer, ByVal lngRec As Integer) As Boolean

        Dim blnChanged As Boolean
        Dim lngLoop As Integer
        Dim strMsgss As String = String.Empty
        Dim strTempVar As String = String.Empty
        Dim UnmuteConditionName As String = String.Empty
        Dim blnReturn As Boolean = True
        Dim listTestTemp As List(Of String) = Nothing

        ' Any audio mode other than 2 removes the Data Unmuted tap out condition.
        If lngVal <> 2 Then

            'Get string for record that must be changed.
            UnmuteConditionName = GetUnmuteConditionName(6, objTier.Messenger)   'DataUnmuted in resource file

            With objTier.CurrentProvider.Items(59)
                For lngLoop = 1 To .RecordCount
                    strTempVar = .Fields("TapOutUnmuteCondition").ValueString(lngLoop)
                    If StrComp(strTempVar, UnmuteConditionName) = 0 Then
                        'DTS371
                        If Not blnChanged Then
                            ' The user is asked once, at the first matching row. Yes replaces that
                            ' row and every later match; No stops before any row is changed.
                            strMsgss = TerminalSupportSoftwareResources.Properties.Resources.TheTapOutUnmuteConditionDataUnmutedIsNotValidForAnyModeOtherThanTrunkedIfYouContinueAnyTapOutUnmuteC
                            If objTier.Messenger.MsgBox(strMsgss, MsgBoxStyle.YesNo Or MsgBoxStyle.Information) = MsgBoxResult.Yes Then
                                blnChanged = True
                                listTestTemp = New List(Of String)
                                ' The replacement is the first combo entry for record lngRec, and
                                ' it is used for every matching row.
                                objTier.ProviderOwner.GetComboItemsByUIID(objTier.CurrentProvider, "TapOutUnmuteCondition", lngRec, listTestTemp)
                            Else
                                blnReturn = False
                                Exit For
                            End If
                        End If
                        If blnChanged Then
                            .Fields("TapOutUnmuteCondition").ValueString(lngLoop) = listTestTemp(0)
                        End If

                    End If
                Next

            End With

        End If

        ' Refreshed whether or not anything changed.
        objTier.Messenger.RefreshGridByUIID("AudioIOMicSource")

        Return blnReturn

    End Function

    Public Sub GetTapOutUnmute(ByVal objTier As Itier, ByVal strUIID As String, ByVal lngRec As Integer, ByVal xComboItems As List(Of String))

        Dim lngModeBase As Integer
        Dim lngTapOutTypeId As Integer
        Dim blnDefaultOnlyBase As Boolean

        Dim lngTapPoint As Integer

        With objTier.CurrentProvider
            lngModeBase = .Items(58).Fields("DSDBM_AUDIO_TAP_MODE").ValueLong(1)
            With .Items(59)
                lngTapPoint = .Fields("AudioIOTapOut").ValueLong(lngRec)
                ' Tap points not listed in TapPointRxPath count as off the Rx path.
                blnDefaultOnlyBase = TapPointRxPath(lngTapPoint)
                lngTapOutTypeId = GetAudioIOTapTypeID(.Fields("TapOutType").ValueString(lngRec))
            End With
        End With

        ' Example: type D on tap point 10 with tap mode 2 lists Busy Detect, Busy Detect Subaud,
        ' Rx Mute Open, Except On PTT, Data Unmuted and Speaker Unmuted. Type E drops Except On
        ' PTT.
        Select Case True

            'TRY111.1  BEGIN UNMUTE True IF TAPOUT TAP TYPE IS EMPTY
            Case lngTapOutTypeId = 0
                xComboItems.Clear()
                xComboItems.Add(GetUnmuteConditionName(-1, objTier.Messenger))  'TRY111.1  BEGIN UNMUTE CONDITIONS

            ' Tap points off the Rx path offer On PTT alone.
            Case Not lngTapOutTypeId = 4 And Not blnDefaultOnlyBase
                xComboItems.Clear()
                xComboItems.Add(GetUnmuteConditionName(0, objTier.Messenger))  'DTS11B

            Case Not lngTapOutTypeId = 4 And blnDefaultOnlyBase
                xComboItems.Clear()
                xComboItems.Add(GetUnmuteConditionName(1, objTier.Messenger))  ' TRY111.1  
                xComboItems.Add(GetUnmuteConditionName(2, objTier.Messenger))
                xComboItems.Add(GetUnmuteConditionName(3, objTier.Messenger))
                xComboItems.Add(GetUnmuteConditionName(4, objTier.Messenger))
                ' Data Unmuted only when the audio tap mode is 2. Speaker Unmuted only on tap
                ' point 10.
                If lngModeBase = 2 Then
                    xComboItems.Add(GetUnmuteConditionName(6, objTier.Messenger))
                End If
                'TRY111.1  END UNMUTE CONDITIONS
                If lngTapPoint = 10 Then
                    xComboItems.Add(GetUnmuteConditionName(7, objTier.Messenger))
                End If

            Case lngTapOutTypeId = 4 And blnDefaultOnlyBase
                xComboItems.Clear()
                xComboItems.Add(GetUnmuteConditionName(1, objTier.Messenger))  'TRY111.1  BEGIN UNMUTE CONDITIONS
                xComboItems.Add(GetUnmuteConditionName(2, objTier.Messenger))
                xComboItems.Add(GetUnmuteConditionName(3, objTier.Messenger))
                If lngModeBase = 2 Then
                    xComboItems.Add(GetUnmuteConditionName(6, objTier.Messenger))
                End If
                'TRY111.1  END UNMUTE CONDITIONS
                If lngTapPoint = 10 Then
                    xComboItems.Add(GetUnmuteConditionName(7, objTier.Messenger))
                End If

            Case lngTapOutTypeId = 4 And Not blnDefaultOnlyBase
                xComboItems.Clear()
                xComboItems.Add(GetUnmuteConditionName(0, objTier.Messenger))

        End Select

    End Sub

    ''' <summary>
    ''' Fills the display-name fields of item 59 from their stored IDs. SetAudioIO converts them
    ''' back.
    ''' </summary>
    Public Sub GetAudioIO(ByVal Provider As Iprovider, ByVal DerivedFieldID As String, ByVal RecordNr As Integer, ByVal objMessenger As ITransMessage)

        Dim lngLoop As Integer
        Dim objTapTypeField As IdbField
        Dim objTapType As IdbField
        Dim objTapOutField As IdbField
        Dim objTapOutType As IdbField
        Dim objTapOut As IdbField
        Dim lngAudioIOTapOutType As Integer

        With Provider.Items(59)
            'Now check the number of entries in the file. We need to delete any extras
            'and add any that are required.
            While .RecordCount > .MaxRecords
                ' Drops records from the end down to MaxRecords, then pads up to MinRecords.
                .DeleteRecord(.RecordCount)
            End While
            While .RecordCount < .MinRecords
                .AddRecord()
            End While

            For lngLoop = 1 To .RecordCount
                objTapType = .Fields("TapInType")
                objTapTypeField = .Fields("AudioIOTapInType")
                objTapOutType = .Fields("TapOutType")
                objTapOutField = .Fields("AudioIOTapOutType")
                objTapOut = .Fields("AudioIOTapOut")

                objTapType.ValueString(lngLoop) = GetAudioIOTapTypeName(objTapTypeField.ValueLong(lngLoop), objMessenger)

                ' A tap out of 0 fixes the shown type: D on the first row and C on all others,
                ' whatever type is stored.
                If objTapOut.ValueLong(lngLoop) = 0 Then
                    If lngLoop = 1 Then
                        lngAudioIOTapOutType = 3
                    Else
                        lngAudioIOTapOutType = 2
                    End If
                Else
                    lngAudioIOTapOutType = objTapOutField.ValueLong(lngLoop)
                End If
                objTapOutType.ValueString(lngLoop) = GetAudioIOTapTypeName(lngAudioIOTapOutType, objMessenger)

                ' A stored ID with no name shows as an empty string.
                .Fields("TapInUnmuteCondition").ValueString(lngLoop) = GetUnmuteConditionName(.Fields("AudioIOTapInUnmuteCondition").ValueLong(lngLoop), objMessenger)
                .Fields("TapOutUnmuteCondition").ValueString(lngLoop) = GetUnmuteConditionName(.Fields("AudioIOTapOutUnmuteCondition").ValueLong(lngLoop), objMessenger)

            Next
        End With

    End Sub

    ''' <summary>
    ''' Writes display names back as IDs and copies each row's mic source from item 1096.
    ''' </summary>
    Public Sub SetAudioIO(ByVal provider As Iprovider)

        Dim intCounter As Integer
        Dim objAudioIO As IdbItem
        Dim objPcaInput As IdbItem
        Dim objMPTLauncher As IdbItem

        objAudioIO = provider.Items(59)
        objPcaInput = provider.Items(25)
        objMPTLauncher = provider.Items(1096)

        For Each intCounter In objAudioIO.RecordNumbers

            'TRY127
            objAudioIO.Fields("AudioIOLabel").ValueString(intCounter) = String.Empty

            ' DTS331
            objAudioIO.Fields("AudioIOTapInType").ValueLong(intCounter) = GetAudioIOTapTypeID(objAudioIO.Fields("TapInType").ValueString(intCounter))
            objAudioIO.Fields("AudioIOTapOutType").ValueLong(intCounter) = GetAudioIOTapTypeID(objAudioIO.Fields("TapOutType").ValueString(intCounter))

            ' Row 1 has no mic source. Row n takes MicSelect<n-1> from item 1096 and writes n-1
            ' into record n-1 of item 25. For example, row 3 reads MicSelect2 and writes 2 into
            ' record 2.
            If intCounter > 1 Then
                Dim mic_source As Integer = objMPTLauncher.Fields("MicSelect" & (intCounter - 1).ToString()).ValueLong(1)
                objAudioIO.Fields("AudioIOMicSource").ValueLong(intCounter) = mic_source
                objPcaInput.Fields("MicSelect").ValueLong(intCounter - 1) = (intCounter - 1)
            End If

            ' DTS331 TRY118.3
            objAudioIO.Fields("AudioIOTapInUnmuteCondition").ValueLong(intCounter) = GetUnmuteConditionID(objAudioIO.Fields("TapInUnmuteCondition").ValueString(intCounter))
            ' A name matching no condition gives 0, the same ID as On PTT.
            objAudioIO.Fields("AudioIOTapOutUnmuteCondition").ValueLong(intCounter) = GetUnmuteConditionID(objAudioIO.Fields("TapOutUnmuteCondition").ValueString(intCounter))

        Next
    End Sub

    ''' <summary>
    ''' Only the first letter counts: A to E give 0 to 4, and any other letter gives 0. Asc raises
    ''' an error on an empty string, so the name must not be empty.
    ''' </summary>
    Private Function GetAudioIOTapTypeID(ByVal strTapType As String) As Integer

        Select Case Asc(Left(strTapType, 1))
            Case 65 'A  DTS376
                GetAudioIOTapTypeID = 0

            Case 66 'B
                GetAudioIOTapTypeID = 1

            Case 67 'C
                GetAudioIOTapTypeID = 2

            Case 68 'D
                GetAudioIOTapTypeID = 3

            Case 69 'E
                GetAudioIOTapTypeID = 4

        End Select

    End Function

    ''' <summary>
    ''' Tap points not listed return False.
    ''' </summary>
    Private Function TapPointRxPath(ByVal lngTapTypeID As Integer) As Boolean

        ' At the moment only Rx path tap points.
        Select Case lngTapTypeID
            Case 0
                Return False
            Case 1
                Return True
            Case 2
                Return True
            Case 4
                Return True
            Case 5
                Return True
            Case 7
                Return True
            Case 10
                Return True

            Case 19
                Return False
            Case 20
                Return False
            Case 21
                Return False
            Case 24
                Return False
            Case 28
                Return False
            Case 29
                Return False
        End Select

    End Function

    ''' <summary>
    ''' Inverse of GetUnmuteConditionID. Both -1 and unknown IDs give an empty name.
    ''' </summary>
    Private Function GetUnmuteConditionName(ByVal lngUnmuteCondition As Integer, ByVal objMessenger As ITransMessage) As String
        'TRY111.1  ADDING RX MUTE OPEN AND NONE

        Select Case lngUnmuteCondition
            Case -1
                Return String.Empty

            Case 0
                Return TerminalSupportSoftwareResources.Properties.Resources.OnPtt

            Case 1
                Return TerminalSupportSoftwareResources.Properties.Resources.BusyDetect

            Case 2
                Return TerminalSupportSoftwareResources.Properties.Resources.BusyDetectSubaud

            Case 3
                Return TerminalSupportSoftwareResources.Properties.Resources.RxMuteOpen

            Case 4
                Return TerminalSupportSoftwareResources.Properties.Resources.ExceptOnPtt

            Case 5
                Return TerminalSupportSoftwareResources.Properties.Resources.Inactive

            Case 6                 'TRY111.1  ADDITIONAL UNMUTE CONDITION
                Return TerminalSupportSoftwareResources.Properties.Resources.DataUnmuted

            Case 7
                Return TerminalSupportSoftwareResources.Properties.Resources.SpeakerUnmuted

            Case Else
                Return String.Empty

        End Select

    End Function

    ''' <summary>
    ''' Inverse of GetUnmuteConditionName. An empty name gives -1.
    ''' </summary>
    Private Function GetUnmuteConditionID(ByVal strUnmuteCondition As String) As Integer

        'TRY111.1  ADDING RX MUTE OPEN AND NONE
        Select Case strUnmuteCondition
            Case String.Empty
                Return -1

            Case TerminalSupportSoftwareResources.Properties.Resources.OnPtt
                Return 0

            Case TerminalSupportSoftwareResources.Properties.Resources.BusyDetect
                Return 1

            Case TerminalSupportSoftwareResources.Properties.Resources.BusyDetectSubaud
                Return 2

            Case TerminalSupportSoftwareResources.Properties.Resources.RxMuteOpen
                Return 3

            Case TerminalSupportSoftwareResources.Properties.Resources.ExceptOnPtt
                Return 4

            Case TerminalSupportSoftwareResources.Properties.Resources.Inactive
                Return 5

            Case TerminalSupportSoftwareResources.Properties.Resources.DataUnmuted                 'TRY111.1  ADDITIONAL UNMUTE CONDITION
                Return 6

            Case TerminalSupportSoftwareResources.Properties.Resources.SpeakerUnmuted
                Return 7

        End Select

    End Function

    Private Function GetAudioIOTapTypeName(ByVal lngTapType As Integer, ByVal objMessenger As ITransMessage) As String

        'TRY120.2  BEGIN RECEIVER CONNECTION SEQUENCE AND GRID FIXING.

        Select Case lngTapType
            Case 0
                Return TerminalSupportSoftwareResources.Properties.Resources.ABypassIn

            Case 1
                Return TerminalSupportSoftwareResources.Properties.Resources.BCombine

            Case 2
                Return TerminalSupportSoftwareResources.Properties.Resources.CBypassOut

            Case 3
                Return TerminalSupportSoftwareResources.Properties.Resources.DSplit

            Case 4
                Return TerminalSupportSoftwareResources.Properties.Resources.ESplice

            Case Else
                Return String.Empty

        End Select

    End Function

    ''' <summary>
    ''' Copies a preset or home channel, or preset call number, into the activation value of the
    ''' first pin using that action.
    ''' </summary>
    Public Sub SetActionParameters(ByVal objTier As Itier, ByVal Provider As Iprovider, ByVal DerivedFieldID As String, ByVal RecordNr As Integer)
        '================================
        'Sets the activation and deactivation values of the IO pin whose action is a preset channel,
        'home channel or a preset call.
        '================================

        Dim strFindRecord As String = String.Empty
        Dim strFindRecordAlt As String = String.Empty
        Dim lngRowLoop As Integer
        Dim lngZoneNr As Integer
        Dim blnDeactivate As Boolean
        Dim lngFKey As Integer

        blnDeactivate = False

        Select Case DerivedFieldID

            'TRY112  BEGIN REORGANISATION FOR PRESET CHANNEL.
            Case "0.DSDBM_PRESET_CHANNEL_NR"
                strFindRecord = TerminalSupportSoftwareResources.Properties.Resources.PresetChannel
                strFindRecordAlt = strFindRecord                       'DTS394
                lngZoneNr = Provider.Field("DSDBM_PRESET_ZONE_ID").ValueLong(1)
                lngFKey = Provider.Field(DerivedFieldID).ValueLong(1)
                ' Channel numbers are converted through the CIB table for the zone. Preset call
                ' numbers are written as stored.
                lngFKey = gobjLocalTier.CibTable.FindCibRec(objTier, lngZoneNr, lngFKey)
                blnDeactivate = objTier.ProgIODefinitions.GetDigitalIODeactivationStateByKey("PRESET_CHANNEL", True)

            Case "0.DSDBM_HOME_CHANNEL_NR"
                strFindRecord = TerminalSupportSoftwareResources.Properties.Resources.HomeChannel
                strFindRecordAlt = strFindRecord                       'DTS394
                lngZoneNr = Provider.Field("DSDBM_HOME_ZONE_ID").ValueLong(1)
                lngFKey = Provider.Field(DerivedFieldID).ValueLong(1)
                lngFKey = gobjLocalTier.CibTable.FindCibRec(objTier, lngZoneNr, lngFKey)
                blnDeactivate = objTier.ProgIODefinitions.GetDigitalIODeactivationStateByKey("GOTO_HOME_CHANNEL", True)

            Case "0.DSDBM_CHANNEL_PRESET_CALL_NR"
                strFindRecord = TerminalSupportSoftwareResources.Properties.Resources.SendChannelPresetCall
                strFindRecordAlt = strFindRecord
                lngFKey = Provider.Field(DerivedFieldID).ValueLong(1)
                blnDeactivate = objTier.ProgIODefinitions.GetDigitalIODeactivationStateByKey("SEND_INDEXED_TX_CALL", True)

            Case "0.DSDBM_NETWORK_PRESET_CALL_NR"
                'TRY112  END REORGANISATION FOR PRESET CHANNEL.
                strFindRecord = TerminalSupportSoftwareResources.Properties.Resources.SendNetworkPresetCall
                ' Matches the mode 1 and mode 0 names of the network preset call. The mode 2 name
                ' is not matched.
                strFindRecordAlt = TerminalSupportSoftwareResources.Properties.Resources.SendNetworkPresetCallExternalCall
                lngFKey = Provider.Field(DerivedFieldID).ValueLong(1)
                blnDeactivate = objTier.ProgIODefinitions.GetDigitalIODeactivationStateByKey("SEND_FREE_FORMAT_PRESET", True)
            Case Else
                strFindRecord = String.Empty
        End Select
        ' vbNullString compares equal to an empty string, so an unknown field ID leaves every pin
        ' alone.
        If strFindRecord <> vbNullString Then
            With Provider
                For lngRowLoop = 1 To .Items("1108").RecordCount
                    'Pin Action
                    If .Field("1108.Action").ValueString(lngRowLoop) = strFindRecord Or .Field("1108.Action").ValueString(lngRowLoop) = strFindRecordAlt Then
                        ' Item 55 shares row numbers with item 1108. Only the first matching pin
                        ' is updated, and deactivation is written only when the action's
                        ' definition sets a deactivation state.
                        .Field("55.GPIOActivation1").ValueLong(lngRowLoop) = lngFKey
                        If blnDeactivate Then
                            .Field("55.GPIODeActivation1").ValueLong(lngRowLoop) = lngFKey
                        End If

                        Exit For
                    End If

                Next
            End With
        End If

    End Sub

    Public Sub OnBcdZoneChanged(ByVal tier As Itier, ByVal recordNumber As Integer)
        Dim strZoneNrT As String
        Dim listTemp As List(Of String)
        With tier.CurrentProvider.Items(70)
            strZoneNrT = .Fields("DSDBM_BCD_ZONE").ValueString(recordNumber)
            With .Fields("DSDBM_BCD_CHANNEL")
                ' An empty zone clears the channel. Otherwise the zone text must be numeric, or
                ' CInt throws.
                If String.IsNullOrEmpty(strZoneNrT) Then
                    .ValueString(recordNumber) = String.Empty
                Else
                    listTemp = New List(Of String)
                    listTemp.Add(String.Empty)
                    gobjLocalTier.ZoneUtilities.GetChannelsInZone(tier.CurrentProvider, CInt(strZoneNrT), recordNumber, listTemp)
                    .ValueString(recordNumber) = listTemp(0)
                End If
            End With
        End With

    End Sub

    ''' <summary>
    ''' Splits combined action names read from file into the name offered in each pin's mode.
    ''' </summary>
    Public Function OnPostRead(ByVal objTier As Itier) As Boolean

        Dim objFieldMode, objFieldAction As IdbField
        Dim lngRec, lngMode As Integer
        Dim strActionTemp As String = String.Empty


        With objTier.CurrentProvider.Items(1108)
            If Not .Fields.Exists("DSDBM_DIGIO_OP_MODE") Then
                Return True
            End If
            objFieldMode = .Fields("DSDBM_DIGIO_OP_MODE")
            objFieldAction = .Fields("Action")
        End With

        For lngRec = 1 To objFieldMode.RecordCount
            lngMode = objFieldMode.ValueLong(lngRec)
            ' Mode 0 rows keep the combined names. In modes 1 and 2 a combined name becomes the
            ' part offered in that mode, so the value matches the list GetActionComboItems builds.
            If lngMode <> 0 Then
                strActionTemp = Nothing
                Select Case objFieldAction.ValueString(lngRec)

                    Case TerminalSupportSoftwareResources.Properties.Resources.SendNetworkPresetCallExternalCall
                        Select Case lngMode
                            Case 1
                                strActionTemp = TerminalSupportSoftwareResources.Properties.Resources.SendNetworkPresetCall


                            Case 2
                                strActionTemp = TerminalSupportSoftwareResources.Properties.Resources.ExternalCall
                        End Select


                    Case TerminalSupportSoftwareResources.Properties.Resources.BusyStatusradioHasService
                        Select Case lngMode
                            Case 1
                                strActionTemp = TerminalSupportSoftwareResources.Properties.Resources.BusyStatus


                            Case 2
                                strActionTemp = TerminalSupportSoftwareResources.Properties.Resources.RadioHasService

                        End Select

                    Case TerminalSupportSoftwareResources.Properties.Resources.SignallingAudioMuteStatusradioOnTrafficChannel
                        Select Case lngMode
                            Case 1
                                strActionTemp = TerminalSupportSoftwareResources.Properties.Resources.SignallingAudioMuteStatus

                            Case 2
                                strActionTemp = TerminalSupportSoftwareResources.Properties.Resources.RadioOnTrafficChannel

                        End Select

                    Case TerminalSupportSoftwareResources.Properties.Resources.CallSetupStatusradioIdle
                        Select Case lngMode
                            Case 1
                                strActionTemp = TerminalSupportSoftwareResources.Properties.Resources.CallSetupStatus

                            Case 2
                                strActionTemp = TerminalSupportSoftwareResources.Properties.Resources.RadioIdle

                        End Select

                    Case TerminalSupportSoftwareResources.Properties.Resources.CtsControlDceReadyForNpd
                        Select Case lngMode
                            Case 1
                                strActionTemp = TerminalSupportSoftwareResources.Properties.Resources.CtsControlDce

                            Case 2
                                strActionTemp = TerminalSupportSoftwareResources.Properties.Resources.ReadyForNpd

                        End Select

                End Select
                ' Names already specific to one mode are left as they are.
                If strActionTemp <> Nothing Then objFieldAction.ValueString(lngRec) = strActionTemp
            End If
        Next
        Return True

    End Function

    'TRY118  BEGIN REMOVE SPEAKER UNMUTE CONDITION IF TAPOUT CHANGES
    Public Function RemoveSpeakerUnmuteTapOut(ByVal objTier As Itier, ByVal destProv As Iprovider) As Boolean

        Dim TemUnmuteCondition() As Integer = Nothing
        Dim lngLoop As Integer

        Dim objAudio As IdbItem

        With destProv

            objAudio = .Items(59)
            ' Every row with tap out unmute condition 7 goes back to condition 0, tap out 0 and
            ' tap type 2.
            If objAudio.Fields("AudioIOTapOutUnmuteCondition").FindMatchesLong(7, TemUnmuteCondition) Then

                For lngLoop = 0 To VB6ArrayMethods.UBound6(TemUnmuteCondition, 1)
                    objAudio.Fields("AudioIOTapOutUnmuteCondition").ValueLong(TemUnmuteCondition(lngLoop)) = 0
                    objAudio.Fields("AudioIOTapOut").ValueLong(TemUnmuteCondition(lngLoop)) = 0
                    objAudio.Fields("AudioIOTapOutType").ValueLong(TemUnmuteCondition(lngLoop)) = 2

                Next
            End If

        End With
        RemoveSpeakerUnmuteTapOut = True

    End Function

    ''' <summary>
    ''' Upgrade step: clears input actions that the newer database version does not keep.
    ''' </summary>
    Public Function Database40To41DigProgIOChanges(ByVal objTier As Itier, ByVal dest As Iprovider) As Boolean

        Dim lngRow As Integer
        Dim ObjInputAction, ObjInputActionDeactivation, objInputPin As IdbField

        With dest.TorsoPartition.Items(55)
            ObjInputAction = .Fields("DigitalIOInputActivationAction")
            ObjInputActionDeactivation = .Fields("DigitalIOInputDeactivationAction")
            objInputPin = .Fields("DigitalIOInputPinID")
        End With


        For lngRow = 1 To ObjInputAction.RecordCount
            ' On pin 36, an activation or deactivation action of 1 becomes 0.
            If objInputPin.ValueLong(lngRow) = 36 Then

                If ObjInputAction.ValueLong(lngRow) = 1 Then
                    ObjInputAction.ValueLong(lngRow) = 0
                End If

                If ObjInputActionDeactivation.ValueLong(lngRow) = 1 Then
                    ObjInputActionDeactivation.ValueLong(lngRow) = 0
                End If

            End If

            ' Action 42 becomes 0 on every pin, both as activation and as deactivation.
            If ObjInputAction.ValueLong(lngRow) = 42 Then
                ObjInputAction.ValueLong(lngRow) = 0
            End If

            If ObjInputActionDeactivation.ValueLong(lngRow) = 42 Then
                ObjInputActionDeactivation.ValueLong(lngRow) = 0
            End If

        Next


        Database40To41DigProgIOChanges = True


    End Function

    ''' <summary>
    ''' Downgrade check only: returns False, with a message, when an input uses action 48.
    ''' </summary>
    Public Function Database41To40DigProgIOChanges(ByVal objTier As Itier, ByVal dest As Iprovider) As Boolean
        'DTS312NEW   This sub is called by DTS109NEW and DTS342NEW downgrade.

        Dim lngRow As Integer
        Dim ObjInputAction, ObjInputActionDeactivation As IdbField
        Dim strErrString As String = String.Empty

        With dest.TorsoPartition.Items(55)
            ObjInputAction = .Fields("DigitalIOInputActivationAction")
            ObjInputActionDeactivation = .Fields("DigitalIOInputDeactivationAction")
        End With


        ' The first row holding action 48, as activation or deactivation, refuses the downgrade,
        ' and nothing is changed.
        For lngRow = 1 To ObjInputAction.RecordCount
            'Call cleardown is not supported by the older database version.
            If ObjInputAction.ValueLong(lngRow) = 48 Then
                'DTS312
                strErrString = TerminalSupportSoftwareResources.Properties.Resources.ThisRadioDatabaseVersionDoesNotCallCleardownAsADigitalProgrammableIoInput
                objTier.Messenger.MsgBox(strErrString, MsgBoxStyle.Exclamation)

                Return False

            End If

            If ObjInputActionDeactivation.ValueLong(lngRow) = 48 Then
                'DTS312
                strErrString = TerminalSupportSoftwareResources.Properties.Resources.ThisRadioDatabaseVersionDoesNotCallCleardownAsADigitalProgrammableIoInput
                objTier.Messenger.MsgBox(strErrString, MsgBoxStyle.Exclamation)

                Return False
            End If

        Next

        Return True

    End Function

    ''' <summary>
    ''' Downgrade check only: returns False, with a message, when a pin uses an action the older
    ''' version lacks.
    ''' </summary>
    Public Function Database52To51DigProgIOChanges(ByVal objTier As Itier, ByVal dest As Iprovider) As Boolean

        Dim lngRow As Integer
        Dim objInputAction, objOutputAction, objInputActionDeactivation As IdbField
        Dim strErrString As String = String.Empty

        With dest.TorsoPartition.Items(55)
            objInputAction = .Fields("DigitalIOInputActivationAction")
            objInputActionDeactivation = .Fields("DigitalIOInputDeactivationAction")

        End With

        objOutputAction = dest.TorsoPartition.Items(56).Fields("DigitalIOOutputAction")

        ' Inputs are checked before outputs. The first hit on input 44 or 45, or on output 48 or
        ' 49, refuses the downgrade without changing anything.
        For lngRow = 1 To objInputAction.RecordCount
            'Function Key 5 or 6 is not supported by the older database version.
            If objInputAction.ValueLong(lngRow) = 44 Or objInputAction.ValueLong(lngRow) = 45 Then
                strErrString = TerminalSupportSoftwareResources.Properties.Resources.ThisRadioDatabaseVersionDoesNotFunctionKey5Or6AsADigitalProgrammableIoInput
                objTier.Messenger.MsgBox(strErrString, MsgBoxStyle.Exclamation)

                Return False

            End If

            If objInputActionDeactivation.ValueLong(lngRow) = 44 Or objInputActionDeactivation.ValueLong(lngRow) = 45 Then
                strErrString = TerminalSupportSoftwareResources.Properties.Resources.ThisRadioDatabaseVersionDoesNotFunctionKey5Or6AsADigitalProgrammableIoInput
                objTier.Messenger.MsgBox(strErrString, MsgBoxStyle.Exclamation)
                Return False

            End If

        Next

        For lngRow = 1 To objOutputAction.RecordCount
            If objOutputAction.ValueLong(lngRow) = 48 Or objOutputAction.ValueLong(lngRow) = 49 Then
                strErrString = TerminalSupportSoftwareResources.Properties.Resources.ThisRadioDatabaseVersionDoesNotFunctionKey5Or6StatusAsADigitalProgrammableIoOutput

                objTier.Messenger.MsgBox(strErrString, MsgBoxStyle.Exclamation)

                Return False

            End If
        Next

        Return True

    End Function
    'END TRY118

End Class
