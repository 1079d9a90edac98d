Option Strict On
Option Explicit On

<VB6Object("VBRUN.ContainedControls", DefaultMember:="Item")> _
Public Class VB6ContainedControls : Inherits System.Collections.Generic.List(Of Object)

    '
    ' member variables
    '
    Dim UserControl As VB6UserControl

    '
    ' constructor --- Internal
    '
    Friend Sub New(ByVal userControl As VB6UserControl)
        MyBase.New()

        ' The list is filled once from Controls6. Controls added or removed later are not
        ' reflected.
        Me.UserControl = userControl

        ' add all child controls
        AddRange(userControl.Controls6)
    End Sub

End Class
