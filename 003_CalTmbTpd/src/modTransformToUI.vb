Imports Types
Module modTransformToUI
    ''' <summary>
    ''' No mapping ID is handled locally, so this always returns False.
    ''' </summary>
    Public Function TransformToUI(ByVal tier As Itier, ByVal provider As Iprovider, ByVal field As IdbField, ByVal recordNumber As Integer) As Boolean
        Dim mappingID As Integer

        mappingID = field.MappingID
        Select Case mappingID
            Case Else
                Return False
        End Select

    End Function
End Module
