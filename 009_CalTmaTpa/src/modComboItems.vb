Module modComboItems
    Public Function GetComboItemsByUIID(tier As Types.Itier, provider As Types.Iprovider, uiid As String, recordNumber As Integer, comboItems As List(Of String)) As Boolean
        If Not (comboItems Is Nothing) Then
            comboItems.Clear()
            comboItems.Add("Undefined")
        End If

        Select Case provider.Field(uiid).MappingID

            ' Mapping ID -1 returns True with only "Undefined" in the list; any other ID returns
            ' False.
            Case -1

            Case Else
                Return False

        End Select

        Return True
    End Function

End Module
