Option Strict On
Option Explicit On
Imports XpaCore
Imports Types
Imports ComVectorLib1
Imports DorteTia.VB6Library.VB6ArrayMethods

Module modSelcallToneSets

    Public Sub SetToneSet(provider As Iprovider, derivedFieldID As String, recordNumber As Integer)
        Dim toneSet As cpcvsl_toneset_t
        toneSet = CType(provider.Field(derivedFieldID).ValueLong(recordNumber), cpcvsl_toneset_t)
        SetTonesetDetails(provider, dsdbm_items_main.MAIN_VSL_SELCALL_TONES_FIXED, toneSet, recordNumber)
        ' Pointer is one less than the record number. Example: record 3 stores 2.
        provider.Items(31).Fields("ToneSetPointer").ValueLong(recordNumber) = recordNumber - 1
    End Sub

    Private Sub SetTonesetDetails(provider As Iprovider, itemNumber As dsdbm_items_main, toneSetType As cpcvsl_toneset_t, recordNumber As Integer)
        Dim toneSetBandWidth As spsl_bandwidth_t = spsl_bandwidth_t.BANDWIDTH_WB
        Dim toneSetMixingFrequency As Integer
        Select Case toneSetType
            Case cpcvsl_toneset_t.CPCVSL_TONE_SET_CCIR
                toneSetBandWidth = spsl_bandwidth_t.BANDWIDTH_NB
                toneSetMixingFrequency = 1694
            Case cpcvsl_toneset_t.CPCVSL_TONE_SET_EIA
                toneSetMixingFrequency = 1516
            Case cpcvsl_toneset_t.CPCVSL_TONE_SET_EEA
                toneSetBandWidth = spsl_bandwidth_t.BANDWIDTH_NB
                toneSetMixingFrequency = 1694
            Case cpcvsl_toneset_t.CPCVSL_TONE_SET_ZVEI_I
                toneSetMixingFrequency = 1750
            Case cpcvsl_toneset_t.CPCVSL_TONE_SET_ZVEI_II
                toneSetMixingFrequency = 1600
            Case cpcvsl_toneset_t.CPCVSL_TONE_SET_ZVEI_III
                toneSetMixingFrequency = 1750
            Case cpcvsl_toneset_t.CPCVSL_TONE_SET_PZVEI
                toneSetMixingFrequency = 1750
            Case cpcvsl_toneset_t.CPCVSL_TONE_SET_NATEL
                toneSetMixingFrequency = 1720
            Case cpcvsl_toneset_t.CPCVSL_TONE_SET_DZVEI
                toneSetMixingFrequency = 1600
            Case cpcvsl_toneset_t.CPCVSL_TONE_SET_CUSTOM
                ' CUSTOM is never stored itself; its base set is stored instead. Bandwidth stays
                ' WB and mixing 1600 whatever the base.
                toneSetType = CType(provider.Items(itemNumber).Fields("BasedOnToneSet").ValueLong(recordNumber), cpcvsl_toneset_t)
                toneSetMixingFrequency = 1600
            ' Any other value, the undefined set (CPCVSL_NUMBER_OF_TONE_SETS) included, throws before
            ' any field is written.
            Case Else
                Throw New ArgumentException(TerminalSupportSoftwareResources.NotTranslated.cal_ToneSetIdNotHandled)
        End Select
        provider.Items(itemNumber).Fields("SelcallToneSet").ValueLong(recordNumber) = CInt(toneSetType)
        provider.Items(itemNumber).Fields("ToneSetBandwidth").ValueLong(recordNumber) = CInt(toneSetBandWidth)
        provider.Items(itemNumber).Fields("ToneSetMixingFrequency").ValueLong(recordNumber) = toneSetMixingFrequency
    End Sub

    Public Sub SetCustomFrequencies(provider As Iprovider, derivedFieldID As String, recordNumber As Integer)
        Dim rm As Integer
        Dim cf As Integer
        Dim i As Integer
        Dim newPos As Integer
        Dim strMyField As String
        Dim strHex As String
        Dim strTonePos As String
        Dim toneSet As cpcvsl_toneset_t
        Dim prgItem As IdbItem
        Dim strCustomFreqs As String

        prgItem = provider.Items(dsdbm_items_main.MAIN_VSL_SELCALL_TONES_FIXED)
        toneSet = CType(prgItem.Fields("BasedOnToneSet").ValueLong(recordNumber), cpcvsl_toneset_t)
        strMyField = "DerivedCustomFrequencies"
        strHex = String.Empty
        strTonePos = String.Empty

        Dim vlCustomFreqs As New VLong
        Dim vlLowFreqs As New VLong
        Dim vlRemapTable As New VLong
        Dim vlHighFreqs As VLong = New VLong
        Dim vlSortArray As New VString

        Dim haystack(,) As Integer
        Dim col As Integer

        strCustomFreqs = String.Empty
        haystack = arrGetToneSetDataFor(toneSet)

        vlSortArray.Sorted = True
        vlSortArray.Capacity = 16
        ' this is used as a sort array
        For rm = 0 To 15
            strTonePos = Hex(rm)
            strHex = strMyField & strTonePos
            cf = prgItem.Fields(strHex).ValueLong(recordNumber)
            newPos = FindPosOfFreq(haystack, cf)
            ' Sort key holds the 5-digit frequency, 3-digit table row, "--" and 3-digit position.
            ' Example: 1200 at row 4 from position 7 gives "01200004--007". Zero padding makes
            ' text order follow frequency, with ties broken by row and then position.
            vlSortArray.Add(cf.ToString("00000") & newPos.ToString("000") & "--" & rm.ToString("000"))
            vlCustomFreqs.Add(cf)
        Next rm
        For rm = 0 To 15
            ' After the 5-digit frequency, e.g. "004--007" gives the table row 4 and the original
            ' position 7, and "-001--007" gives row -1 for a frequency not in the table.
            strCustomFreqs = Mid(vlSortArray(rm), 6)
            i = CInt(Left(strCustomFreqs, Len(strCustomFreqs) - 5))
            col = CInt(Right(strCustomFreqs, 3))
            ' The remap table lists the original positions in ascending frequency. Low and high
            ' frequencies come from columns 1 and 2 of each matched table row, and are 0 for a
            ' frequency not in the table.
            vlRemapTable.Add(col)
            vlHighFreqs.Add(If(i < 0, 0, haystack(i, 2)))
            vlLowFreqs.Add(If(i < 0, 0, haystack(i, 1)))
        Next rm
        With prgItem.Fields
            .Item("CustomFrequencies").ValueNumList(recordNumber) = vlCustomFreqs
            .Item("ToneSetRemapTable").ValueNumList(recordNumber) = vlRemapTable
            .Item("ToneSetLowFreq").ValueNumList(recordNumber) = vlLowFreqs
            .Item("ToneSetHighFreq").ValueNumList(recordNumber) = vlHighFreqs
        End With
    End Sub

    Private Function FindPosOfFreq(arrToneSetData(,) As Integer, lngFreq As Integer) As Integer
        Dim rm As Integer
        FindPosOfFreq = -1
        ' Returns the first row whose column 0 matches, or -1 when none does.
        For rm = LBound6(arrToneSetData, 1) To UBound6(arrToneSetData, 1)
            If arrToneSetData(rm, 0) = lngFreq Then
                FindPosOfFreq = rm
                Exit For
            End If
        Next rm
    End Function

    Public Function arrGetToneSetDataFor(stsToneSet As cpcvsl_toneset_t) As Integer(,)
        Dim i As Integer
        Dim uBnd As Integer
        Dim lVar() As String
        Dim rVar() As String
        Dim lPtr() As String
        Dim toneSetData(,) As Integer

        ' The last row lists comma-separated row indices giving the output order. Result has one
        ' row fewer than the data.
        lVar = CommonGlobals.ToneSetData(stsToneSet)

        ' get highest index,
        ' order by the frequencies in the last row
        uBnd = UBound6(lVar, 1)
        toneSetData = New Integer(uBnd - 1, 3) {}
        lPtr = modCommonGlobals.SplitString(lVar(uBnd), ",", -1, CompareMethod.Binary)

        For i = 0 To uBnd - 1
            ' split frequency, tone, rank
            rVar = modCommonGlobals.SplitString(lVar(CInt(lPtr(i))), ",", -1, CompareMethod.Binary)
            ' Columns 0 to 2 are parsed as hex, e.g. "6A4" gives 1700, and throw FormatException
            ' on other text. Column 3 keeps the output position.
            toneSetData(i, 0) = Integer.Parse(rVar(0), Globalization.NumberStyles.HexNumber)
            toneSetData(i, 1) = Integer.Parse(rVar(1), Globalization.NumberStyles.HexNumber)
            toneSetData(i, 2) = Integer.Parse(rVar(2), Globalization.NumberStyles.HexNumber)

            toneSetData(i, 3) = i
        Next i
        Return toneSetData
    End Function

    Public Sub GetToneSet(provider As Iprovider, derivedFieldID As String, recordNumber As Integer)
        Dim arrTones(,) As Integer
        Dim lngRow As Integer
        Dim FieldModified As Boolean
        Dim prgItem As IdbItem
        Dim prgItem31 As IdbItem
        Dim stsToneSet As cpcvsl_toneset_t
        Dim CustomFreqs As VLong

        prgItem = provider.Items(dsdbm_items_main.MAIN_VSL_SELCALL_TONES_FIXED)
        prgItem31 = provider.Items(31)
        stsToneSet = CType(prgItem.Fields("SelcallToneSet").ValueLong(recordNumber), cpcvsl_toneset_t)

        ' Copied first so a later SetCustomFrequencies uses the stored set as its base.
        prgItem.Fields("BasedOnToneSet").ValueLong(recordNumber) = stsToneSet

        If stsToneSet <> cpcvsl_toneset_t.CPCVSL_NUMBER_OF_TONE_SETS Then
            FieldModified = False
            CustomFreqs = prgItem.Fields("CustomFrequencies").ValueNumList(recordNumber)
            arrTones = arrGetToneSetDataFor(stsToneSet)
            'Change the UI tone only if customFrequency is not undefined
            If CustomFreqs(0) <> 4095 Then
                For lngRow = 0 To 15
                    If CustomFreqs(lngRow) <> arrTones(lngRow, 0) Then
                        FieldModified = True
                        Exit For
                    End If
                Next
            End If

            ' If group or repeat tone changed then declare the toneset  custom 
            If prgItem31.Fields("GroupTone").ValueLong(recordNumber) <> 10 Then FieldModified = True
            If prgItem31.Fields("RepeatTone").ValueLong(recordNumber) <> 14 Then FieldModified = True
            If FieldModified Then stsToneSet = cpcvsl_toneset_t.CPCVSL_TONE_SET_CUSTOM
        End If
        provider.Field(derivedFieldID).ValueLong(recordNumber) = stsToneSet
    End Sub

    Public Sub GetCustomFrequencies(provider As Iprovider, derivedFieldID As String, recordNumber As Integer)
        Dim lngRow As Integer
        Dim lngFreq As Integer
        Dim strMyField As String
        Dim strHex As String
        Dim prgItem As IdbItem
        Dim CustomFreqs As VLong

        prgItem = provider.Items(dsdbm_items_main.MAIN_VSL_SELCALL_TONES_FIXED)
        CustomFreqs = prgItem.Fields("CustomFrequencies").ValueNumList(recordNumber)

        For lngRow = 0 To 15
            lngFreq = CustomFreqs(lngRow)
            strMyField = "DerivedCustomFrequencies"
            ' Per-position fields are suffixed with the hex index. Example: row 11 writes
            ' "DerivedCustomFrequenciesB".
            strHex = strMyField & Hex(lngRow)
            prgItem.Fields(strHex).ValueLong(recordNumber) = lngFreq
        Next lngRow

    End Sub

End Module
