Option Strict Off
Option Explicit On
''' <summary>
''' Provides capabilities for Validation of Selcall Identity assignments
''' </summary>
Friend Class clsSelcallIdentity

    ''' <summary>
    ''' Validates RMR with respect to RxSeq1, RxSeq2
    ''' </summary>
    '''
    ''' <param name="objTier">The reference to Tier object.</param>
    ''' <param name="strUIID">The reference to UIID</param>
    ''' <param name="lngRec">The reference to Record set number.</param>
    ''' <param name="vntValue">The reference to changed value of curent UIID.</param>
    ''' 
    ''' <returns>Boolean</returns>
    '''
    Public Function ValidateRmrBurst(ByVal objTier As Types.Itier, _
                                     ByVal strUIID As String, _
                                     ByVal lngRec As Integer, _
                                     ByVal vntValue As Object) As Boolean

        Dim vntArray() As String      ' return value for msgbox fillin assigned here
        Dim BUIIDName As String       ' return value for msgbox fillin assigned here
        Dim RxSeq1Name As String      ' return value for msgbox fillin assigned here
        Dim RxSeq2Name As String      ' return value for msgbox fillin assigned here
        Dim strRMRBurstVal As String
        Dim strRxDecode1Val As String
        Dim strRxDecode2Val As String
        Dim blnReturn As Boolean
        Dim blnCheck As Boolean

        Dim strMSG1 As String = _
        TerminalSupportSoftwareResources.Properties.Resources.TheValueOf_Tk0_IsTheSameAsTheValueOf_Tk1_SoYouWillNeverReceiveTheRmrCallYouShouldChangeOneOfTheseSeq

        strRMRBurstVal = String.Empty
        strRxDecode1Val = String.Empty
        strRxDecode2Val = String.Empty
        BUIIDName = String.Empty
        RxSeq1Name = String.Empty
        RxSeq2Name = String.Empty

        BUIIDName = objTier.Messenger.GetFieldLabel("RMRBurst_t9k")

        With DirectCast(objTier.CurrentProvider, Types.IPartitionReader).Items(29)

            Select Case strUIID

                Case "RMRBurst_t9k"

                    ' The new value is not yet in the record, so it comes from vntValue while the
                    ' other sequences are read from the stored derived fields.
                    strRMRBurstVal = Trim(CStr(vntValue))
                    strRxDecode1Val = Trim(.Fields("DerivedRxDecode1").ValueString(lngRec))
                    RxSeq1Name = objTier.Messenger.GetFieldLabel("RxDecodeSeq1_t9k")

                    RxSeq2Name = objTier.Messenger.GetFieldLabel("RxDecodeSeq2_t9k")
                    strRxDecode2Val = Trim(.Fields("DerivedRxDecode2").ValueString(lngRec))

                Case "RxDecodeSeq1_t9k"

                    strRMRBurstVal = Trim(.Fields("DerivedRMRBurst").ValueString(lngRec))
                    strRxDecode1Val = Trim(CStr(vntValue))
                    RxSeq1Name = objTier.Messenger.GetFieldLabel("RxDecodeSeq1_t9k")

                Case "RxDecodeSeq2_t9k"

                    strRMRBurstVal = Trim(.Fields("DerivedRMRBurst").ValueString(lngRec))
                    ' The Seq2 value and label go into the first comparison slot, so the single
                    ' check below covers whichever sequence changed.
                    strRxDecode1Val = Trim(CStr(vntValue))
                    RxSeq1Name = objTier.Messenger.GetFieldLabel("RxDecodeSeq2_t9k")

            End Select

        End With

        ' StrComp returns 0 for equal text. Two empty values also count as a match.
        If StrComp(strRMRBurstVal, strRxDecode1Val) = 0 Then

            vntArray = New String(1) {BUIIDName, RxSeq1Name}

        End If

        ' The second sequence is only compared when the first did not match, so the message names
        ' one clash at most.
        If vntArray Is Nothing Then


            ' The second sequence is only filled in when the RMR burst changed; in the other cases
            ' it stays empty and this check is skipped.
            If strRxDecode2Val <> vbNullString Then

                If StrComp(strRMRBurstVal, strRxDecode2Val) = 0 Then

                    vntArray = New String(1) {BUIIDName, RxSeq2Name}

                End If

            End If

        End If

        ' With no clash the change is accepted without asking.
        blnReturn = True
        If Not vntArray Is Nothing Then
            ' Any answer other than No keeps the change; only No makes the function return False.
            blnCheck = ((objTier.Messenger.MsgBox(strMSG1, (MsgBoxStyle.YesNo + MsgBoxStyle.Information), vntArray) <> MsgBoxResult.No))

            If Not blnCheck Then
                blnReturn = False
            End If
        End If

        Return blnReturn

    End Function


    ''' <summary>
    ''' Processes logic and updates variables for Tone in Repeat Repeater Answerback
    ''' </summary>
    '''
    ''' <param name="objTier">The reference to Tier object.</param>
    ''' <param name="lngTone">The reference to Tone number.</param>
    ''' <param name="lngRec">The reference to Record set number.</param>
    ''' 
    ''' <returns>Boolean</returns>
    '''
    Public Function OnChangeRepeatTone(ByVal objTier As Types.Itier, _
                                       ByVal lngTone As Integer, _
                                       ByVal lngRec As Integer) As Boolean

        Dim lngOldTone As Integer

        With DirectCast(objTier.CurrentProvider, Types.IPartitionReader).Items(31)

            ' The stored tone is taken as the old tone, so this has to run before the new tone is
            ' written. If it has already been written, old and new are the same and the
            ' replacement changes nothing.
            lngOldTone = .Fields("RepeatTone").ValueLong(lngRec)

        End With

        ReplaceToneCallDialling(objTier, lngOldTone, lngTone, lngRec)

        Return (True)

    End Function

    ''' <summary>
    ''' Processes logic and updates variables for Tone in Answerback Group Tone
    ''' </summary>
    '''
    ''' <param name="objTier">The reference to Tier object.</param>
    ''' <param name="lngTone">The reference to Tone number.</param>
    ''' <param name="lngRec">The reference to Record set number.</param>
    ''' 
    ''' <returns>Boolean</returns>
    '''
    Public Function OnChangeGroupTone(ByVal objTier As Types.Itier,
                                      ByVal lngTone As Integer,
                                      ByVal lngRec As Integer) As Boolean

        Dim lngOldTone As Integer

        With DirectCast(objTier.CurrentProvider, Types.IPartitionReader).Items(31)

            lngOldTone = .Fields("GroupTone").ValueLong(lngRec)

        End With

        ReplaceToneCallDialling(objTier, lngOldTone, lngTone, lngRec)

        Return (True)

    End Function


    ''' <summary>
    ''' Replace Tone with new value in CallDialling group
    ''' </summary>
    '''
    ''' <param name="objTier">The reference to Tier object.</param>
    ''' <param name="lngOldTone">The reference to old Tone number.</param>
    ''' <param name="lngNewTone">The reference to new Tone number.</param>
    ''' <param name="lngRec">The reference to Record set number.</param>
    '''
    Private Sub ReplaceToneCallDialling(ByVal objTier As Types.Itier,
                                     ByVal lngOldTone As Integer,
                                     ByVal lngNewTone As Integer,
                                     ByVal lngRec As Integer)

        Dim strNewCharacter As String
        Dim strOldCharacter As String

        ' The bursts hold tone characters, not tone numbers, so both tones are converted before
        ' the text is replaced.
        strNewCharacter = modTierSupport.gobjLocalTier.SelcallUtils.ToneToChar(lngNewTone)
        strOldCharacter = modTierSupport.gobjLocalTier.SelcallUtils.ToneToChar(lngOldTone)

        ' The same character swap is applied to all three dialling bursts of this record.
        With DirectCast(objTier.CurrentProvider, Types.IPartitionReader).Items(29)

            With .Fields("DSDBM_SELCALL_DIALLING_REPEATER_BURST")
                .ValueString(lngRec) = Replace(.ValueString(lngRec), strOldCharacter, strNewCharacter)
            End With

            With .Fields("DSDBM_SELCALL_DIALLING_CALLER_ID_BURST")
                .ValueString(lngRec) = Replace(.ValueString(lngRec), strOldCharacter, strNewCharacter)
            End With

            With .Fields("DSDBM_SELCALL_DIALLING_TX_CALL_BURST")
                .ValueString(lngRec) = Replace(.ValueString(lngRec), strOldCharacter, strNewCharacter)
            End With

        End With

    End Sub

End Class
