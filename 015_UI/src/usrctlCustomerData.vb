Namespace UI
''' <summary>
''' Grid and version fields come from the designer partial; any added Sub New must call
''' InitializeComponent.
''' </summary>
Public Class usrctlCustomerData

End Class
End Namespace
