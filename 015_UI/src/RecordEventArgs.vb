Namespace UI
Public Class RecordEventArgs
    Inherits EventArgs

    Public Sub New(ByVal number As Integer)
        RecordNumber = number
    End Sub

    ''' <summary>
    ''' Result stays False unless a handler sets it.
    ''' </summary>
    Public Property RecordNumber As Integer

    Public Property Result As Boolean

End Class
End Namespace
