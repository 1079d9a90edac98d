Namespace UI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class SpreadSheetColumnComboBox
    Inherits System.Windows.Forms.UserControl

End Class
End Namespace
