Module modTransformFromUI
    Public Function TransformFromUI(tier As Types.Itier, provider As Types.Iprovider, field As Types.IdbField, recordNumber As Integer) As Boolean
        Dim mappingID As Integer = field.MappingID
        Dim blnResult As Boolean = True

        ' No mapping ID is handled here, so this always returns False.
        Select Case mappingID

            Case Else
                Return False

        End Select

        Return blnResult
    End Function

End Module
