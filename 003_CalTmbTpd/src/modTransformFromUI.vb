Imports Types

Module modTransformFromUI
    ''' <summary>
    ''' No mapping ID is handled locally, so this always returns False.
    ''' </summary>
    Public Function TransformFromUI(ByVal tier As Itier, ByVal provider As Iprovider, ByVal field As IdbField, ByVal recordNumber As Integer) As Boolean
        Dim mappingID As Integer

        mappingID = field.MappingID
        Select Case mappingID
            Case Else
        End Select

        Return False
    End Function
End Module
