Imports System
Imports DorteTia.VB6Library
Imports Garteno.XpaPublicInterface

''' <summary>
''' Keeps control statuses in step across three grids. 1115 holds the rows of the selcall being
''' edited. 1111 holds every selcall's rows, keyed by SelcallId, which is matched against record
''' positions in 29. 32 holds the same rows keyed by SignalSystemId so they can be sorted.
''' </summary>
Module modvalControlStatus

#Region " ValidateControlStatusForm"

    ''' <summary>
    ''' Validation here is only the re-sort of the control statuses, so this always returns True.
    ''' </summary>
    Public Function ValidateControlStatusForm( _
                                                ByRef objTier As Types.Itier _
                                                ) _
                                                As Boolean

        SortControlStatus(objTier)
        Return True

    End Function

#End Region

#Region " UpdateFilteredGrids"

    ''' <summary>
    ''' Called when the selection moves to another selcall. The order matters: the edits in 1115 are
    ''' saved under the selcall still held in CurrentSelcallNumber before 1115 is cleared and
    ''' refilled for NewSelcallRecordNr. Swapping the two calls would lose those edits.
    ''' </summary>
    Public Function UpdateFilteredGrids( _
                                            ByRef objTier As Types.Itier, _
                                            ByRef NewSelcallRecordNr As Integer _
                                        ) _
                                        As Boolean

        Dim blnUIOldUpdate As Boolean
        Dim lngCurrentSelcallNr As Integer

        With objTier.CurrentProvider

            ' UI updates are off while many fields are written. The previous setting is restored
            ' in Finally even if a copy throws.
            blnUIOldUpdate = .UpdateUIOnFieldChange
            Try
                .UpdateUIOnFieldChange = False

                lngCurrentSelcallNr = .Field("CurrentSelcallNumber").ValueLong(1)

                ' Copy From Control Status filtered grid ( CS device Validation ) 
                ' to Control Status generated grid
                CopyFromControlUI(objTier, lngCurrentSelcallNr)

                ' Copy From Control Status generated grid to Control Status filtered grid ( CS device Validation )
                CopyToControlUI(objTier, NewSelcallRecordNr)

            Finally
                .UpdateUIOnFieldChange = blnUIOldUpdate
            End Try
        End With

        ' Refresh Grid to show the records of the new selcall
        objTier.Messenger.RefreshGridByUIID("ControlStatusValue")

        Return True

    End Function

#End Region

#Region " CopyFromIntermediateToRaw"

    '***************************************************
    '* Purpose : Copy CS from Itier(29) (intermediate) to CS raw data (32) grid 
    '***************************************************
    Public Sub CopyFromIntermediateToRaw(ByRef objTier As Types.Itier)
        ' Rebuilds 32 from scratch. For each record of 29, in order, it appends the 1111 rows
        ' whose SelcallId equals that record number, tagged with that record's SignalSystemId.
        ' Rows of 1111 whose SelcallId matches no record of 29 are not carried over.
        With objTier.CurrentProvider
            Dim lngRecordNr As Integer ' Record number of Control Status Raw data grid
            .ClearItemValues("32", True)
            ' Loop through CS with selcall as filter
            For lngLoopSelcall As Integer = 1 To .Items("29").RecordCount
                ' Search through CS generated table at collect selcall's the CS status and store them
                For lngLoopCS As Integer = 1 To .Items("1111").Fields("ValueTracker").RecordCount
                    ' Selcall is matching then copy to raw CS table
                    If .Items(1111).Fields("SelcallId").ValueLong(lngLoopCS) = lngLoopSelcall Then
                        ' Add one record in CS (32) Raw data grid
                        .Items(32).AddRecordWithoutDefaults()
                        lngRecordNr = .Items("32").Fields("SignalSystemId").RecordCount
                        .Items(32).Fields("SignalSystemId").ValueLong(lngRecordNr) = .Items(29).Fields("SignalSystemId").ValueLong(lngLoopSelcall)
                        .Items(32).Fields("ValueTracker").ValueLong(lngRecordNr) = .Items(1111).Fields("ValueTracker").ValueLong(lngLoopCS)
                        .Items(32).Fields("Value").ValueLong(lngRecordNr) = .Items(1111).Fields("ValueTracker").ValueLong(lngLoopCS)
                        .Items(32).Fields("Type").ValueLong(lngRecordNr) = .Items(1111).Fields("Type").ValueLong(lngLoopCS)
                        .Items(32).Fields("Rx").ValueLong(lngRecordNr) = .Items(1111).Fields("Rx").ValueLong(lngLoopCS)
                        .Items(32).Fields("Tx").ValueLong(lngRecordNr) = .Items(1111).Fields("Tx").ValueLong(lngLoopCS)
                    End If
                Next lngLoopCS
            Next lngLoopSelcall
        End With
    End Sub

#End Region

#Region " CopyToIntermediateFromRaw"

    '***************************************************
    '* Purpose : Copy CS from CS raw data (32) grid to Itier (29) (intermediate) 
    '***************************************************
    Public Sub CopyToIntermediateFromRaw(ByRef objTier As Types.Itier)
        ' Rebuilds 1111 from 32 in 32's order, turning each SignalSystemId back into a selcall
        ' record number.
        With objTier.CurrentProvider
            Dim lngRecordNr As Integer ' Record number of Control Status Raw data grid
            Dim lngOldSigSysId As Integer = -1
            Dim lngSelcallNr As Integer = 0
            Dim lngSignalSystemId As Integer
            .ClearItemValues("1111", True)

            For lngLoopCS As Integer = 1 To .Items("32").Fields("SignalSystemId").RecordCount
                lngSignalSystemId = .Items(32).Fields("SignalSystemId").ValueLong(lngLoopCS)

                ' Signal system changed, fetch related Selcall
                If lngOldSigSysId <> lngSignalSystemId Then
                    ' The search runs only when the id differs from the previous row. With 32
                    ' grouped by signal system, as SortControlStatus leaves it, each system is
                    ' looked up once. The number found is the first position whose
                    ' SignalSystemId_t9k equals the id.
                    lngSelcallNr = 1
                    Do Until .Field("SignalSystemId_t9k").ValueLong(lngSelcallNr) = lngSignalSystemId
                        lngSelcallNr += 1
                    Loop
                    lngOldSigSysId = lngSignalSystemId
                End If

                ' Collect CS status from 32 to 1111
                lngRecordNr = .Items(1111).AddRecordWithoutDefaults
                .Items(1111).Fields("SelcallId").ValueLong(lngRecordNr) = CInt(CStr(lngSelcallNr))
                .Items(1111).Fields("ValueTracker").ValueLong(lngRecordNr) = .Field("32.ValueTracker").ValueLong(lngLoopCS)
                .Items(1111).Fields("Type").ValueLong(lngRecordNr) = .Field("32.Type").ValueLong(lngLoopCS)
                .Items(1111).Fields("Rx").ValueLong(lngRecordNr) = .Field("32.Rx").ValueLong(lngLoopCS)
                .Items(1111).Fields("Tx").ValueLong(lngRecordNr) = .Field("32.Tx").ValueLong(lngLoopCS)
            Next
        End With
    End Sub

#End Region

#Region " CopyToControlUI"

    ''' <summary>
    ''' Clears 1115 and fills it with the 1111 rows of selcall RecordNr, in the order they have in
    ''' 1111.
    ''' </summary>
    Public Sub CopyToControlUI( _
                                ByRef objTier As Types.Itier, _
                                ByRef RecordNr As Integer _
                                )
        Dim lngRecordNo As Integer
        Dim lngTmpRecordNo As Integer
        With objTier.CurrentProvider
            .ClearItemValues("1115", True)

            For lngRecordNo = 1 To .Field("1111.ValueTracker").RecordCount
                If .Field("1111.SelcallId").ValueLong(lngRecordNo) = RecordNr Then
                    lngTmpRecordNo = .Items(1115).AddRecord

                    .Field("1115.SelcallID").ValueLong(lngTmpRecordNo) = .Field("1111.SelcallID").ValueLong(lngRecordNo)
                    .Field("ControlStatusValue").ValueLong(lngTmpRecordNo) = .Field("1111.ValueTracker").ValueLong(lngRecordNo)
                    .Field("1115.Type").ValueLong(lngTmpRecordNo) = .Field("1111.Type").ValueLong(lngRecordNo)
                    .Field("1115.Rx").ValueLong(lngTmpRecordNo) = .Field("1111.Rx").ValueLong(lngRecordNo)
                    .Field("1115.Tx").ValueLong(lngTmpRecordNo) = .Field("1111.Tx").ValueLong(lngRecordNo)
                End If
            Next lngRecordNo
        End With

    End Sub

#End Region

#Region " CopyFromControlUI"

    ''' <summary>
    ''' Replaces the 1111 rows of selcall RecordNr with the current 1115 rows. The new rows are
    ''' appended at the end of 1111, so afterwards 1111 is no longer grouped by selcall;
    ''' SortControlStatus regroups it.
    ''' </summary>
    Public Sub CopyFromControlUI(ByRef objTier As Types.Itier, ByRef RecordNr As Integer)
        Dim lngRecordNo As Integer
        Dim lngTmpRecordNo As Integer
        With objTier.CurrentProvider
            '  delete old records
            For lngRecordNo = .Items("1111").RecordCount To 1 Step -1
                If .Field("1111.SelcallId").ValueLong(lngRecordNo) = RecordNr Then
                    ' The loop runs backwards so that deleting a record does not shift records not
                    ' yet checked.
                    .Items("1111").DeleteRecord(lngRecordNo)
                End If
            Next lngRecordNo

            ' add new records
            For lngRecordNo = 1 To .Field("1115.ValueTracker").RecordCount
                lngTmpRecordNo = .Items("1111").AddRecord

                ' SelcallID is taken from RecordNr, not from 1115, so the rows are filed under the
                ' selcall the caller names.
                .Items(1111).Fields("SelcallID").ValueLong(lngTmpRecordNo) = RecordNr
                .Items(1111).Fields("ValueTracker").ValueLong(lngTmpRecordNo) = .Field("1115.ValueTracker").ValueLong(lngRecordNo)
                .Items(1111).Fields("Type").ValueLong(lngTmpRecordNo) = .Field("1115.Type").ValueLong(lngRecordNo)
                .Items(1111).Fields("Rx").ValueLong(lngTmpRecordNo) = .Field("1115.Rx").ValueLong(lngRecordNo)
                .Items(1111).Fields("Tx").ValueLong(lngTmpRecordNo) = .Field("1115.Tx").ValueLong(lngRecordNo)
            Next lngRecordNo
        End With

    End Sub

#End Region

#Region " ValidateControlStatusType"

    ''' <summary>
    ''' Keeps the column strUIID unique within the grid. On the first other record holding Value,
    ''' the user may swap: the edited record gets Value, the other record gets the edited record's
    ''' old value, and True is returned. Declining returns False. Only the first clash is handled.
    ''' Example: with 4, 7, 9 in records 1 to 3, setting record 1 to 7 and answering Yes gives 7, 4,
    ''' 9.
    ''' </summary>
    Public Function ValidateControlStatusType( _
                                                               ByRef objTier As Types.Itier, _
                                                               ByRef strUIID As String, _
                                                               ByRef Value As Object, _
                                                               ByRef RecordNr As Integer _
                                                               ) As Boolean


        Dim lngRecordNo As Integer
        Dim lngResult As MsgBoxResult
        Dim strMsg As String = String.Empty
        Dim strCname As String = String.Empty

        With objTier.CurrentProvider.Field(strUIID)
            For lngRecordNo = 1 To .RecordCount
                ' The edited record is skipped so that a value never clashes with itself.
                If lngRecordNo <> RecordNr Then
                    If CType(Value, Integer) = .ValueLong(lngRecordNo) Then

                        strMsg = TerminalSupportSoftwareResources.Properties.Resources.TheControlStatusTypeMustBeUniqueThisTypeHasBeenUsedByControlStatusValue_Tk0__Tk1_DoYouWantToSwapThem
                        strCname = CStr(objTier.CurrentProvider.Field("1115.ValueTracker").ValueLong(lngRecordNo))

                        lngResult = objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Information + MsgBoxStyle.YesNo, strCname, Environment.NewLine)
                        If lngResult = MsgBoxResult.Yes Then
                            Dim lngOldValue As Integer
                            lngOldValue = .ValueLong(RecordNr)
                            .ValueLong(RecordNr) = CType(Value, Integer)
                            .ValueLong(lngRecordNo) = lngOldValue

                            objTier.Messenger.RefreshGridByUIID(strUIID)

                            Return True

                        Else
                            Return False
                        End If

                    End If
                End If
            Next lngRecordNo
        End With

        Return True
    End Function

#End Region

#Region " DeletedSelcallRecord"

    ''' <summary>
    ''' Rows of 1111 whose SelcallId equals deletedSelcallId are removed. Rows with a SelcallId
    ''' above selcallRecordNumber move down by one, keeping them aligned with record positions in
    ''' 29. Example: with selcallRecordNumber 2, SelcallId 3 and 4 become 2 and 3.
    ''' </summary>
    Public Sub DeletedSelcallRecord(ByVal provider As Types.Iprovider, ByVal selcallRecordNumber As Integer, ByVal deletedSelcallId As Integer)

        Dim generatedItem As Types.IdbItem = provider.Items(1111)
        Dim filteredItem As Types.IdbItem = provider.Items(1115)
        Dim filteredIndex As Integer
        Dim t9kSelcallId As Integer
        Dim lngControlIndex As Integer

        With provider

            ' The loop runs backwards so deletions do not shift unvisited records. Each row is
            ' either deleted or renumbered, never both.
            For lngControlIndex = generatedItem.RecordCount To 1 Step -1

                t9kSelcallId = CInt(generatedItem.Fields("SelcallId").ValueLong(lngControlIndex))
                If t9kSelcallId = deletedSelcallId Then
                    generatedItem.DeleteRecord(lngControlIndex)
                ElseIf t9kSelcallId > selcallRecordNumber Then
                    generatedItem.Fields("SelcallId").ValueLong(lngControlIndex) = t9kSelcallId - 1
                End If

            Next lngControlIndex

            ' The display is rebuilt from the intermediate rows of the selcall current after the
            ' delete: the one moving into this record, or the one before when the last record goes,
            ' as DeleteSelcall then sets CurrentSelcallNumber.
            If selcallRecordNumber = provider.Items(29).RecordCount AndAlso selcallRecordNumber > 1 Then selcallRecordNumber -= 1
            provider.ClearItemValues(1115, True)
            For lngControlIndex = 1 To generatedItem.Fields("ValueTracker").RecordCount
                If generatedItem.Fields("SelcallId").ValueLong(lngControlIndex) = selcallRecordNumber Then
                    filteredIndex = filteredItem.AddRecordWithoutDefaults

                    filteredItem.Fields("SelcallID").ValueLong(filteredIndex) = selcallRecordNumber
                    filteredItem.Fields("ValueTracker").ValueLong(filteredIndex) = generatedItem.Fields("ValueTracker").ValueLong(lngControlIndex)
                    filteredItem.Fields("Type").ValueLong(filteredIndex) = generatedItem.Fields("Type").ValueLong(lngControlIndex)
                    filteredItem.Fields("Rx").ValueLong(filteredIndex) = generatedItem.Fields("Rx").ValueLong(lngControlIndex)
                    filteredItem.Fields("Tx").ValueLong(filteredIndex) = generatedItem.Fields("Tx").ValueLong(lngControlIndex)

                End If
            Next lngControlIndex

        End With


    End Sub

#End Region

#Region " Delete Current System Control Statuses"

    Public Sub DeleteCurrentSystemControlStatuses(ByRef objTier As Types.Itier)

        objTier.CurrentProvider.ClearItemValues(1115, False)

    End Sub

#End Region

#Region " SortControlStatus"

    ''' <summary>
    ''' Sorting is a round trip. 1115 is saved into 1111, 1111 is spread into 32 with each row's
    ''' SignalSystemId, 32 is sorted, and then 1111 and 1115 are rebuilt from it. The sort is done
    ''' in 32 because 1111 has no SignalSystemId to sort on.
    ''' </summary>
    Public Sub SortControlStatus(ByRef objTier As Types.Itier)

        Dim blnUIOldUpdate As Boolean
        Dim lngCurrentSelcallNr As Integer

        With objTier.CurrentProvider
            blnUIOldUpdate = .UpdateUIOnFieldChange

            Dim strArray(1) As Types.IdbField

            Try
                .UpdateUIOnFieldChange = False

                lngCurrentSelcallNr = .Field("CurrentSelcallNumber").ValueLong(1)

                ' Copy From Control Status filtered grid ( CS device Validation ) 
                ' to Control Status sorted grid
                CopyFromControlUI(objTier, lngCurrentSelcallNr)
                CopyFromIntermediateToRaw(objTier)

                ' Sort keys in priority order: signal system first, then control status value.
                ' This keeps each selcall's rows together for CopyToIntermediateFromRaw.
                strArray(0) = .Field("32.SignalSystemId")
                strArray(1) = .Field("32.ValueTracker")

                'strArray contains fields to sort on
                objTier.CurrentProvider.Items("32").SortValuesByField(strArray, -1)

                ' Copy From Control Status sorted grid 
                ' to Control Status generated grid
                CopyToIntermediateFromRaw(objTier)

                ' Copy From Control Status generated grid 
                ' to Control Status filtered grid ( CS device Validation )

                CopyToControlUI(objTier, lngCurrentSelcallNr)

                ' UI updates are switched on only for the grid refresh; Finally puts back the
                ' caller's setting afterwards.
                .UpdateUIOnFieldChange = True ' Setting to true in order to add a record in Grid ( this generates problem )

                ' Refresh Grid to show the sorted records
                objTier.Messenger.RefreshGridByUIID("ControlStatusValue")

            Finally
                .UpdateUIOnFieldChange = blnUIOldUpdate
            End Try
        End With
    End Sub

#End Region

#Region " ValidateControlStatusTones"

    ''' <summary>
    ''' With both a format and a record number, one check is made against that format. Otherwise
    ''' every signal system in 29 is checked in turn, and the first failure returns False.
    ''' </summary>
    Public Function ValidateControlStatusTones( _
                                              ByRef objTier As Types.Itier, _
                                              Optional ByVal strFormat As String = Nothing, _
                                              Optional ByVal lngCurrentSigSysRcrd As Integer = -1, _
                                              Optional ByVal blnFinal As Boolean = False _
                                            ) _
                                            As Boolean

        Dim lngCntSigSysRcrd As Integer
        Dim blnRslt As Boolean

        With objTier.CurrentProvider

            If Len6(strFormat) > 0 And lngCurrentSigSysRcrd <> -1 Then
                blnRslt = ValidateCtrlStatusTonesBySigSys(objTier, -1, strFormat, lngCurrentSigSysRcrd, blnFinal)
            Else
                For lngCntSigSysRcrd = 1 To .Field("29.SignalSystemId").RecordCount
                    If Not ValidateCtrlStatusTonesBySigSys(objTier, .Field("29.SignalSystemId").ValueLong(lngCntSigSysRcrd), strFormat, lngCurrentSigSysRcrd, blnFinal) Then
                        Return False
                    End If
                Next lngCntSigSysRcrd
                blnRslt = True
            End If
        End With

        Return blnRslt
    End Function

#End Region

#Region " ValidateCtrlStatusTonesBySigSys"

    ''' <summary>
    ''' arrFrmts has one row per format to check: 0 is strFormat, 1 is the derived Rx format and 2
    ''' is the derived Tx format. Column 0 holds the format and column 1 is its flag; a format is
    ''' checked only where the flag passes the Abs6 = 1 test. Derived formats are read only when
    ''' strFormat is empty, so a supplied format is checked alone.
    ''' </summary>
    Public Function ValidateCtrlStatusTonesBySigSys( _
                                                    ByRef objTier As Types.Itier, _
                                                    ByVal lngSigSysId As Integer, _
                                                    Optional ByVal strFormat As String = Nothing, _
                                                    Optional ByVal lngCurrentSigSysRcrd As Integer = -1, _
                                                    Optional ByVal blnFinal As Boolean = False _
                                                    ) _
                                                    As Boolean

        Dim lngCountS As Integer
        Dim lngCntRecCtrlStatus As Integer
        Dim lngCntNum As Integer
        Dim lngEcho As Integer
        Dim lngCurrRecNum As Integer
        Dim lngCntRecSigSys As Integer

        Dim arrFrmts(, ) As String
        Dim bRetAns As Boolean
        Dim sqlFormat As String = String.Empty
        Dim blnRetVal As Boolean
        Dim varCtrlStatusTyp As Object = Nothing
        Dim varCtrlStatusRx As Object = Nothing
        Dim varCtrlStatusTx As Object = Nothing
        Dim varDerivedUIDecoderRXFormat As Object = Nothing
        Dim varDerivedUIDecoderTXFormat As Object = Nothing
        Dim lngSelcallNr As Integer
        Dim strSrc As String = "1115"

        ReDim arrFrmts(2, 1)

        With objTier.CurrentProvider

            If Not lngCurrentSigSysRcrd = -1 And Len6(strFormat) > 0 Then
                lngCurrRecNum = lngCurrentSigSysRcrd
            Else
                lngCntRecSigSys = .Field("29.SignalSystemId").RecordCount
                For lngCurrRecNum = 1 To lngCntRecSigSys
                    If .Field("29.SignalSystemId").ValueLong(lngCurrRecNum) = lngSigSysId Then
                        If Len6(strFormat) = 0 Then
                            varDerivedUIDecoderRXFormat = .Field("29.DerivedRxFormat").ValueString(lngCurrRecNum)
                            varDerivedUIDecoderTXFormat = .Field("29.DerivedTxFormat").ValueString(lngCurrRecNum)
                        End If
                        Exit For
                    End If
                Next
            End If

            arrFrmts(0, 0) = strFormat
            arrFrmts(0, 1) = CStr(IIf(Len6(strFormat) > 0, 1, 0))
            arrFrmts(1, 0) = CStr(varDerivedUIDecoderRXFormat)
            arrFrmts(2, 0) = CStr(varDerivedUIDecoderTXFormat)

            'Loop thru Control Statuses of the current selcall, or for one system the stored rows
            'of its selcalls, current grid edits included
            If lngSigSysId <> -1 Then
                CopyFromControlUI(objTier, CInt(.Field("CurrentSelcallNumber").ValueLong(1)))
                strSrc = "1111"
            End If
            lngCntRecCtrlStatus = .Field(strSrc & ".ValueTracker").RecordCount
            For lngCntNum = 1 To lngCntRecCtrlStatus

                If lngSigSysId <> -1 Then
                    lngSelcallNr = .Field("1111.SelcallId").ValueLong(lngCntNum)
                    If lngSelcallNr < 1 OrElse lngSelcallNr > .Items(29).RecordCount OrElse .Items(29).Fields("SignalSystemId").ValueLong(lngSelcallNr) <> lngSigSysId Then Continue For
                End If
                varCtrlStatusTyp = .Field(strSrc & ".ValueTracker").ValueLong(lngCntNum)
                varCtrlStatusRx = .Field(strSrc & ".Rx").ValueLong(lngCntNum)
                varCtrlStatusTx = .Field(strSrc & ".Tx").ValueLong(lngCntNum)

                ' A row's Rx or Tx value becomes the flag, so the Rx and Tx formats are checked
                ' only for rows where that value passes the test.
                arrFrmts(1, 1) = CStr(IIf(Len6(arrFrmts(1, 0)) > 0, CStr(varCtrlStatusRx), 0))
                arrFrmts(2, 1) = CStr(IIf(Len6(arrFrmts(2, 0)) > 0, CStr(varCtrlStatusTx), 0))

                For lngEcho = 0 To 2
                    If Abs6(arrFrmts(lngEcho, 1)) = 1 Then
                        ' The number of "S" characters in a format is the number of status digits,
                        ' which sets the range ValidateRange allows.
                        lngCountS = CharCount(arrFrmts(lngEcho, 0), "S")
                        blnRetVal = Not ValidateRange(lngCountS, CStr(varCtrlStatusTyp))
                        ' bRetAns latches: a single out-of-range value in any row or format is
                        ' enough to raise the warning.
                        If blnRetVal Then
                            bRetAns = True
                        End If
                    End If
                Next lngEcho

            Next lngCntNum
        End With

        If bRetAns Then
            sqlFormat = TerminalSupportSoftwareResources.Properties.Resources.OneOrMoreControlStatusValuesAreOutsideOfTheAllowedRangeTheseMustBeUpdatedBeforeSavingToFileOrProgram

            ' On a final check the user is only warned, and False is returned. Otherwise the user
            ' chooses, and answering No leaves the result at its default of False.
            If blnFinal Then
                objTier.Messenger.MsgBox(sqlFormat, MsgBoxStyle.Exclamation)
                ValidateCtrlStatusTonesBySigSys = False
            Else
                sqlFormat = sqlFormat & TerminalSupportSoftwareResources.Properties.Resources.DoYouWishToContinue
                If objTier.Messenger.MsgBox(sqlFormat, MsgBoxStyle.YesNo + MsgBoxStyle.Information) = MsgBoxResult.Yes Then
                    ValidateCtrlStatusTonesBySigSys = True
                End If
            End If
        Else
            '---it passed so far so let user save if user wants to
            ValidateCtrlStatusTonesBySigSys = True
        End If

    End Function

#End Region

#Region " Private Procedures"

    '***************************************************
    '* Purpose : Check that a control status value fits the number of status digits
    '***************************************************
    Private Function ValidateRange(ByVal lngCountS As Integer, ByVal strVal As String) As Boolean
        ' Two status digits allow 0 to 99, with non-numeric text converted by ConvertToneToNumber.
        ' One digit allows 0 to 15, read as hex when not numeric, so "F" is 15. Any other digit
        ' count passes. Example: with two digits, 42 passes and 120 fails.
        Dim lngVal As Integer
        Dim sqlStr As String = String.Empty

        ValidateRange = True
        Select Case lngCountS
            Case 2
                sqlStr = CStr(If(IsNumeric(strVal), strVal, CObj(ConvertToneToNumber(strVal))))
                lngVal = CInt(Abs6(sqlStr))
                If lngVal < 0 Or lngVal > 99 Then
                    ValidateRange = False
                End If
            Case 1
                ' Integer.Parse throws FormatException for text that is neither decimal nor hex.
                lngVal = Abs6(If(IsNumeric(strVal), Integer.Parse(strVal), Integer.Parse(strVal, Globalization.NumberStyles.HexNumber)))
                If lngVal < 0 Or lngVal > 15 Then
                    ValidateRange = False
                End If
        End Select
    End Function

#End Region

End Module
