Option Explicit On
Option Strict On

Namespace UI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrctlProgIO8200
    Inherits XPAUserControlBase

#Region "Windows Form Designer generated code "
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'Control overrides dispose to clean up the component list.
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

    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(usrctlProgIO8200))
        Me.TabControl = New System.Windows.Forms.TabControl()
        Me.TabPage0 = New System.Windows.Forms.TabPage()
        Me.fraActionParameters = New fldFrame()
        Me.cboActionParamEmergencyMode = New fldComboField()
        Me.cboActionParamMuteAudioOutput = New fldComboField()
        Me.cboActionParamToggleMuteExternalAudio = New fldComboField()
        Me.DSDBM_PRESET_ZONE_ID = New fldIdTrackerField()
        Me.DSDBM_HOME_ZONE_ID = New fldIdTrackerField()
        Me.DSDBM_HOME_CHANNEL_NR = New fldIdTrackerField()
        Me.cboActionParamUnMuteAudioOutput = New fldComboField()
        Me.DSDBM_PRESET_CHANNEL_NR = New fldIdTrackerField()
        Me.fldDigitalIO = New fldGridField()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.grdAudioIO = New fldGridField()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.fldGridField1 = New fldGridField()
        Me.fldFrontPanelChannelSelectionLockout = New fldCheckboxField()
        Me.TabControl.SuspendLayout()
        Me.TabPage0.SuspendLayout()
        Me.fraActionParameters.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl
        '
        resources.ApplyResources(Me.TabControl, "TabControl")
        Me.TabControl.Controls.Add(Me.TabPage0)
        Me.TabControl.Controls.Add(Me.TabPage1)
        Me.TabControl.Controls.Add(Me.TabPage2)
        Me.TabControl.Multiline = True
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedIndex = 0
        Me.TabControl.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        '
        'TabPage0
        '
        Me.TabPage0.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage0.Controls.Add(Me.fraActionParameters)
        Me.TabPage0.Controls.Add(Me.fldDigitalIO)
        resources.ApplyResources(Me.TabPage0, "TabPage0")
        Me.TabPage0.Name = "TabPage0"
        '
        'fraActionParameters
        '
        resources.ApplyResources(Me.fraActionParameters, "fraActionParameters")
        Me.fraActionParameters.Controls.Add(Me.cboActionParamEmergencyMode)
        Me.fraActionParameters.Controls.Add(Me.cboActionParamMuteAudioOutput)
        Me.fraActionParameters.Controls.Add(Me.cboActionParamToggleMuteExternalAudio)
        Me.fraActionParameters.Controls.Add(Me.DSDBM_PRESET_ZONE_ID)
        Me.fraActionParameters.Controls.Add(Me.DSDBM_HOME_ZONE_ID)
        Me.fraActionParameters.Controls.Add(Me.DSDBM_HOME_CHANNEL_NR)
        Me.fraActionParameters.Controls.Add(Me.cboActionParamUnMuteAudioOutput)
        Me.fraActionParameters.Controls.Add(Me.DSDBM_PRESET_CHANNEL_NR)
        Me.fraActionParameters.Name = "fraActionParameters"
        Me.fraActionParameters.TabStop = False
        '
        'cboActionParamEmergencyMode
        '
        Me.cboActionParamEmergencyMode.AllowDrop = True
        Me.cboActionParamEmergencyMode.BackColor = System.Drawing.SystemColors.Control
        Me.cboActionParamEmergencyMode.Caption = "ActionParamEmergencyMode"
        resources.ApplyResources(Me.cboActionParamEmergencyMode, "cboActionParamEmergencyMode")
        Me.cboActionParamEmergencyMode.ID = "ActionParamEmergencyMode"
        Me.cboActionParamEmergencyMode.LabelWidthFactor = 0.37
        Me.cboActionParamEmergencyMode.Name = "cboActionParamEmergencyMode"
        Me.cboActionParamEmergencyMode.NavigatorStream = 0
        '
        'cboActionParamMuteAudioOutput
        '
        Me.cboActionParamMuteAudioOutput.AllowDrop = True
        Me.cboActionParamMuteAudioOutput.BackColor = System.Drawing.SystemColors.Control
        Me.cboActionParamMuteAudioOutput.Caption = "ActionParamMuteAudioOutput"
        resources.ApplyResources(Me.cboActionParamMuteAudioOutput, "cboActionParamMuteAudioOutput")
        Me.cboActionParamMuteAudioOutput.ID = "ActionParamMuteAudioOutput"
        Me.cboActionParamMuteAudioOutput.LabelWidthFactor = 0.37
        Me.cboActionParamMuteAudioOutput.Name = "cboActionParamMuteAudioOutput"
        Me.cboActionParamMuteAudioOutput.NavigatorStream = 0
        '
        'cboActionParamToggleMuteExternalAudio
        '
        Me.cboActionParamToggleMuteExternalAudio.AllowDrop = True
        Me.cboActionParamToggleMuteExternalAudio.BackColor = System.Drawing.SystemColors.Control
        Me.cboActionParamToggleMuteExternalAudio.Caption = "ActionParamToggleMuteExternalAudio"
        resources.ApplyResources(Me.cboActionParamToggleMuteExternalAudio, "cboActionParamToggleMuteExternalAudio")
        Me.cboActionParamToggleMuteExternalAudio.ID = "ActionParamToggleMuteExternalAudio"
        Me.cboActionParamToggleMuteExternalAudio.LabelWidthFactor = 0.37
        Me.cboActionParamToggleMuteExternalAudio.Name = "cboActionParamToggleMuteExternalAudio"
        Me.cboActionParamToggleMuteExternalAudio.NavigatorStream = 0
        '
        'DSDBM_PRESET_ZONE_ID
        '
        Me.DSDBM_PRESET_ZONE_ID.AllowDrop = True
        Me.DSDBM_PRESET_ZONE_ID.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_PRESET_ZONE_ID.Caption = "DSDBM_PRESET_ZONE_ID"
        resources.ApplyResources(Me.DSDBM_PRESET_ZONE_ID, "DSDBM_PRESET_ZONE_ID")
        Me.DSDBM_PRESET_ZONE_ID.ID = "DSDBM_PRESET_ZONE_ID"
        Me.DSDBM_PRESET_ZONE_ID.LabelWidthFactor = 0.37
        Me.DSDBM_PRESET_ZONE_ID.Name = "DSDBM_PRESET_ZONE_ID"
        Me.DSDBM_PRESET_ZONE_ID.NavigatorStream = 0
        '
        'DSDBM_HOME_ZONE_ID
        '
        Me.DSDBM_HOME_ZONE_ID.AllowDrop = True
        Me.DSDBM_HOME_ZONE_ID.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_HOME_ZONE_ID.Caption = "DSDBM_HOME_ZONE_ID"
        resources.ApplyResources(Me.DSDBM_HOME_ZONE_ID, "DSDBM_HOME_ZONE_ID")
        Me.DSDBM_HOME_ZONE_ID.ID = "DSDBM_HOME_ZONE_ID"
        Me.DSDBM_HOME_ZONE_ID.LabelWidthFactor = 0.37
        Me.DSDBM_HOME_ZONE_ID.Name = "DSDBM_HOME_ZONE_ID"
        Me.DSDBM_HOME_ZONE_ID.NavigatorStream = 0
        '
        'DSDBM_HOME_CHANNEL_NR
        '
        Me.DSDBM_HOME_CHANNEL_NR.AllowDrop = True
        Me.DSDBM_HOME_CHANNEL_NR.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_HOME_CHANNEL_NR.Caption = "DSDBM_HOME_CHANNEL_NR"
        resources.ApplyResources(Me.DSDBM_HOME_CHANNEL_NR, "DSDBM_HOME_CHANNEL_NR")
        Me.DSDBM_HOME_CHANNEL_NR.ID = "DSDBM_HOME_CHANNEL_NR"
        Me.DSDBM_HOME_CHANNEL_NR.LabelWidthFactor = 0.37
        Me.DSDBM_HOME_CHANNEL_NR.Name = "DSDBM_HOME_CHANNEL_NR"
        Me.DSDBM_HOME_CHANNEL_NR.NavigatorStream = 0
        '
        'cboActionParamUnMuteAudioOutput
        '
        Me.cboActionParamUnMuteAudioOutput.AllowDrop = True
        Me.cboActionParamUnMuteAudioOutput.BackColor = System.Drawing.SystemColors.Control
        Me.cboActionParamUnMuteAudioOutput.Caption = "ActionParamUnMuteAudioOutput"
        resources.ApplyResources(Me.cboActionParamUnMuteAudioOutput, "cboActionParamUnMuteAudioOutput")
        Me.cboActionParamUnMuteAudioOutput.ID = "ActionParamUnMuteAudioOutput"
        Me.cboActionParamUnMuteAudioOutput.LabelWidthFactor = 0.37
        Me.cboActionParamUnMuteAudioOutput.Name = "cboActionParamUnMuteAudioOutput"
        Me.cboActionParamUnMuteAudioOutput.NavigatorStream = 0
        '
        'DSDBM_PRESET_CHANNEL_NR
        '
        Me.DSDBM_PRESET_CHANNEL_NR.AllowDrop = True
        Me.DSDBM_PRESET_CHANNEL_NR.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_PRESET_CHANNEL_NR.Caption = "DSDBM_PRESET_CHANNEL_NR"
        resources.ApplyResources(Me.DSDBM_PRESET_CHANNEL_NR, "DSDBM_PRESET_CHANNEL_NR")
        Me.DSDBM_PRESET_CHANNEL_NR.ID = "DSDBM_PRESET_CHANNEL_NR"
        Me.DSDBM_PRESET_CHANNEL_NR.LabelWidthFactor = 0.37
        Me.DSDBM_PRESET_CHANNEL_NR.Name = "DSDBM_PRESET_CHANNEL_NR"
        Me.DSDBM_PRESET_CHANNEL_NR.NavigatorStream = 0
        '
        'fldDigitalIO
        '
        Me.fldDigitalIO.AllowUserToDeleteRows = False
        resources.ApplyResources(Me.fldDigitalIO, "fldDigitalIO")
        Me.fldDigitalIO.BackColor = System.Drawing.SystemColors.Control
        Me.fldDigitalIO.ButtonAdd = False
        Me.fldDigitalIO.ButtonDelete = False
        Me.fldDigitalIO.ButtonRepeat = False
        Me.fldDigitalIO.Fields = resources.GetString("fldDigitalIO.Fields")
        Me.fldDigitalIO.ID = "grdDigitalIO"
        Me.fldDigitalIO.Name = "fldDigitalIO"
        Me.fldDigitalIO.Sortable = False
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.grdAudioIO)
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Name = "TabPage1"
        '
        'grdAudioIO
        '
        Me.grdAudioIO.AllowUserToDeleteRows = False
        resources.ApplyResources(Me.grdAudioIO, "grdAudioIO")
        Me.grdAudioIO.BackColor = System.Drawing.SystemColors.Control
        Me.grdAudioIO.ButtonAdd = False
        Me.grdAudioIO.ButtonDelete = False
        Me.grdAudioIO.ButtonRepeat = False
        Me.grdAudioIO.Fields = resources.GetString("grdAudioIO.Fields")
        Me.grdAudioIO.ID = "AudioIO"
        Me.grdAudioIO.Name = "grdAudioIO"
        Me.grdAudioIO.Sortable = False
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.fldGridField1)
        Me.TabPage2.Controls.Add(Me.fldFrontPanelChannelSelectionLockout)
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.Name = "TabPage2"
        '
        'fldGridField1
        '
        Me.fldGridField1.AllowUserToDeleteRows = False
        resources.ApplyResources(Me.fldGridField1, "fldGridField1")
        Me.fldGridField1.BackColor = System.Drawing.SystemColors.Control
        Me.fldGridField1.ButtonAdd = False
        Me.fldGridField1.ButtonDelete = False
        Me.fldGridField1.ButtonRepeat = False
        Me.fldGridField1.Fields = "|DSDBM_BCD_INDEX|1200  |Text|-1||DSDBM_BCD_INDEX_TYPE|1400  |Combo|0||DSDBM_BCD_ZON" & _
    "E|1200  |ID Tracker|0||DSDBM_BCD_CHANNEL|1200  |ID Tracker|0||DSDBM_BCD_STATUS|1400" & _
    "  |ID Tracker|0|"
        Me.fldGridField1.ID = "BcdEvents"
        Me.fldGridField1.Name = "fldGridField1"
        Me.fldGridField1.Sortable = False
        '
        'fldFrontPanelChannelSelectionLockout
        '
        Me.fldFrontPanelChannelSelectionLockout.AllowDrop = True
        Me.fldFrontPanelChannelSelectionLockout.BackColor = System.Drawing.SystemColors.Control
        Me.fldFrontPanelChannelSelectionLockout.Caption = "FrontPanelChannelSelectionLockout"
        resources.ApplyResources(Me.fldFrontPanelChannelSelectionLockout, "fldFrontPanelChannelSelectionLockout")
        Me.fldFrontPanelChannelSelectionLockout.ID = "FrontPanelChannelSelectionLockout"
        Me.fldFrontPanelChannelSelectionLockout.LabelWidthFactor = 0.7
        Me.fldFrontPanelChannelSelectionLockout.Name = "fldFrontPanelChannelSelectionLockout"
        Me.fldFrontPanelChannelSelectionLockout.NavigatorStream = 0
        Me.fldFrontPanelChannelSelectionLockout.Value = 0
        '
        'usrctlProgIO8200
        '
        Me.Controls.Add(Me.TabControl)
        Me.Name = "usrctlProgIO8200"
        resources.ApplyResources(Me, "$this")
        Me.Controls.SetChildIndex(Me.TabControl, 0)
        Me.TabControl.ResumeLayout(False)
        Me.TabPage0.ResumeLayout(False)
        Me.fraActionParameters.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents TabControl As System.Windows.Forms.TabControl
    Private WithEvents TabPage0 As System.Windows.Forms.TabPage
    Private WithEvents fraActionParameters As fldFrame
    Private WithEvents cboActionParamEmergencyMode As fldComboField
    Private WithEvents cboActionParamMuteAudioOutput As fldComboField
    Private WithEvents cboActionParamToggleMuteExternalAudio As fldComboField
    Private WithEvents DSDBM_PRESET_ZONE_ID As fldIdTrackerField
    Private WithEvents DSDBM_HOME_ZONE_ID As fldIdTrackerField
    Private WithEvents DSDBM_HOME_CHANNEL_NR As fldIdTrackerField
    Private WithEvents cboActionParamUnMuteAudioOutput As fldComboField
    Private WithEvents DSDBM_PRESET_CHANNEL_NR As fldIdTrackerField
    Private WithEvents fldDigitalIO As fldGridField
    Private WithEvents TabPage1 As System.Windows.Forms.TabPage
    Private WithEvents grdAudioIO As fldGridField
    Private WithEvents TabPage2 As System.Windows.Forms.TabPage

    Private WithEvents fldGridField1 As fldGridField
    Private WithEvents fldFrontPanelChannelSelectionLockout As fldCheckboxField

#End Region

End Class
End Namespace
