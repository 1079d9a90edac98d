Option Explicit On
Option Strict On

Namespace UI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrctlTerminalRepeaterTriMode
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

    Private WithEvents fldCPNav As fldPageNavigator

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(usrctlTerminalRepeaterTriMode))
        Me.fldCPNav = New UI.fldPageNavigator()
        Me.fldFrame2 = New UI.fldFrame()
        Me.DSDBM_NETWORK_REPEATER_ALLOW_REMOTE_CONTROL = New UI.fldCheckboxField()
        Me.TabControl = New System.Windows.Forms.TabControl()
        Me.TabPage0 = New System.Windows.Forms.TabPage()
        Me.FldFrame3 = New UI.fldFrame()
        Me.FldFrame4 = New UI.fldFrame()
        Me.DSDBM_NETWORK_REPEATER_DCA_STANDBY_HOLD_TIME = New UI.fldTextField()
        Me.DSDBM_NETWORK_REPEATER_DCA_DETECTION_BACKOFF = New UI.fldTextField()
        Me.DSDBM_NETWORK_REPEATER_DCA_MODE = New UI.fldComboField()
        Me.FldTextField1 = New UI.fldTextField()
        Me.DSDBM_NETWORK_REPEATER_DUAL_TX = New UI.fldCheckboxField()
        Me.DSDBM_NETWORK_REPEATER_INTERVAL = New UI.fldTextField()
        Me.DSDBM_NETWORK_REPEAT_ON_NAC_HEX = New UI.fldTextField()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.fldGridField1 = New UI.fldGridField()
        Me.fldFrame2.SuspendLayout()
        Me.TabControl.SuspendLayout()
        Me.TabPage0.SuspendLayout()
        Me.FldFrame3.SuspendLayout()
        Me.FldFrame4.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.SuspendLayout()
        '
        'fldCPNav
        '
        resources.ApplyResources(Me.fldCPNav, "fldCPNav")
        Me.fldCPNav.BackColor = System.Drawing.SystemColors.Control
        Me.fldCPNav.ButtonAdd = False
        Me.fldCPNav.ButtonDelete = False
        Me.fldCPNav.ButtonRepeat = False
        Me.fldCPNav.Cursor = System.Windows.Forms.Cursors.Default
        Me.fldCPNav.GridControl = Nothing
        Me.fldCPNav.GridID = "Network"
        Me.fldCPNav.GuideUIID = "NetworkID"
        Me.fldCPNav.NumberRecords = 0
        Me.fldCPNav.Name = "fldCPNav"
        Me.fldCPNav.NavigatorStream = 1
        Me.fldCPNav.Position = 0
        Me.fldCPNav.PositionStorageUIID = "CurrentNetworkNr"
        Me.fldCPNav.SubNavigator = ""
        '
        'fldFrame2
        '
        Me.fldFrame2.Controls.Add(Me.DSDBM_NETWORK_REPEATER_ALLOW_REMOTE_CONTROL)
        resources.ApplyResources(Me.fldFrame2, "fldFrame2")
        Me.fldFrame2.Name = "fldFrame2"
        Me.fldFrame2.TabStop = False
        '
        'DSDBM_NETWORK_REPEATER_ALLOW_REMOTE_CONTROL
        '
        Me.DSDBM_NETWORK_REPEATER_ALLOW_REMOTE_CONTROL.AllowDrop = True
        Me.DSDBM_NETWORK_REPEATER_ALLOW_REMOTE_CONTROL.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_NETWORK_REPEATER_ALLOW_REMOTE_CONTROL.Caption = "DSDBM_NETWORK_REPEATER_ALLOW_REMOTE_CONTROL"
        resources.ApplyResources(Me.DSDBM_NETWORK_REPEATER_ALLOW_REMOTE_CONTROL, "DSDBM_NETWORK_REPEATER_ALLOW_REMOTE_CONTROL")
        Me.DSDBM_NETWORK_REPEATER_ALLOW_REMOTE_CONTROL.ID = "DSDBM_NETWORK_REPEATER_ALLOW_REMOTE_CONTROL"
        Me.DSDBM_NETWORK_REPEATER_ALLOW_REMOTE_CONTROL.LabelWidthFactor = 0.8R
        Me.DSDBM_NETWORK_REPEATER_ALLOW_REMOTE_CONTROL.Name = "DSDBM_NETWORK_REPEATER_ALLOW_REMOTE_CONTROL"
        Me.DSDBM_NETWORK_REPEATER_ALLOW_REMOTE_CONTROL.NavigatorStream = 1
        Me.DSDBM_NETWORK_REPEATER_ALLOW_REMOTE_CONTROL.Value = 0
        '
        'TabControl
        '
        resources.ApplyResources(Me.TabControl, "TabControl")
        Me.TabControl.Controls.Add(Me.TabPage0)
        Me.TabControl.Controls.Add(Me.TabPage1)
        Me.TabControl.Multiline = True
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedIndex = 0
        Me.TabControl.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        '
        'TabPage0
        '
        Me.TabPage0.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage0.Controls.Add(Me.FldFrame3)
        Me.TabPage0.Controls.Add(Me.fldFrame2)
        resources.ApplyResources(Me.TabPage0, "TabPage0")
        Me.TabPage0.Name = "TabPage0"
        '
        'FldFrame3
        '
        Me.FldFrame3.Controls.Add(Me.FldFrame4)
        Me.FldFrame3.Controls.Add(Me.FldTextField1)
        Me.FldFrame3.Controls.Add(Me.DSDBM_NETWORK_REPEATER_DUAL_TX)
        Me.FldFrame3.Controls.Add(Me.DSDBM_NETWORK_REPEATER_INTERVAL)
        Me.FldFrame3.Controls.Add(Me.DSDBM_NETWORK_REPEAT_ON_NAC_HEX)
        resources.ApplyResources(Me.FldFrame3, "FldFrame3")
        Me.FldFrame3.Name = "FldFrame3"
        Me.FldFrame3.TabStop = False
        '
        'FldFrame4
        '
        Me.FldFrame4.Controls.Add(Me.DSDBM_NETWORK_REPEATER_DCA_STANDBY_HOLD_TIME)
        Me.FldFrame4.Controls.Add(Me.DSDBM_NETWORK_REPEATER_DCA_DETECTION_BACKOFF)
        Me.FldFrame4.Controls.Add(Me.DSDBM_NETWORK_REPEATER_DCA_MODE)
        resources.ApplyResources(Me.FldFrame4, "FldFrame4")
        Me.FldFrame4.Name = "FldFrame4"
        Me.FldFrame4.TabStop = False
        '
        'DSDBM_NETWORK_REPEATER_DCA_STANDBY_HOLD_TIME
        '
        Me.DSDBM_NETWORK_REPEATER_DCA_STANDBY_HOLD_TIME.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_NETWORK_REPEATER_DCA_STANDBY_HOLD_TIME.Caption = "DSDBM_NETWORK_REPEATER_DCA_STANDBY_HOLD_TIME"
        resources.ApplyResources(Me.DSDBM_NETWORK_REPEATER_DCA_STANDBY_HOLD_TIME, "DSDBM_NETWORK_REPEATER_DCA_STANDBY_HOLD_TIME")
        Me.DSDBM_NETWORK_REPEATER_DCA_STANDBY_HOLD_TIME.ID = "DSDBM_NETWORK_REPEATER_DCA_STANDBY_HOLD_TIME"
        Me.DSDBM_NETWORK_REPEATER_DCA_STANDBY_HOLD_TIME.LabelWidthFactor = 0.6R
        Me.DSDBM_NETWORK_REPEATER_DCA_STANDBY_HOLD_TIME.Name = "DSDBM_NETWORK_REPEATER_DCA_STANDBY_HOLD_TIME"
        Me.DSDBM_NETWORK_REPEATER_DCA_STANDBY_HOLD_TIME.NavigatorStream = 1
        Me.DSDBM_NETWORK_REPEATER_DCA_STANDBY_HOLD_TIME.ReadOnly = False
        '
        'DSDBM_NETWORK_REPEATER_DCA_DETECTION_BACKOFF
        '
        Me.DSDBM_NETWORK_REPEATER_DCA_DETECTION_BACKOFF.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_NETWORK_REPEATER_DCA_DETECTION_BACKOFF.Caption = "DSDBM_NETWORK_REPEATER_DCA_DETECTION_BACKOFF"
        resources.ApplyResources(Me.DSDBM_NETWORK_REPEATER_DCA_DETECTION_BACKOFF, "DSDBM_NETWORK_REPEATER_DCA_DETECTION_BACKOFF")
        Me.DSDBM_NETWORK_REPEATER_DCA_DETECTION_BACKOFF.ID = "DSDBM_NETWORK_REPEATER_DCA_DETECTION_BACKOFF"
        Me.DSDBM_NETWORK_REPEATER_DCA_DETECTION_BACKOFF.LabelWidthFactor = 0.6R
        Me.DSDBM_NETWORK_REPEATER_DCA_DETECTION_BACKOFF.Name = "DSDBM_NETWORK_REPEATER_DCA_DETECTION_BACKOFF"
        Me.DSDBM_NETWORK_REPEATER_DCA_DETECTION_BACKOFF.NavigatorStream = 1
        Me.DSDBM_NETWORK_REPEATER_DCA_DETECTION_BACKOFF.ReadOnly = False
        '
        'DSDBM_NETWORK_REPEATER_DCA_MODE
        '
        Me.DSDBM_NETWORK_REPEATER_DCA_MODE.AllowDrop = True
        Me.DSDBM_NETWORK_REPEATER_DCA_MODE.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_NETWORK_REPEATER_DCA_MODE.Caption = "DSDBM_NETWORK_REPEATER_DCA_MODE"
        resources.ApplyResources(Me.DSDBM_NETWORK_REPEATER_DCA_MODE, "DSDBM_NETWORK_REPEATER_DCA_MODE")
        Me.DSDBM_NETWORK_REPEATER_DCA_MODE.ID = "DSDBM_NETWORK_REPEATER_DCA_MODE"
        Me.DSDBM_NETWORK_REPEATER_DCA_MODE.LabelWidthFactor = 0.6R
        Me.DSDBM_NETWORK_REPEATER_DCA_MODE.Name = "DSDBM_NETWORK_REPEATER_DCA_MODE"
        Me.DSDBM_NETWORK_REPEATER_DCA_MODE.NavigatorStream = 1
        '
        'FldTextField1
        '
        Me.FldTextField1.BackColor = System.Drawing.SystemColors.Control
        Me.FldTextField1.Caption = "DSDBM_NETWORK_REPEATER_MAXIMUM_CLIENTS"
        resources.ApplyResources(Me.FldTextField1, "FldTextField1")
        Me.FldTextField1.ID = "DSDBM_NETWORK_REPEATER_MAXIMUM_CLIENTS"
        Me.FldTextField1.LabelWidthFactor = 0.6R
        Me.FldTextField1.Name = "FldTextField1"
        Me.FldTextField1.NavigatorStream = 1
        Me.FldTextField1.ReadOnly = False
        '
        'DSDBM_NETWORK_REPEATER_DUAL_TX
        '
        Me.DSDBM_NETWORK_REPEATER_DUAL_TX.AllowDrop = True
        Me.DSDBM_NETWORK_REPEATER_DUAL_TX.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_NETWORK_REPEATER_DUAL_TX.Caption = "DSDBM_NETWORK_REPEATER_DUAL_TX"
        resources.ApplyResources(Me.DSDBM_NETWORK_REPEATER_DUAL_TX, "DSDBM_NETWORK_REPEATER_DUAL_TX")
        Me.DSDBM_NETWORK_REPEATER_DUAL_TX.ID = "DSDBM_NETWORK_REPEATER_DUAL_TX"
        Me.DSDBM_NETWORK_REPEATER_DUAL_TX.LabelWidthFactor = 0.6R
        Me.DSDBM_NETWORK_REPEATER_DUAL_TX.Name = "DSDBM_NETWORK_REPEATER_DUAL_TX"
        Me.DSDBM_NETWORK_REPEATER_DUAL_TX.NavigatorStream = 1
        Me.DSDBM_NETWORK_REPEATER_DUAL_TX.Value = 0
        '
        'DSDBM_NETWORK_REPEATER_INTERVAL
        '
        Me.DSDBM_NETWORK_REPEATER_INTERVAL.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_NETWORK_REPEATER_INTERVAL.Caption = "DSDBM_NETWORK_REPEATER_INTERVAL"
        resources.ApplyResources(Me.DSDBM_NETWORK_REPEATER_INTERVAL, "DSDBM_NETWORK_REPEATER_INTERVAL")
        Me.DSDBM_NETWORK_REPEATER_INTERVAL.ID = "DSDBM_NETWORK_REPEATER_INTERVAL"
        Me.DSDBM_NETWORK_REPEATER_INTERVAL.LabelWidthFactor = 0.6R
        Me.DSDBM_NETWORK_REPEATER_INTERVAL.Name = "DSDBM_NETWORK_REPEATER_INTERVAL"
        Me.DSDBM_NETWORK_REPEATER_INTERVAL.NavigatorStream = 1
        Me.DSDBM_NETWORK_REPEATER_INTERVAL.ReadOnly = False
        '
        'DSDBM_NETWORK_REPEAT_ON_NAC_HEX
        '
        Me.DSDBM_NETWORK_REPEAT_ON_NAC_HEX.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_NETWORK_REPEAT_ON_NAC_HEX.Caption = "DSDBM_NETWORK_REPEAT_ON_NAC_HEX"
        resources.ApplyResources(Me.DSDBM_NETWORK_REPEAT_ON_NAC_HEX, "DSDBM_NETWORK_REPEAT_ON_NAC_HEX")
        Me.DSDBM_NETWORK_REPEAT_ON_NAC_HEX.ID = "DSDBM_NETWORK_REPEAT_ON_NAC_HEX"
        Me.DSDBM_NETWORK_REPEAT_ON_NAC_HEX.LabelWidthFactor = 0.6R
        Me.DSDBM_NETWORK_REPEAT_ON_NAC_HEX.Name = "DSDBM_NETWORK_REPEAT_ON_NAC_HEX"
        Me.DSDBM_NETWORK_REPEAT_ON_NAC_HEX.NavigatorStream = 1
        Me.DSDBM_NETWORK_REPEAT_ON_NAC_HEX.ReadOnly = False
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.fldGridField1)
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Name = "TabPage1"
        '
        'fldGridField1
        '
        Me.fldGridField1.AllowUserToDeleteRows = True
        resources.ApplyResources(Me.fldGridField1, "fldGridField1")
        Me.fldGridField1.BackColor = System.Drawing.SystemColors.Control
        Me.fldGridField1.ButtonAdd = True
        Me.fldGridField1.ButtonDelete = True
        Me.fldGridField1.ButtonRepeat = False
        Me.fldGridField1.Fields = "|DSDBM_TERMINAL_REPEATER_CHANNEL_IDENTIFIER|1200  |Text|-1| 000.0000000" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " 000.000000|DSDBM_TERMINAL_REPEAT" & _
            "ER_CHANNEL_FREQ_UI|1200  |Text|0|0"
        Me.fldGridField1.ID = "RepeaterChannels9000"
        Me.fldGridField1.Name = "fldGridField1"
        '
        'usrctlTerminalRepeaterTriMode
        '
        Me.Controls.Add(Me.TabControl)
        Me.Controls.Add(Me.fldCPNav)
        Me.Name = "usrctlTerminalRepeaterTriMode"
        resources.ApplyResources(Me, "$this")
        Me.Controls.SetChildIndex(Me.fldCPNav, 0)
        Me.Controls.SetChildIndex(Me.TabControl, 0)
        Me.fldFrame2.ResumeLayout(False)
        Me.TabControl.ResumeLayout(False)
        Me.TabPage0.ResumeLayout(False)
        Me.FldFrame3.ResumeLayout(False)
        Me.FldFrame4.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents fldFrame2 As UI.fldFrame
    Private WithEvents DSDBM_NETWORK_REPEATER_ALLOW_REMOTE_CONTROL As fldCheckboxField
    Private WithEvents TabControl As System.Windows.Forms.TabControl
    Private WithEvents TabPage0 As System.Windows.Forms.TabPage
    Private WithEvents FldFrame3 As fldFrame
    Private WithEvents FldFrame4 As fldFrame
    Private WithEvents FldTextField1 As fldTextField
    Private WithEvents DSDBM_NETWORK_REPEATER_DUAL_TX As fldCheckboxField
    Private WithEvents DSDBM_NETWORK_REPEATER_INTERVAL As fldTextField
    Private WithEvents DSDBM_NETWORK_REPEAT_ON_NAC_HEX As fldTextField
    Private WithEvents TabPage1 As System.Windows.Forms.TabPage
    Private WithEvents fldGridField1 As UI.fldGridField
    Private WithEvents DSDBM_NETWORK_REPEATER_DCA_MODE As UI.fldComboField
    Private WithEvents DSDBM_NETWORK_REPEATER_DCA_STANDBY_HOLD_TIME As UI.fldTextField
    Private WithEvents DSDBM_NETWORK_REPEATER_DCA_DETECTION_BACKOFF As UI.fldTextField

End Class
End Namespace
