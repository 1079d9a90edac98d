Imports XpaCore

Namespace UI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmProgressInfo
    Inherits System.Windows.Forms.Form

End Class
End Namespace
