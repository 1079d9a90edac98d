Imports XpaCore
Imports Types
Imports TransformerDataFiles
Imports Transformer
Imports System.IO.Path
Imports XpaCore.IniPath
Imports System.Xml.Schema
Imports Garteno.XpaPublicInterface

Namespace UI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGenerateDataFiles
    Inherits System.Windows.Forms.Form

End Class
End Namespace
