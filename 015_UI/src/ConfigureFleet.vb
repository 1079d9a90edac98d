Imports Microsoft.VisualBasic.PowerPacks

Namespace UI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ConfigureFleet
    Inherits System.Windows.Forms.Form
End Class
End Namespace
