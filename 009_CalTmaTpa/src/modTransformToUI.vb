Module modTransformToUI
    Public Function TransformToUI(tier As Types.Itier, provider As Types.Iprovider, field As Types.IdbField, recordNumber As Integer) As Boolean
        Dim mappingID As Integer = field.MappingID
        Dim blnResult As Boolean = True

        Select Case mappingID

            ' Mapping ID 900 needs no transform and returns True; all others return False.
            Case 900

            Case Else
                Return False

        End Select

        Return blnResult
    End Function

End Module
