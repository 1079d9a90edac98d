Namespace UI
'''-----------------------------------------------------------------------------
'''<summary>
'''Form containing MPT network data parameters
'''</summary>
'''-----------------------------------------------------------------------------
Friend Class usrctlTriModeDataParams

#Region "Methods - Constructors / Destructors"

    '''-------------------------------------------------------------------------
    '''<summary>
    '''Constructor
    '''</summary>
    '''-------------------------------------------------------------------------
    Public Sub New()
        MyBase.New()

        'This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        If XpaCore.CommonGlobals.IsPortableTier(TransformerInterface.TierName) Then
            ' Portable tiers get no data acquisition tab; the page is removed rather than hidden,
            ' and only after InitializeComponent has created it.
            Me.TabControl.TabPages.Remove(Me._dataAcqTab)
        End If
    End Sub

#End Region

End Class
End Namespace
