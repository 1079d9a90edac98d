Imports Microsoft.VisualBasic.PowerPacks

Namespace UI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated(), System.ComponentModel.ToolboxItem(True)> _
Partial Class ctlFormEnabler
    Inherits System.Windows.Forms.UserControl
    Implements Ienabler
End Class
End Namespace
