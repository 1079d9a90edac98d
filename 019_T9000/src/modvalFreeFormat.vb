Imports Types
Imports DorteTia.VB6Library.VB6Methods
Imports DorteTia.VB6Library.VB6ArrayMethods
Imports DorteTia.VB6Library.VB6SpecialMethods
Imports TerminalSupportSoftwareResources.Properties

Module modvalFreeFormat

    ''' <summary>
    ''' Rejects a burst containing the repeat tone, and checks the status burst against the number
    ''' of S bursts in the Tx format. It then rebuilds the sequence and stores it in two places.
    ''' Returns False right after showing a message, so nothing is saved in that case.
    ''' </summary>
    Public Function ValidateFreeFormatBurst(ByRef objTier As Types.Itier, ByRef strUIID As String, ByRef varValue As Object, ByRef lngRecordNr As Integer, _
                                            Optional ByVal RepeatTone As String = "") As Boolean

        Dim lngTR As Integer
        Dim strFieldName As String = String.Empty
        Dim strMessage As String = String.Empty
        Dim strValue As String = String.Empty
        Dim strCallString As String = String.Empty
        Dim blnCharacterPresent As Boolean = False
        Dim prov As Iprovider
        prov = objTier.CurrentProvider
        ' Selcall record of the system being edited. The copy at the end of the provider is
        ' written to this record, not to lngRecordNr.
        lngTR = prov.Field("CurrentSelcallNumber").ValueLong(1)

        If strUIID <> "FreeFormStatus" Then

            ' An empty RepeatTone means look the tone up from the current selcall system.
            If RepeatTone <> vbNullString Then
                strValue = RepeatTone
            Else
                ' The stored tone is numeric and bursts are hex digit text, so 14 becomes "E"
                ' before the search.
                strValue = Hex(prov.Field("RepeatTone").ValueLong(prov.Field("CurrentSelcallNumber").ValueLong(1)))
            End If

            If InStr(CStr(varValue), strValue) > 0 Then

                strMessage = Resources.YouMustNotUseTheRepeatTone_Tk0_InThisSequence
                objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation, strValue)
                Return False
            End If

        End If

        If strUIID = "FreeFormStatus" Then

            'If there are two S's in the TxF then...
            If InStr(prov.Field("TxFormat_t9k").ValueString(lngTR), "SS") > 0 Then

                'Allow V or alternatively two selected characters
                If CStr(varValue) <> "V" And CStr(varValue) <> "VV" And Len6(CStr(varValue)) > 0 Then

                    ' Only the first and last characters are tested for A-F. "12" passes, while
                    ' "A1" and "1B" are rejected.
                    If InStr("ABCDEF", Left(CStr(varValue), 1)) > 0 Or _
                    InStr("ABCDEF", Right(CStr(varValue), 1)) > 0 Then

                        strMessage = Resources.ThereAre2SsInTheTxFormatSoTheStatusValueMustBeBetween0And99OrV
                        objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation)

                        Return False

                    End If
                End If

                'if there is one S then...
            ElseIf InStr(prov.Field("TxFormat_t9k").ValueString(lngTR), "S") > 0 Then
                'If there is one S in the TxF and the value contains a V at any point...

                If InStr(CStr(varValue), "V") > 0 Then
                    'IF VV, then save V only, else save V (e.g. abVD would be empty, sp would be fine)
                    varValue = "V"
                End If

            Else
                'If there is no S in the TxF, the status field MUST be blank

                If Len6(CStr(varValue)) Then

                    strMessage = Resources.ThereIsNoSBurstInTheTxFormatSoYouMayNotSpecifyAStatusBurst
                    objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation)
                    Return False
                End If

            End If

            ' With one S, any V was already collapsed to "V". This also turns a "VV" allowed by
            ' the two-S branch into a single V.
            If CStr(varValue) = "VV" Then
                varValue = "V"

            End If

            ' A two-character value that mixes V with another character is rejected. Both "1V" and
            ' "V1" fail.
            If Len6(CStr(varValue)) = 2 Then
                If (Mid(CStr(varValue), 1, 1) = "V" And Mid(CStr(varValue), 2, 1) <> "V") Or (Mid(CStr(varValue), 1, 1) <> "V" And _
                Mid(CStr(varValue), 2, 1) = "V") Then
                    strMessage = Resources.YouHaveAVWithAnotherCharacterInTheStatusBurstIfAVIsDefinedItMustBeTheOnlyCharacterInThisField
                    objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation)
                    Return False
                End If
            End If

        End If

        'Save the Free Format Sequence field
        strCallString = GetFreeFormatSequenceFromBursts(objTier, lngRecordNr, strUIID, varValue)

        ' The whole sequence is rebuilt on every edit, so both stored copies always come from the
        ' same string.
        prov.Field("FreeFormSequence").ValueString(lngRecordNr) = strCallString


        ' The field name depends on lngRecordNr, but the record written is the current selcall
        ' number.
        strFieldName = GetFreeFormatFieldName(lngRecordNr)

        'Save the correct FreeFormSequenceNN field from the end of the Provider
        prov.Field(strFieldName).ValueString(lngTR) = strCallString


        prov = Nothing

        Return True

    End Function

    ''' <summary>
    ''' Obtain String To Be Saved In FreeFormSequnceXX
    ''' </summary>
    ''' <param name="objTier">object of the type tier which is used to access the data dictionary</param>
    ''' <param name="strUIID">Character string specifying the caption of the field being modified</param>
    ''' <param name="varValue">Character value which substitutes for the one currently residing in the table (if any)</param>
    ''' <param name="lngRecordNr">Selcall number within the call area</param>
    ''' <returns>A string of characters representing the updated call area stored in the project file</returns>
    ''' <remarks>
    ''' The sub routine enabled to acquire all free format system call characters and calculate the new call 
    ''' character string, any gaps or otherwise,  that is required for insertion in the Network Preset FS00 
    ''' call field.
    ''' </remarks>
    Public Function GetFreeFormatSequenceFromBursts(ByRef objTier As Itier, ByRef lngRecordNr As Integer, _
                                                    Optional ByRef strUIID As String = "", _
                                                    Optional ByRef varValue As Object = "") As String
        Dim i As Short
        Dim lngGap As Short
        Dim lngSN As Integer
        Dim strDictGapFieldName As String = String.Empty
        Dim strFieldName As String = String.Empty
        Dim strValue As String = String.Empty
        Dim strSelcall As String = String.Empty
        Dim varDictFieldNames As Object = Nothing
        Dim varDictGapFieldNames As Object = Nothing
        '11110 Terminal is not setting the repeat tone canc
        Dim strGroupTone As String = String.Empty

        Dim prov As Iprovider
        prov = objTier.CurrentProvider

        strSelcall = String.Empty

        'CQ00259273 -
        'Dictionary fieldnames for user selection of combinations of free format fields.
        varDictFieldNames = New String() {"FreeFormBurstB", "FreeFormBurstR1", "FreeFormBurstR2", "FreeFormBurstR3", "FreeFormStatus"}


        'Dictionary fieldnames of the free format fields as they are read from the provider
        varDictGapFieldNames = New String() {"49.FreeFormBurstB_UI", "49.FreeFormBurstR1_UI", "49.FreeFormBurstR2_UI", "49.FreeFormBurstR3_UI", _
                                        "49.FreeFormStatus_UI"}

        ' varDictFieldNames and varDictGapFieldNames are read by the same index and must keep the
        ' same order. That order is B, R1, R2, R3, Status.
        For i = 0 To UBound6(varDictFieldNames)
            strFieldName = varDictFieldNames(i)

            ' The field being edited is not yet in the provider, so its new value comes from
            ' varValue.
            If strUIID = strFieldName Then
                strValue = varValue
                ' The group tone comes from the current selcall system, not from lngRecordNr.
                lngSN = prov.Field("CurrentSelcallNumber").ValueLong(1)
                ' /// 11110: Terminal not Setting the repeat tone canc
                If strFieldName <> "FreeFormStatus" Then

                    strGroupTone = ConvertToneToString(ByVal6(prov.Field("GroupTone").ValueLong(lngSN)))

                    ' Non-status bursts pass through SwapTone1WithTone2 with the group tone and
                    ' "G". varValue is ByRef, so writing the result back makes the caller's chain
                    ' hold the converted text.
                    strValue = SwapTone1WithTone2(strValue, strGroupTone, "G")
                    varValue = strValue
                End If

            Else
                'values are coming from the provider, which is not subject to cancellation ...yet
                strValue = prov.Field(varDictGapFieldNames(i)).ValueString(lngRecordNr)
            End If

            ' Bursts are joined in fixed order, each one followed by its gap.
            strSelcall = strSelcall & strValue

            'Get the free format gap 2 to gap 5

            If i < UBound6(varDictFieldNames) Then
                ' & binds looser than +, so i = 0 gives "FreeFormGap1". Gaps 1 to 4 sit between
                ' the five bursts, and none follows Status.
                strFieldName = "FreeFormGap" & i + 1
                strDictGapFieldName = "49." & strFieldName

                If strUIID = strFieldName Then
                    ' The gap being edited is taken from varValue and converted to Short.
                    lngGap = varValue
                Else
                    lngGap = prov.Field(strDictGapFieldName).ValueLong(lngRecordNr)
                End If
                ' The gap length becomes that many dashes. B "12", gap 2, R1 "34" gives "12--34".
                strSelcall = strSelcall & String6(lngGap, "-")

            End If
        Next i

        prov = Nothing

        'Return Selcall call data including the newly updated data
        Return strSelcall
    End Function

End Module
