Option Strict On
Option Explicit On

''' <summary>
''' All three navigation methods are empty, so converted calls compile and return without
''' navigating.
''' </summary>
<VB6Object("VBRUN.Hyperlink")> _
Public Class VB6Hyperlink

    Public Sub GoBack()
    End Sub

    Public Sub GoForward()
    End Sub

    Public Sub NavigateTo(target As String, Optional location As String = "", Optional frameName As String = "")
    End Sub

End Class
