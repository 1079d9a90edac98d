Option Explicit On
Option Strict On

Namespace UI
Partial Class usrctlProgIO8200

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

End Class

''' <summary>
''' Holds four edge coordinates rather than a size, so width is Right minus Left.
''' </summary>
Friend Structure RECT
    Public Left As Integer
    Public Top As Integer
    Public Right As Integer
    Public Bottom As Integer
End Structure
End Namespace
