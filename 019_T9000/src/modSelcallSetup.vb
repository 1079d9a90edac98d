Option Strict Off
Option Explicit On

Imports XpaCore
Imports Types
Imports ComVectorLib1
Imports DorteTia.VB6Library.VB6Methods

''' <summary>
''' Converts selcall settings between the numeric lists stored in the database and the character
''' strings on the editing screens. Get routines fill the derived screen field; Set routines write
''' the stored field.
''' </summary>
Module modSelcallSetup


' ***********************************************************************************************
' Description:  Get the Selcall Format.
' Parameters:   
'      Direction:  <-> In, ->out, <-> in/out
'      Name        Direction          Type  Description
'      provider     ->               Partition Provider
'      DerivedFieldID   ->                String    String Constant Derived Field ID
'      
'      RecordNr  ->                integer    Instance for object
' ***********************************************************************************************
Public Sub GetSelcallFormat(ByRef provider As Iprovider, _
     ByRef DerivedFieldID As String, _
     ByRef RecordNr As Integer)
        Dim i As Integer
        Dim FieldID As String = String.Empty
        Dim vlSelcallFormat As VLong

        'To change Field ID as per Field name mapped to Object
        Select Case DerivedFieldID
            Case "29.DerivedTxFormat"
                vlSelcallFormat = provider.Items(29).Fields("TxFormat").ValueNumList(RecordNr)
            Case "29.DerivedRxFormat"
                vlSelcallFormat = provider.Items(29).Fields("RxFormat").ValueNumList(RecordNr)
            Case Else
                Throw New ArgumentException("Field " & DerivedFieldID & " not found during GetSelcallFormat mapping")
        End Select


        FieldID = String.Empty
        ' Codes map 0 R, 1 C, 2 S, 3 -, 4 B. Example: {1,2,3} gives "CS-". An empty list gives an
        ' empty string.
        If vlSelcallFormat.Count > 0 Then
            For i = 0 To vlSelcallFormat.Count - 1
                Select Case vlSelcallFormat(i)
                    Case 0
                        FieldID = FieldID & "R"
                    Case 1
                        FieldID = FieldID & "C"
                    Case 2
                        FieldID = FieldID & "S"
                    Case 3
                        FieldID = FieldID & "-"
                    Case 4
                        FieldID = FieldID & "B"
                    Case Else
                        Throw New ArgumentException("Invalid Selcall format " & vlSelcallFormat(i))
                End Select
            Next i
        End If
        ' Written only after the whole list converts, so an unknown code throws and leaves the
        ' screen field unchanged.
        provider.Field(DerivedFieldID).ValueString(RecordNr) = FieldID
        vlSelcallFormat = Nothing

    End Sub
    ' ***********************************************************************************************
    ' Description:  Get the Selcall Tone.
    ' Parameters:   
    '      Direction:  <-> In, ->out, <-> in/out
    '      Name        Direction          Type  Description
    '      provider     ->               Partition Provider
    '      DerivedFieldID   ->                String    String Constant Derived Field ID
    '      
    '      RecordNr  ->                integer    Index in to collection.
    ' ***********************************************************************************************
    Public Sub GetSelcallTone(ByRef provider As Iprovider, _
                             ByRef DerivedFieldID As String, _
                             ByRef RecordNr As Integer)

        Dim vlTone As VLong
        Dim tone As String
        tone = String.Empty
        Dim DerivedFieldName As String = String.Empty

        ' Unlike GetSelcallFormat, an unknown ID only shows a message and writes nothing.
        Select Case DerivedFieldID
            'To change Field ID as per Field name mapped to Object
            Case "29.DerivedRxDecode1"
                vlTone = provider.Field("29.RxSeqOne").ValueNumList(RecordNr)
                tone = NumarrayToString(vlTone)
                provider.Field(DerivedFieldID).ValueString(RecordNr) = tone
            Case "29.DerivedRxDecode2"
                vlTone = provider.Field("29.RxSeqTwo").ValueNumList(RecordNr)
                tone = NumarrayToString(vlTone)
                provider.Field(DerivedFieldID).ValueString(RecordNr) = tone
            Case "29.DerivedRMRBurst"
                vlTone = provider.Field("29.RMRBurst").ValueNumList(RecordNr)
                tone = NumarrayToString(vlTone)
                provider.Field(DerivedFieldID).ValueString(RecordNr) = tone
            Case "30.UGBurstSeq"
                'Map to selcall tone array to user interface
                vlTone = provider.Field("30.FixedFormatBurstSeq").ValueNumList(RecordNr)
                tone = NumarrayToString(vlTone)

                Dim SigSysRecNr As Integer
                Dim burstType As Integer

                SigSysRecNr = GetSigSysRecNrForFixedFormBurst(provider, RecordNr)
                ' The screen field is written only when item 29 holds at least SigSysRecNr
                ' records; otherwise it keeps its previous value.
                If provider.Items(29).RecordCount >= SigSysRecNr Then

                    burstType = provider.Items(30).Fields("FixedFormatBurstType").ValueLong(RecordNr)
                    ' Status mapping runs on the raw tone string before group tone substitution.
                    ' It uses the Tx format of the signalling system record, not RecordNr.
                    tone = MapStatusBurstToUI(tone, _
                                              provider.Field("TxFormat_t9k").ValueString(SigSysRecNr), _
                                              burstType)
                    tone = MapBurstToUI(provider, _
                                        SigSysRecNr, _
                                        tone, _
                                        burstType)
                    provider.Field(DerivedFieldID).ValueString(RecordNr) = tone
                End If
            Case "49.FreeFormBurstB_UI", "49.FreeFormBurstR1_UI", "49.FreeFormBurstR2_UI", "49.FreeFormBurstR3_UI", "49.FreeFormStatus_UI"
                ' Strips "_UI" to get the stored field. Example: "49.FreeFormBurstR1_UI" reads
                ' "49.FreeFormBurstR1".
                DerivedFieldName = Replace(DerivedFieldID, "_UI", "", , , CompareMethod.Binary)
                vlTone = provider.Field(DerivedFieldName).ValueNumList(RecordNr)
                tone = NumarrayToString(vlTone)
                Dim nTxFmtRecNr As Integer = GetSelcallRecordFromFreeFormatRecord(RecordNr)
                ' Only the status field gets status mapping. The burst fields show the raw tone
                ' string with no group tone substitution.
                If DerivedFieldID = "49.FreeFormStatus_UI" Then
                    tone = MapStatusBurstToUI(tone, _
                                              provider.Field("TxFormat_t9k").ValueString(nTxFmtRecNr), _
                                              eFixedFormatBurstType.effbtStatus)
                End If
                provider.Field(DerivedFieldID).ValueString(RecordNr) = tone
            Case Else
                MsgBox6("Field " & DerivedFieldID & " not found during SelcallTone mapping")
        End Select
        vlTone = Nothing
    End Sub
    ' ***********************************************************************************************
    ' Description:  Set the Selcall Format.
    ' Parameters:   
    '      Direction:  <-> In, ->out, <-> in/out
    '      Name        Direction          Type  Description
    '      provider     ->               Partition Provider
    '      DerivedFieldID   ->                String    String Constant Derived Field ID
    '      
    '      RecordNr  ->                integer    Index in to collection.
    '
    Public Sub SetSelcallFormat(ByRef provider As Iprovider, _
         ByRef DerivedFieldID As String, _
         ByRef RecordNr As Integer)

        Dim SelcallFormat As String
        Dim FormatChar As String
        Dim i As Integer
        Dim value As Integer
        Dim vlSelcallFormat As New VLong
        FormatChar = String.Empty

        SelcallFormat = provider.Field(DerivedFieldID).ValueString(RecordNr)
        'Map UI values to enum
        vlSelcallFormat.Capacity = 62
        ' Inverse of GetSelcallFormat, case-sensitive. Bad characters are reported and dropped
        ' while the rest is still stored. Example: "CxS" stores {1,2}.
        For i = 1 To Len6(SelcallFormat)
            FormatChar = Mid(SelcallFormat, i, 1)
            Select Case FormatChar
                Case "R"
                    value = 0
                Case "C"
                    value = 1
                Case "S"
                    value = 2
                Case "-"
                    value = 3
                Case "B"
                    value = 4
                Case Else
                    MsgBox6("Character  " & Mid(SelcallFormat, i, 1) & " is not valid character for SelcallFormat.")
                    value = -1
            End Select
            If value <> -1 Then
                vlSelcallFormat.Add(value)
            End If

        Next i
        'To change Field ID as per Field name mapped to Object
        Select Case DerivedFieldID
            Case "29.DerivedTxFormat"
                provider.Field("29.TxFormat").ValueNumList(RecordNr) = vlSelcallFormat
            Case "29.DerivedRxFormat"
                provider.Field("29.RxFormat").ValueNumList(RecordNr) = vlSelcallFormat
            Case Else
                Throw New ArgumentException("Field " & DerivedFieldID & " not found during SetSelcallFormat mapping")
        End Select
        vlSelcallFormat = Nothing
    End Sub

    ' ***********************************************************************************************
    ' Description:  Set the Selcall Tone.
    ' Parameters:   
    '      Direction:  <-> In, ->out, <-> in/out
    '      Name        Direction          Type  Description
    '      provider     ->               Partition Provider
    '      objField     ->                objDBField Selcall field object    
    '      
    '      RecordNr  ->                integer    Index in to collection.
    ' ***********************************************************************************************
    Public Sub SetSelcallTone(ByRef provider As Iprovider, _
                            ByRef objField As IdbField, _
                            ByRef RecordNr As Integer)

        Dim SelcallTone As String
        Dim vlSelcallTone As VLong

        SelcallTone = objField.ValueString(RecordNr)
        ' "Undefined" in any letter case is stored as an empty tone list.
        If UCase(SelcallTone) = UCase("Undefined") Then SelcallTone = String.Empty

        Dim DerivedFieldName As String

        ' Matches the bare field name without the item prefix. Unmatched names are ignored and
        ' nothing is stored.
        Select Case objField.FieldName
            'To change Field ID as per Field name mapped to Object
            Case "DerivedRxDecode1"
                vlSelcallTone = StringToNumarray(SelcallTone)
                provider.Field("29.RxSeqOne").ValueNumList(RecordNr) = vlSelcallTone
            Case "DerivedRxDecode2"
                vlSelcallTone = StringToNumarray(SelcallTone)
                provider.Field("29.RxSeqTwo").ValueNumList(RecordNr) = vlSelcallTone
            Case "DerivedRMRBurst"
                vlSelcallTone = StringToNumarray(SelcallTone)
                provider.Field("29.RMRBurst").ValueNumList(RecordNr) = vlSelcallTone
            Case "UGBurstSeq"
                Dim SigSysRecNr As Integer
                SigSysRecNr = GetSigSysRecNrForFixedFormBurst(provider, RecordNr)
                ' Status mapping must run before StringToNumarray, because it may produce doubled
                ' or hex letters.
                SelcallTone = MapStatusBurstFromUI(SelcallTone, _
                                                   provider.Field("TxFormat_t9k").ValueString(SigSysRecNr), _
                                                   CType(provider.Items(30).Fields("FixedFormatBurstType").ValueLong(RecordNr), eFixedFormatBurstType))
                vlSelcallTone = StringToNumarray(SelcallTone)
                provider.Field("30.FixedFormatBurstSeq").ValueNumList(RecordNr) = vlSelcallTone
            Case "FreeFormStatus_UI"
                Dim nTxFmtRecNr As Integer = GetSelcallRecordFromFreeFormatRecord(RecordNr)
                SelcallTone = MapStatusBurstFromUI(SelcallTone, _
                                                   provider.Field("TxFormat_t9k").ValueString(nTxFmtRecNr), _
                                                   eFixedFormatBurstType.effbtStatus)
                vlSelcallTone = StringToNumarray(SelcallTone)
                DerivedFieldName = Replace(objField.FieldName, "_UI", "", , , CompareMethod.Binary)
                provider.Items(49).Fields(DerivedFieldName).ValueNumList(RecordNr) = vlSelcallTone
            Case "FreeFormBurstB_UI", "FreeFormBurstR1_UI", "FreeFormBurstR2_UI", "FreeFormBurstR3_UI"
                vlSelcallTone = StringToNumarray(SelcallTone)
                DerivedFieldName = Replace(objField.FieldName, "_UI", "", , , CompareMethod.Binary)
                provider.Items(49).Fields(DerivedFieldName).ValueNumList(RecordNr) = vlSelcallTone
        End Select
        vlSelcallTone = Nothing

    End Sub

    ' ***********************************************************************************************
    ' Description:  Convert string to numarray of selcall tone.
    '
    ' Parameters:   
    '      Direction:  <-> In, ->out, <-> in/out
    '      Name        Direction          Type  Description
    '      strSelcallTone     ->         String selcall tone
    ' ***********************************************************************************************
    Public Function StringToNumarray(ByRef strSelcallTone As String) As VLong
        ' One list entry per character. Digits give 0 to 9, A to F give 10 to 15, "-" 16, G 17, V
        ' 18, Q 19, X 20. Example: "1A-G" gives {1,10,16,17}. Any other character, lowercase
        ' letters included, goes to CInt, which throws InvalidCastException if it is not a digit.
        ' An empty string gives an empty list.
        Dim i As Integer
        Dim CharLen As Integer
        Dim strSelTone As String
        Dim intSelTone As Integer
        Dim vlTone As New VLong
        CharLen = Len6(strSelcallTone)
        strSelTone = String.Empty
        vlTone.Capacity = CharLen
        For i = 1 To CharLen
            strSelTone = Mid(strSelcallTone, i, 1)
            Select Case Asc(strSelTone)
                Case 65 : intSelTone = 10 ' A
                Case 66 : intSelTone = 11 ' B
                Case 67 : intSelTone = 12 ' C
                Case 68 : intSelTone = 13 ' D
                Case 69 : intSelTone = 14 ' E
                Case 70 : intSelTone = 15 ' F
                Case 45 : intSelTone = 16 ' -
                Case 71 : intSelTone = 17 ' G
                Case 86 : intSelTone = 18 ' V
                Case 81 : intSelTone = 19 ' Q
                Case 88 : intSelTone = 20 ' X
                Case Asc("."), 48 To 58, 59 To 64, 72, 74, 75, 76, 77, 78, 79, 80, 82, 84, 85, 87
                    intSelTone = CInt(strSelTone)
                Case Else
                    intSelTone = CInt(strSelTone)
            End Select
            vlTone.Add(intSelTone)
        Next
        StringToNumarray = vlTone
        vlTone = Nothing
    End Function

    ' ***********************************************************************************************
    ' Description:  Convert numAarray to selcall tone.
    '
    ' Parameters:   
    '      Direction:  <-> In, ->out, <-> in/out
    '      Name               Direction    Type    Description
    '      vlSelcallTone     ->            VLong   numarray of selcall tone
    ' ***********************************************************************************************
    Public Function NumarrayToString(ByRef vlToneArray As VLong) As String
        ' Inverse of StringToNumarray: 10 to 20 become letters and every other value is appended
        ' as decimal text. Example: {1,10,16} gives "1A-". Only values 0 to 20 produce one
        ' character per tone.
        Dim i As Integer
        Dim count As Integer
        Dim intTone As Integer
        count = vlToneArray.Count
        i = 1
        NumarrayToString = String.Empty
        If count <> 0 Then
            For i = 0 To count - 1
                intTone = vlToneArray.Item(i)
                Select Case intTone
                    Case 10 : NumarrayToString = NumarrayToString & "A"
                    Case 11 : NumarrayToString = NumarrayToString & "B"
                    Case 12 : NumarrayToString = NumarrayToString & "C"
                    Case 13 : NumarrayToString = NumarrayToString & "D"
                    Case 14 : NumarrayToString = NumarrayToString & "E"
                    Case 15 : NumarrayToString = NumarrayToString & "F"
                    Case 16 : NumarrayToString = NumarrayToString & "-"
                    Case 17 : NumarrayToString = NumarrayToString & "G"
                    Case 18 : NumarrayToString = NumarrayToString & "V"
                    Case 19 : NumarrayToString = NumarrayToString & "Q"
                    Case 20 : NumarrayToString = NumarrayToString & "X"
                    Case Else
                        NumarrayToString = NumarrayToString & intTone
                End Select
            Next i
        End If
    End Function

    ' ***********************************************************************************************
    ' Description:  Variant Map burst status "VV" to "V" and "QQ" to "Q"
    '
    ' Parameters:   
    '      Direction:  <-> In, ->out, <-> in/out
    '     Name                   Direction             Type                    Description
    '     strSelcallTone           ->                String            selcall tone with burst Type status/flag
    '     strTxFormat              ->                String            selcall tx format
    '     BurstType                ->                Enum              Burst type Defined.
    ' ***********************************************************************************************
    Public Function MapStatusBurstToUI(ByVal strSelcallTone As String, ByVal strTxFormat As String, Optional ByVal eBurstType As eFixedFormatBurstType = eFixedFormatBurstType.effbtStatus) As String

        ' Only status bursts are changed; every other burst type is returned as given.
        If eBurstType = eFixedFormatBurstType.effbtStatus Then

            ' A doubled V or Q, as stored for a two-S format, is shown as the single letter.
            ' Example: "VV" shows as "V".
            If StrComp(strSelcallTone, "VV") = 0 Then
                strSelcallTone = "V"
            ElseIf StrComp(strSelcallTone, "QQ") = 0 Then
                strSelcallTone = "Q"
            End If

            ' V and Q, including those just collapsed, are never passed to ConvertHexToNumeric.
            If StrComp(strSelcallTone, "V") <> 0 And StrComp(strSelcallTone, "Q") <> 0 Then
                Select Case CharCount(strTxFormat, "S")
                    Case 0, 2
                        'For RX - ignore
                    Case 1
                        If strSelcallTone <> "" Then strSelcallTone = ConvertHexToNumeric(strSelcallTone)
                End Select
            End If
        End If
        Return strSelcallTone
    End Function

    ' ***********************************************************************************************
    ' Description:  Variant Map burst value "V" to "VV" and "Q" to "QQ"
    '
    ' Parameters:
    '      Direction:  <-> In, ->out, <-> in/out
    '     Name                   Direction             Type                    Description
    '     strSelcallTone           <->                String            selcall tone
    '     strTxFormat                ->                String            selcall tx format
    '     BurstType                ->                Enum              Burst type Defined.
    ' ***********************************************************************************************
    Public Function MapStatusBurstFromUI(ByVal strSelcallTone As String, ByVal strTxFormat As String, Optional ByVal eBurstType As eFixedFormatBurstType = eFixedFormatBurstType.effbtStatus) As String

        If eBurstType = eFixedFormatBurstType.effbtStatus Then

            ' Inverse of MapStatusBurstToUI, chosen by the number of "S" in the Tx format. With
            ' none the value is dropped. With one, any non-empty value other than V or Q goes
            ' through ConvertNumericToHex. With two, V and Q are doubled. With three or more it
            ' passes unchanged.
            Select Case CharCount(strTxFormat, "S")
                Case 0
                    'Error should have been thrown while validating the selcall tone, so on
                    'this screen ignore this field.
                    strSelcallTone = Nothing
                Case 1
                    ' In VB a string compared with Nothing counts as empty, so this skips both
                    ' Nothing and "".
                    If strSelcallTone <> Nothing Then
                        If StrComp(strSelcallTone, "V") = 0 Or StrComp(strSelcallTone, "Q") = 0 Then
                            'Nothing to do
                        Else
                            strSelcallTone = ConvertNumericToHex(strSelcallTone, False)
                        End If
                    End If
                Case 2
                    If StrComp(strSelcallTone, "V") = 0 Then strSelcallTone = "VV"
                    If StrComp(strSelcallTone, "Q") = 0 Then strSelcallTone = "QQ"
            End Select
        End If

        Return strSelcallTone
    End Function

    ' **************************************************************************************************
    ' Description: This function converts the derived over the air burst for display on the UI
    '
    ' Parameters:
    '      Direction:  <-> In, ->out, <-> in/out
    '     Name                      Direction             Type                    Description
    '     objProvider                   In               Provider
    '     selcallNr                         In               Integer                     selcall record number
    '     burst                                 In               String                     UI tone to be converted
    '      burstType                         In               Integer                     Burst type Defined.
    ' **************************************************************************************************
    Public Function MapBurstToUI(ByVal objProvider As Iprovider, ByVal selcallNr As Integer, _
                                    ByVal burst As String, ByVal burstType As Integer) As String
        Dim prgItem As IdbItem
        Dim grpTone As String

        MapBurstToUI = String.Empty
        If selcallNr = 0 Then Exit Function

        ' Burst types 3 and above are shown as stored, with no group tone substitution.
        If burstType >= 3 Then Return burst

        prgItem = objProvider.Items(31)
        ' With no records in item 31 the result stays empty, so bursts of type below 3 then show
        ' blank.
        If prgItem.RecordCount Then
            grpTone = Hex(prgItem.Fields("GroupTone").ValueLong(selcallNr))
            ' Every occurrence of the group tone's hex digit becomes "G", case-sensitive. Example:
            ' GroupTone 10 gives "A", so "1A2A" shows as "1G2G".
            MapBurstToUI = Replace(burst, grpTone, "G", 1, -1, CompareMethod.Binary)
        End If
        prgItem = Nothing
    End Function

End Module
