Namespace UI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrctlCustomStrings
    Inherits XPAUserControlBase

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(usrctlCustomStrings))
        Me._addressBookLabelsGrid = New fldGridField()
        Me.SuspendLayout()
        '
        '_addressBookLabelsGrid
        '
        Me._addressBookLabelsGrid.AllowUserToDeleteRows = False
        Me._addressBookLabelsGrid.BackColor = System.Drawing.SystemColors.Control
        Me._addressBookLabelsGrid.ButtonAdd = False
        Me._addressBookLabelsGrid.ButtonDelete = False
        Me._addressBookLabelsGrid.ButtonRepeat = False
        resources.ApplyResources(Me._addressBookLabelsGrid, "_addressBookLabelsGrid")
        Me._addressBookLabelsGrid.Fields = "|DSDBM_INFO_STRING_ID|600   |Text|0|-1" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "|DSDBM_INFO_STRINGS_STRING|4000  |Text|0|-1" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "|DSDBM_INFO_STRINGS_CUSTOM_STRING|4000  |Text|0|-1" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me._addressBookLabelsGrid.ID = "CustomStrings"
        Me._addressBookLabelsGrid.Name = "_addressBookLabelsGrid"
        Me._addressBookLabelsGrid.ShowFind = True
        '
        'usrctlCustomStrings
        '
        Me.Controls.Add(Me._addressBookLabelsGrid)
        Me.Name = "usrctlCustomStrings"
        resources.ApplyResources(Me, "$this")
        Me.Controls.SetChildIndex(Me._addressBookLabelsGrid, 0)
        Me.ResumeLayout(False)
    End Sub

    Private WithEvents _addressBookLabelsGrid As fldGridField
    
End Class
End Namespace
