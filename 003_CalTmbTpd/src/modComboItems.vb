Imports Types

Module modComboItems
    ''' <summary>
    ''' This routine gets the COMBOITEMS based on UIID.
    ''' </summary>
    ''' <param name="comboItems">returns a combobox items collection based on uiid</param>
    Public Function GetComboItemsByUIID(ByVal tier As Itier, _
                                        ByVal provider As Iprovider, ByVal uiid As String, _
                                        ByVal recordNumber As Integer, _
                                        ByVal comboItems As List(Of String)) As Boolean

        ' A null list is allowed. Otherwise the list is reset to the single entry "Undefined".
        If comboItems IsNot Nothing Then
            comboItems.Clear()
            comboItems.Add("Undefined")
        End If

        ' Returns True only when the field's mapping ID is -1.
        Dim mappingId As Integer = provider.Field(uiid).MappingID
        Return IIf(mappingId = -1, True, False)
    End Function

End Module
