Imports XpaCore
Imports Types
Imports DorteTia.VB6Library
Imports Garteno.XpaPublicInterface


Module modFreeFormat

    ''' <summary>
    ''' Each item 29 record owns seven consecutive item 49 records.
    ''' </summary>
    Private Const cSEQ_PER_SYSTEM As Short = 7
    Private Const cFREE_FORMAT_FIELD_BASE_NAME As String = "FreeFormSequence"

    Public Function GetFreeFormatFieldName(ByRef lngRecordNr As Integer) As String

        GetFreeFormatFieldName = cFREE_FORMAT_FIELD_BASE_NAME & _
                                 GetFreeFormatDerivedFieldNumber(lngRecordNr)

    End Function
    ''' <summary>
    ''' This includes all aspects of the free format sequence, NOT the earlier free format
    ''' including only the SUC/LID sequences. The current settings include both.
    ''' </summary>
    Private Function GetFreeFormatDerivedFieldNumber(ByRef lngRecordNr As Integer) As Integer

        Dim intActual As Integer

        ' Maps a record number to 1..7. Example: 7 gives 7, 8 gives 1, 15 gives 1.
        intActual = lngRecordNr Mod cSEQ_PER_SYSTEM
        intActual = If(intActual = 0, cSEQ_PER_SYSTEM, intActual)
        GetFreeFormatDerivedFieldNumber = intActual

    End Function

    Public Function GetSelcallRecordFromFreeFormatRecord(ByRef lngRecordNr As Integer) As Integer

        ' Example: records 1-7 give 1, records 8-14 give 2.
        GetSelcallRecordFromFreeFormatRecord = (lngRecordNr - 1) \ cSEQ_PER_SYSTEM + 1

    End Function
    ''' <summary>
    ''' A record number in item 49 can only have a number of 0 to (cSEQ_PER_SYSTEM-1)
    ''' </summary>
    Private Function GetSequenceID(ByRef lngRecordNr As Integer) As Integer

        ' Gives 0..6, one less than GetFreeFormatDerivedFieldNumber for positive record numbers.
        ' Example: record 8 gives 0.
        GetSequenceID = (lngRecordNr - 1) Mod cSEQ_PER_SYSTEM

    End Function

    ''' <summary>
    ''' Gets the free format sequence from the B burst and the R1, R2 and R3 bursts and puts it in the
    ''' unfiltered data. Also puts the information into item 29 in the corresponding repeater.
    ''' </summary>
    ''' <param name="provider">the XPA interface object used to access dialogue data. It 
    ''' implements the IProvider interface.
    ''' </param>
    ''' <param name="lngRecordNr">: current record number in item 49.
    ''' </param>
    Public Sub GetFreeFormatSequence(ByRef provider As Iprovider, _
                             ByRef lngRecordNr As Integer)

        Dim strSrcFields() As String = {"FreeFormBurstB_UI", _
                   "FreeFormBurstR1_UI", _
                   "FreeFormBurstR2_UI", _
                   "FreeFormBurstR3_UI", _
                   "FreeFormStatus_UI"}


        Dim strField As String
        Dim strValue1 As String
        Dim strValue2 As String
        Dim strTargetFields As String
        Dim intLoopCount As Integer
        Dim intSelcallRecNr As Integer
        Dim intSequenceNr As Integer
        Dim intGapBitTime As Short


        strField = String.Empty
        strValue1 = String.Empty
        strValue2 = String.Empty
        strTargetFields = String.Empty

        ' Joins the five UI bursts in order. FreeFormGap1..4 sit between them, and no gap follows
        ' the status burst.
        For intLoopCount = 0 To UBound6(strSrcFields)
            strField = strSrcFields(intLoopCount)

            ' this is for the indivudual Fields
            strValue1 = provider.Field("49." & strField).ValueString(lngRecordNr)

            ' strValue2 accumulates the whole sequence. strValue1 holds only the current burst.
            strValue2 = strValue2 & strValue1

            ' The Fields between Bs and Rs, BR, RR, and then up to FF, gap 1, 2 ....
            If intLoopCount < UBound6(strSrcFields) Then

                strField = "49.FreeFormGap" & (intLoopCount + 1)

                intGapBitTime = provider.Field(strField).ValueLong(lngRecordNr)

                ' Each gap unit becomes one "-". Example: B "AB", gap 3, R1 "C" gives "AB---C". A
                ' zero gap adds nothing.
                strValue2 = strValue2 & String6(intGapBitTime, "-")

            End If


        Next

        provider.Field("49.FreeFormSequence").ValueString(lngRecordNr) = strValue2

        ' copy to the repeater

        intSelcallRecNr = GetSelcallRecordFromFreeFormatRecord(lngRecordNr)

        ' FreeFormSeqID is stored as the 0-based index, matching GetSequenceID in
        ' SetFreeFormatFields.
        intSequenceNr = GetFreeFormatDerivedFieldNumber(lngRecordNr)

        'Get FreeFormSeqID 
        'Index for any free format sequence; used during fixed format burst updates
        provider.Field("49.FreeFormSeqID").ValueLong(lngRecordNr) = intSequenceNr - 1


        ' If the parent item 29 record does not exist, only the item 49 fields are updated.
        If intSelcallRecNr <= provider.Items.Item("29").RecordCount Then

            ' copies it to the Repeater
            strTargetFields = ("29.FreeFormSequence" & intSequenceNr)

            ' Target field name comes from the slot. Example: item 49 record 10 writes
            ' 29.FreeFormSequence3 on item 29 record 2.
            provider.Field(strTargetFields).ValueString(intSelcallRecNr) = strValue2

            ' Monitor field
            strTargetFields = ("29.FreeFormMonitor" & intSequenceNr)
            provider.Field(strTargetFields).ValueLong(intSelcallRecNr) = provider.Field("49.FreeFormActivateMonitor").ValueLong(lngRecordNr)


        End If

    End Sub


    Public Sub SetFreeFormatFields(ByRef provider As Iprovider, _
                             ByRef lngRecordNr As Integer)

        Dim intNumBursts As Integer
        Dim strSrcFields As String
        Dim intMonitorFlag As Integer
        Dim intSystemRec As Integer
        Dim intSigSystemID As Integer
        Dim intSequenceNr As Integer

        strSrcFields = String.Empty

        ' From item 29 to free format B burst etc (all should be identical)
        intSystemRec = GetSelcallRecordFromFreeFormatRecord(lngRecordNr)

        ' Without a parent item 29 record nothing is written, and the item 49 record keeps its old
        ' values.
        If intSystemRec <= provider.Items.Item("29").RecordCount Then

            ' From item 29 to free format B burst etc (all should be identical)
            intSigSystemID = provider.Field("29.SignalSystemId").ValueLong(intSystemRec)
            provider.Field("49.FreeFormSigSysID").ValueLong(lngRecordNr) = intSigSystemID

            ' Get FreeFormSeqID - Index for any free format sequence; used in fixed format burst updates
            intSequenceNr = GetSequenceID(lngRecordNr)

            ' The 1..7 slot number selects which 29.FreeFormMonitor field is read.
            intNumBursts = GetFreeFormatDerivedFieldNumber(lngRecordNr)

            'Get FreeFormSeqID 
            'Index for any free format sequence; used during fixed format burst updates
            provider.Field("49.FreeFormSeqID").ValueLong(lngRecordNr) = intSequenceNr

            ' Monitor field
            strSrcFields = ("29.FreeFormMonitor" & intNumBursts)

            ' Only the monitor flag is read back from item 29. The sequence text itself is not.
            intMonitorFlag = provider.Field(strSrcFields).ValueLong(intSystemRec)

            ' Move the monitor fields
            provider.Field("49.FreeFormActivateMonitor").ValueLong(lngRecordNr) = intMonitorFlag


        End If


    End Sub

End Module
