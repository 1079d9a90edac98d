Imports Microsoft.VisualBasic.Compatibility.VB6
Imports Microsoft.VisualBasic.PowerPacks
Imports TransformerDataFiles
Imports System.IO.Path
Imports XpaCore.IniPath
Imports XpaCore

Namespace UI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPrint
    Inherits System.Windows.Forms.Form
End Class
End Namespace
