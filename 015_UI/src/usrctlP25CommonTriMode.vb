Imports XpaCore
Namespace UI
Partial Class usrctlP25CommonTriMode

    Public Sub New()
        InitializeComponent()

        ' Must follow InitializeComponent, which creates _dataAcqTab and adds it to TabControl.
        If CommonGlobals.IsPortableTier(TransformerInterface.TierName) Then
            TabControl.TabPages.Remove(_dataAcqTab)
        End If
    End Sub
End Class
End Namespace
