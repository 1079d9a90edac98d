Imports DorteTia.VB6Library
Imports Types
Imports XpaCore

Friend Module modPTT

    ''' <summary>
    ''' Copies the three records of PTT table 25 into pseudo table 1096. Its field names carry the
    ''' record number as a suffix, for example PTTPriority2, and all values sit in its record 1.
    ''' </summary>
    Public Sub GetGeneratePTT(ByRef provider As Types.Iprovider)

        Dim intIndex As Short
        Dim strFld As String
        Dim lngValue As Integer
        Dim blnIdentical As Boolean
        Dim objField As Types.IdbField = Nothing

        With provider
            strFld = String.Empty
            ' Every pseudo value is written to record 1, so that record must exist first.
            If .Items.Item("1096").RecordCount < 1 Then .Items.Item("1096").AddRecord()
            'Decide if PTT tables identical

            blnIdentical = False

            'if they are do not even bother looking
            If .Field("25.PTTPriority").ValueLong(1) = .Field("25.PTTPriority").ValueLong(2) Then
                ' Only records 1 and 2 are compared; record 3 is not checked.
                If .Field("25.MicSelect").ValueLong(1) = .Field("25.MicSelect").ValueLong(2) Then
                    blnIdentical = True
                End If
            End If


            'Set pseudo values to be the same as PTT1
            'These values are always in the same greater order

            If blnIdentical Then
                For intIndex = 1 To 3 Step 1
                    For Each objField In .Items.Item("25").Fields                   'ptt table in provider object
                        strFld = "1096.%1%2" 'field = PTT Generate table, fieldname within that table and the record number
                        strFld = Replace(strFld, "%1", objField.FieldName) 'replace % tokens with appropiate value
                        strFld = Replace(strFld, "%2", intIndex)
                        'check for a priority field (generate)
                        If strFld = "1096.PTTPriority" & intIndex Then
                            ' Gives priorities 2, 1 and 0 for records 1, 2 and 3. This and
                            ' MicSelect are written without an Exists check, so 1096 must hold
                            ' both fields with suffixes 1 to 3.
                            .Field(strFld).ValueLong(1) = Abs6(intIndex - 3)
                        ElseIf strFld = "1096.MicSelect" & intIndex Then
                            'micselect deals with global microphone always on on simple for t9k
                            Select Case intIndex
                                Case 1
                                    .Field(strFld).ValueLong(1) = 1
                                Case 2
                                    .Field(strFld).ValueLong(1) = 2
                                Case 3
                                    .Field(strFld).ValueLong(1) = 2
                                Case Else
                                    .Field(strFld).ValueLong(1) = 2
                            End Select
                        Else
                            'now put old values in new "pseudo"
                            If .Items.Item(1096).Fields.Exists(objField.FieldName & intIndex) Then .Field(strFld).ValueLong(1) = objField.ValueLong(intIndex)
                        End If
                    Next
                Next
            Else
                For intIndex = 1 To 3 Step 1
                    For Each objField In .Items.Item("25").Fields   'ptt table in provider object
                        If (objField.FieldName = "MicSelect") Then
                            ' MicSelect is used as a zero-based index into AudioIOMicSource, hence
                            ' the +1 for the 1-based record number; a MicSelect of 0 reads record
                            ' 1.
                            lngValue = .Field("59.AudioIOMicSource").ValueLong(objField.ValueLong(intIndex) + 1)
                        Else
                            lngValue = objField.ValueLong(intIndex)
                        End If
                        strFld = "1096.%1%2" 'field = PTT Generate table, fieldname within that table and the record number
                        strFld = Replace(strFld, "%1", objField.FieldName) 'replace % tokens with appropiate value
                        strFld = Replace(strFld, "%2", intIndex)
                        ' Fields with no matching pseudo field are skipped.
                        If .Items(1096).Fields.Exists(objField.FieldName & intIndex) Then .Field(strFld).ValueLong(1) = lngValue
                    Next
                Next
            End If
        End With

    End Sub

    ''' <summary>
    ''' Rebuilds table 25 from pseudo table 1096. Record n of each field takes the value of that
    ''' field name plus n from record 1.
    ''' </summary>
    Public Sub SetGeneratePTT(ByRef provider As Types.Iprovider)

        Dim objPseudoFields As Types.IcolDbFields
        Dim intIndex As Integer
        Dim objPseudoField As Types.IdbField
        'this is the actual table that will be edited
        Dim objTable As Types.IdbItem

        With provider
            'point to pseudo table structure
            objPseudoFields = .Items("1096").Fields
            'point to actual ptt table structure
            objTable = .Items("25")
            'clear it then used it to store the pseudo values
            .ClearItemValues("25", True)
            'for each record store the pseudovalues
            For intIndex = 1 To 3 Step 1
                ' The record is added before it is written, so record intIndex exists when
                ' ValueLong(intIndex) is set.
                objTable.AddRecord() 'Add a record for each ptt
                For Each objPseudoField In objTable.Fields
                    ' There is no Exists check here, so every field of table 25 needs pseudo
                    ' fields with suffixes 1 to 3 in table 1096.
                    objPseudoField.ValueLong(intIndex) = objPseudoFields(objPseudoField.FieldName & intIndex).ValueLong(1)
                Next
            Next
            objTable = Nothing
        End With


    End Sub

End Module
