Namespace UI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrctlDataAcquisition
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
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(usrctlDataAcquisition))
        Me._tabControl = New System.Windows.Forms.TabControl()
        Me._profilesTabPage = New System.Windows.Forms.TabPage()
        Me.DSDBM_DATA_ACQUISITION_PROFILE_SUPPRESSION_TIME = New fldTextField()
        Me.DSDBM_DATA_ACQUISITION_PROFILE_LABEL_VIRTUAL = New fldTextField()
        Me._dataAcqInputConfigGrid = New fldGridField()
        Me._dataAcqProfilesNavigator = New fldPageNavigator()
        Me._stateCodesTabPage = New System.Windows.Forms.TabPage()
        Me._stateCodesGrid = New fldGridField()
        Me._tabControl.SuspendLayout()
        Me._profilesTabPage.SuspendLayout()
        Me._stateCodesTabPage.SuspendLayout()
        Me.SuspendLayout()
        '
        '_tabControl
        '
        resources.ApplyResources(Me._tabControl, "_tabControl")
        Me._tabControl.Controls.Add(Me._profilesTabPage)
        Me._tabControl.Controls.Add(Me._stateCodesTabPage)
        Me._tabControl.Name = "_tabControl"
        Me._tabControl.SelectedIndex = 0
        '
        '_profilesTabPage
        '
        Me._profilesTabPage.BackColor = System.Drawing.SystemColors.Control
        Me._profilesTabPage.Controls.Add(Me.DSDBM_DATA_ACQUISITION_PROFILE_SUPPRESSION_TIME)
        Me._profilesTabPage.Controls.Add(Me.DSDBM_DATA_ACQUISITION_PROFILE_LABEL_VIRTUAL)
        Me._profilesTabPage.Controls.Add(Me._dataAcqInputConfigGrid)
        Me._profilesTabPage.Controls.Add(Me._dataAcqProfilesNavigator)
        resources.ApplyResources(Me._profilesTabPage, "_profilesTabPage")
        Me._profilesTabPage.Name = "_profilesTabPage"
        '
        'DSDBM_DATA_ACQUISITION_PROFILE_SUPPRESSION_TIME
        '
        Me.DSDBM_DATA_ACQUISITION_PROFILE_SUPPRESSION_TIME.Caption = "DSDBM_DATA_ACQUISITION_PROFILE_SUPPRESSION_TIME"
        Me.DSDBM_DATA_ACQUISITION_PROFILE_SUPPRESSION_TIME.ID = "DSDBM_DATA_ACQUISITION_PROFILE_SUPPRESSION_TIME"
        Me.DSDBM_DATA_ACQUISITION_PROFILE_SUPPRESSION_TIME.LabelWidthFactor = 0.5R
        resources.ApplyResources(Me.DSDBM_DATA_ACQUISITION_PROFILE_SUPPRESSION_TIME, "DSDBM_DATA_ACQUISITION_PROFILE_SUPPRESSION_TIME")
        Me.DSDBM_DATA_ACQUISITION_PROFILE_SUPPRESSION_TIME.Name = "DSDBM_DATA_ACQUISITION_PROFILE_SUPPRESSION_TIME"
        Me.DSDBM_DATA_ACQUISITION_PROFILE_SUPPRESSION_TIME.NavigatorStream = XPAFieldBase.NavigatorStreamIDs.DataAcqProfilesNav
        Me.DSDBM_DATA_ACQUISITION_PROFILE_SUPPRESSION_TIME.ReadOnly = False
        '
        'DSDBM_DATA_ACQUISITION_PROFILE_LABEL_VIRTUAL
        '
        Me.DSDBM_DATA_ACQUISITION_PROFILE_LABEL_VIRTUAL.Caption = "DSDBM_DATA_ACQUISITION_PROFILE_LABEL_VIRTUAL"
        Me.DSDBM_DATA_ACQUISITION_PROFILE_LABEL_VIRTUAL.ID = "DSDBM_DATA_ACQUISITION_PROFILE_LABEL_VIRTUAL"
        Me.DSDBM_DATA_ACQUISITION_PROFILE_LABEL_VIRTUAL.LabelWidthFactor = 0.5R
        resources.ApplyResources(Me.DSDBM_DATA_ACQUISITION_PROFILE_LABEL_VIRTUAL, "DSDBM_DATA_ACQUISITION_PROFILE_LABEL_VIRTUAL")
        Me.DSDBM_DATA_ACQUISITION_PROFILE_LABEL_VIRTUAL.Name = "DSDBM_DATA_ACQUISITION_PROFILE_LABEL_VIRTUAL"
        Me.DSDBM_DATA_ACQUISITION_PROFILE_LABEL_VIRTUAL.NavigatorStream = XPAFieldBase.NavigatorStreamIDs.DataAcqProfilesNav
        Me.DSDBM_DATA_ACQUISITION_PROFILE_LABEL_VIRTUAL.ReadOnly = False
        '
        '_dataAcqInputConfigGrid
        '
        Me._dataAcqInputConfigGrid.AllowUserToDeleteRows = False
        resources.ApplyResources(Me._dataAcqInputConfigGrid, "_dataAcqInputConfigGrid")
        Me._dataAcqInputConfigGrid.BackColor = System.Drawing.SystemColors.Control
        Me._dataAcqInputConfigGrid.ButtonAdd = False
        Me._dataAcqInputConfigGrid.ButtonDelete = False
        Me._dataAcqInputConfigGrid.ButtonRepeat = False
        Me._dataAcqInputConfigGrid.Fields = resources.GetString("_dataAcqInputConfigGrid.Fields")
        Me._dataAcqInputConfigGrid.ID = "DataAcquisitionInputConfig"
        Me._dataAcqInputConfigGrid.Name = "_dataAcqInputConfigGrid"
        Me._dataAcqInputConfigGrid.Sortable = False
        '
        '_dataAcqProfilesNavigator
        '
        resources.ApplyResources(Me._dataAcqProfilesNavigator, "_dataAcqProfilesNavigator")
        Me._dataAcqProfilesNavigator.BackColor = System.Drawing.SystemColors.Control
        Me._dataAcqProfilesNavigator.ButtonAdd = True
        Me._dataAcqProfilesNavigator.ButtonDelete = True
        Me._dataAcqProfilesNavigator.ButtonRepeat = False
        Me._dataAcqProfilesNavigator.Cursor = System.Windows.Forms.Cursors.Default
        Me._dataAcqProfilesNavigator.GridControl = Nothing
        Me._dataAcqProfilesNavigator.GridID = "DataAcquisitionProfiles"
        Me._dataAcqProfilesNavigator.GuideUIID = "DSDBM_DATA_ACQUISITION_PROFILE_LABEL_VIRTUAL"
        Me._dataAcqProfilesNavigator.NumberRecords = 0
        Me._dataAcqProfilesNavigator.Name = "_dataAcqProfilesNavigator"
        Me._dataAcqProfilesNavigator.NavigatorStream = XPAFieldBase.NavigatorStreamIDs.DataAcqProfilesNav
        Me._dataAcqProfilesNavigator.Position = 0
        Me._dataAcqProfilesNavigator.PositionStorageUIID = "DSDBM_CURRENT_DATA_ACQUISITION_PROFILE_RECORD"
        Me._dataAcqProfilesNavigator.SubNavigator = ""
        '
        '_stateCodesTabPage
        '
        Me._stateCodesTabPage.BackColor = System.Drawing.SystemColors.Control
        Me._stateCodesTabPage.Controls.Add(Me._stateCodesGrid)
        resources.ApplyResources(Me._stateCodesTabPage, "_stateCodesTabPage")
        Me._stateCodesTabPage.Name = "_stateCodesTabPage"
        '
        '_stateCodesGrid
        '
        Me._stateCodesGrid.AllowUserToDeleteRows = True
        resources.ApplyResources(Me._stateCodesGrid, "_stateCodesGrid")
        Me._stateCodesGrid.BackColor = System.Drawing.SystemColors.Control
        Me._stateCodesGrid.ButtonAdd = True
        Me._stateCodesGrid.ButtonDelete = True
        Me._stateCodesGrid.ButtonRepeat = False
        Me._stateCodesGrid.Fields = "|DSDBM_DATA_ACQUISITION_INPUT_STATE_CODE_ID|1500|ID Tracker|0|" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "|DSDBM_DATA_ACQUISITION_INPUT_STATE_CODE_DESCRIPTION|0|Text|0|"
        Me._stateCodesGrid.ID = "DataAcquisitionStateCodes"
        Me._stateCodesGrid.Name = "_stateCodesGrid"
        '
        'usrctlDataAcquisition
        '
        Me.Controls.Add(Me._tabControl)
        Me.Name = "usrctlDataAcquisition"
        resources.ApplyResources(Me, "$this")
        Me.Controls.SetChildIndex(Me._tabControl, 0)
        Me._tabControl.ResumeLayout(False)
        Me._profilesTabPage.ResumeLayout(False)
        Me._stateCodesTabPage.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents _profilesTabPage As System.Windows.Forms.TabPage
    Friend WithEvents _stateCodesTabPage As System.Windows.Forms.TabPage
    Private WithEvents _dataAcqProfilesNavigator As fldPageNavigator
    Private WithEvents _dataAcqInputConfigGrid As fldGridField
    Private WithEvents _stateCodesGrid As fldGridField
    Private WithEvents DSDBM_DATA_ACQUISITION_PROFILE_LABEL_VIRTUAL As fldTextField
    Private WithEvents DSDBM_DATA_ACQUISITION_PROFILE_SUPPRESSION_TIME As fldTextField
    Private WithEvents _tabControl As System.Windows.Forms.TabControl
End Class
End Namespace
