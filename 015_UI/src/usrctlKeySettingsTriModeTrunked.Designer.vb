Namespace UI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class usrctlKeySettingsTriModeTrunked
    Inherits UI.XPAUserControlBase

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
    Private WithEvents fraFunctionKeys As fldFrame

    Private WithEvents FunctionKey6 As fldComboField
    Private WithEvents FunctionKey5 As fldComboField
    Private WithEvents FunctionKey1 As fldComboField
    Private WithEvents FunctionKey2 As fldComboField
    Private WithEvents FunctionKey3 As fldComboField
    Private WithEvents FunctionKey4 As fldComboField
    Private WithEvents FK3Parameter1 As fldIdTrackerFieldLegacy
    Private WithEvents FK6Parameter1 As fldIdTrackerFieldLegacy
    Private WithEvents FK5Parameter1 As fldIdTrackerFieldLegacy
    Private WithEvents FK4Parameter1 As fldIdTrackerFieldLegacy
    Private WithEvents FK2Parameter1 As fldIdTrackerFieldLegacy
    Private WithEvents FK1Parameter1 As fldIdTrackerFieldLegacy
    Private WithEvents fldcboMPTQuickAccessMenu As fldComboField
    Private WithEvents fldMPTLSKAccessMenu As fldComboField
    
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(usrctlKeySettingsTriModeTrunked))
        Me.fraFunctionKeys = New UI.fldFrame()
        Me.DSDBM_KEYPAD_LOCK_RSK = New fldCheckboxField()
        Me.fldMPTLSKAccessMenu = New fldComboField()
        Me.fldcboMPTQuickAccessMenu = New fldComboField()
        Me.FK6Parameter1 = New fldIdTrackerFieldLegacy()
        Me.FK3Parameter1 = New fldIdTrackerFieldLegacy()
        Me.FK5Parameter1 = New fldIdTrackerFieldLegacy()
        Me.FunctionKey6 = New fldComboField()
        Me.FK4Parameter1 = New fldIdTrackerFieldLegacy()
        Me.FunctionKey5 = New fldComboField()
        Me.FunctionKey1 = New fldComboField()
        Me.FunctionKey2 = New fldComboField()
        Me.FK2Parameter1 = New fldIdTrackerFieldLegacy()
        Me.FunctionKey3 = New fldComboField()
        Me.FK1Parameter1 = New fldIdTrackerFieldLegacy()
        Me.FunctionKey4 = New fldComboField()
        Me.fraEmergencyOptions = New UI.fldFrame()
        Me.DSDBM_CANCEL_CALL_KEY_HOLD_TIME = New fldTextField()
        Me.DSDBM_DURESS_KEY_HOLD_TIME = New fldTextField()
        Me.DSDBM_EMERGENCY_KEY_HOLD_TIME = New fldTextField()
        Me.fraFunctionKeys.SuspendLayout()
        Me.fraEmergencyOptions.SuspendLayout()
        Me.SuspendLayout()
        '
        'fraFunctionKeys
        '
        Me.fraFunctionKeys.Controls.Add(Me.DSDBM_KEYPAD_LOCK_RSK)
        Me.fraFunctionKeys.Controls.Add(Me.fldMPTLSKAccessMenu)
        Me.fraFunctionKeys.Controls.Add(Me.fldcboMPTQuickAccessMenu)
        Me.fraFunctionKeys.Controls.Add(Me.FK6Parameter1)
        Me.fraFunctionKeys.Controls.Add(Me.FK3Parameter1)
        Me.fraFunctionKeys.Controls.Add(Me.FK5Parameter1)
        Me.fraFunctionKeys.Controls.Add(Me.FunctionKey6)
        Me.fraFunctionKeys.Controls.Add(Me.FK4Parameter1)
        Me.fraFunctionKeys.Controls.Add(Me.FunctionKey5)
        Me.fraFunctionKeys.Controls.Add(Me.FunctionKey1)
        Me.fraFunctionKeys.Controls.Add(Me.FunctionKey2)
        Me.fraFunctionKeys.Controls.Add(Me.FK2Parameter1)
        Me.fraFunctionKeys.Controls.Add(Me.FunctionKey3)
        Me.fraFunctionKeys.Controls.Add(Me.FK1Parameter1)
        Me.fraFunctionKeys.Controls.Add(Me.FunctionKey4)
        resources.ApplyResources(Me.fraFunctionKeys, "fraFunctionKeys")
        Me.fraFunctionKeys.Name = "fraFunctionKeys"
        Me.fraFunctionKeys.TabStop = False
        '
        'DSDBM_KEYPAD_LOCK_RSK
        '
        Me.DSDBM_KEYPAD_LOCK_RSK.AllowDrop = True
        Me.DSDBM_KEYPAD_LOCK_RSK.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_KEYPAD_LOCK_RSK.Caption = "DSDBM_KEYPAD_LOCK_RSK"
        resources.ApplyResources(Me.DSDBM_KEYPAD_LOCK_RSK, "DSDBM_KEYPAD_LOCK_RSK")
        Me.DSDBM_KEYPAD_LOCK_RSK.ID = "DSDBM_KEYPAD_LOCK_RSK"
        Me.DSDBM_KEYPAD_LOCK_RSK.LabelWidthFactor = 0.4R
        Me.DSDBM_KEYPAD_LOCK_RSK.Name = "DSDBM_KEYPAD_LOCK_RSK"
        Me.DSDBM_KEYPAD_LOCK_RSK.NavigatorStream = 0
        Me.DSDBM_KEYPAD_LOCK_RSK.Value = 0
        '
        'fldMPTLSKAccessMenu
        '
        Me.fldMPTLSKAccessMenu.AllowDrop = True
        Me.fldMPTLSKAccessMenu.BackColor = System.Drawing.SystemColors.Control
        Me.fldMPTLSKAccessMenu.Caption = "DSDBM_MPT_LSK_ACCESS_MENU"
        resources.ApplyResources(Me.fldMPTLSKAccessMenu, "fldMPTLSKAccessMenu")
        Me.fldMPTLSKAccessMenu.ID = "DSDBM_MPT_LSK_ACCESS_MENU"
        Me.fldMPTLSKAccessMenu.LabelWidthFactor = 0.4R
        Me.fldMPTLSKAccessMenu.Name = "fldMPTLSKAccessMenu"
        Me.fldMPTLSKAccessMenu.NavigatorStream = 0
        '
        'fldcboMPTQuickAccessMenu
        '
        Me.fldcboMPTQuickAccessMenu.AllowDrop = True
        Me.fldcboMPTQuickAccessMenu.BackColor = System.Drawing.SystemColors.Control
        Me.fldcboMPTQuickAccessMenu.Caption = "DSDBM_MPT_QUICK_ACCESS_MENU"
        resources.ApplyResources(Me.fldcboMPTQuickAccessMenu, "fldcboMPTQuickAccessMenu")
        Me.fldcboMPTQuickAccessMenu.ID = "DSDBM_MPT_QUICK_ACCESS_MENU"
        Me.fldcboMPTQuickAccessMenu.LabelWidthFactor = 0.4R
        Me.fldcboMPTQuickAccessMenu.Name = "fldcboMPTQuickAccessMenu"
        Me.fldcboMPTQuickAccessMenu.NavigatorStream = 0
        '
        'FK6Parameter1
        '
        Me.FK6Parameter1.AllowDrop = True
        Me.FK6Parameter1.BackColor = System.Drawing.SystemColors.Control
        Me.FK6Parameter1.Caption = "FK12Parameter1"
        resources.ApplyResources(Me.FK6Parameter1, "FK6Parameter1")
        Me.FK6Parameter1.ID = "FK12Parameter1"
        Me.FK6Parameter1.LabelWidthFactor = 0.015R
        Me.FK6Parameter1.Name = "FK6Parameter1"
        Me.FK6Parameter1.NavigatorStream = 0
        '
        'FK3Parameter1
        '
        Me.FK3Parameter1.AllowDrop = True
        Me.FK3Parameter1.BackColor = System.Drawing.SystemColors.Control
        Me.FK3Parameter1.Caption = "FK9Parameter1"
        resources.ApplyResources(Me.FK3Parameter1, "FK3Parameter1")
        Me.FK3Parameter1.ID = "FK9Parameter1"
        Me.FK3Parameter1.LabelWidthFactor = 0.015R
        Me.FK3Parameter1.Name = "FK3Parameter1"
        Me.FK3Parameter1.NavigatorStream = 0
        '
        'FK5Parameter1
        '
        Me.FK5Parameter1.AllowDrop = True
        Me.FK5Parameter1.BackColor = System.Drawing.SystemColors.Control
        Me.FK5Parameter1.Caption = "FK11Parameter1"
        resources.ApplyResources(Me.FK5Parameter1, "FK5Parameter1")
        Me.FK5Parameter1.ID = "FK11Parameter1"
        Me.FK5Parameter1.LabelWidthFactor = 0.015R
        Me.FK5Parameter1.Name = "FK5Parameter1"
        Me.FK5Parameter1.NavigatorStream = 0
        '
        'FunctionKey6
        '
        Me.FunctionKey6.AllowDrop = True
        Me.FunctionKey6.BackColor = System.Drawing.SystemColors.Control
        Me.FunctionKey6.Caption = "FunctionKey12"
        resources.ApplyResources(Me.FunctionKey6, "FunctionKey6")
        Me.FunctionKey6.ID = "FunctionKey12"
        Me.FunctionKey6.LabelWidthFactor = 0.4R
        Me.FunctionKey6.Name = "FunctionKey6"
        Me.FunctionKey6.NavigatorStream = 0
        '
        'FK4Parameter1
        '
        Me.FK4Parameter1.AllowDrop = True
        Me.FK4Parameter1.BackColor = System.Drawing.SystemColors.Control
        Me.FK4Parameter1.Caption = "FK10Parameter1"
        resources.ApplyResources(Me.FK4Parameter1, "FK4Parameter1")
        Me.FK4Parameter1.ID = "FK10Parameter1"
        Me.FK4Parameter1.LabelWidthFactor = 0.015R
        Me.FK4Parameter1.Name = "FK4Parameter1"
        Me.FK4Parameter1.NavigatorStream = 0
        '
        'FunctionKey5
        '
        Me.FunctionKey5.AllowDrop = True
        Me.FunctionKey5.BackColor = System.Drawing.SystemColors.Control
        Me.FunctionKey5.Caption = "FunctionKey11"
        resources.ApplyResources(Me.FunctionKey5, "FunctionKey5")
        Me.FunctionKey5.ID = "FunctionKey11"
        Me.FunctionKey5.LabelWidthFactor = 0.4R
        Me.FunctionKey5.Name = "FunctionKey5"
        Me.FunctionKey5.NavigatorStream = 0
        '
        'FunctionKey1
        '
        Me.FunctionKey1.AllowDrop = True
        Me.FunctionKey1.BackColor = System.Drawing.SystemColors.Control
        Me.FunctionKey1.Caption = "FunctionKey7"
        resources.ApplyResources(Me.FunctionKey1, "FunctionKey1")
        Me.FunctionKey1.ID = "FunctionKey7"
        Me.FunctionKey1.LabelWidthFactor = 0.4R
        Me.FunctionKey1.Name = "FunctionKey1"
        Me.FunctionKey1.NavigatorStream = 0
        '
        'FunctionKey2
        '
        Me.FunctionKey2.AllowDrop = True
        Me.FunctionKey2.BackColor = System.Drawing.SystemColors.Control
        Me.FunctionKey2.Caption = "FunctionKey8"
        resources.ApplyResources(Me.FunctionKey2, "FunctionKey2")
        Me.FunctionKey2.ID = "FunctionKey8"
        Me.FunctionKey2.LabelWidthFactor = 0.4R
        Me.FunctionKey2.Name = "FunctionKey2"
        Me.FunctionKey2.NavigatorStream = 0
        '
        'FK2Parameter1
        '
        Me.FK2Parameter1.AllowDrop = True
        Me.FK2Parameter1.BackColor = System.Drawing.SystemColors.Control
        Me.FK2Parameter1.Caption = "FK8Parameter1"
        resources.ApplyResources(Me.FK2Parameter1, "FK2Parameter1")
        Me.FK2Parameter1.ID = "FK8Parameter1"
        Me.FK2Parameter1.LabelWidthFactor = 0.015R
        Me.FK2Parameter1.Name = "FK2Parameter1"
        Me.FK2Parameter1.NavigatorStream = 0
        '
        'FunctionKey3
        '
        Me.FunctionKey3.AllowDrop = True
        Me.FunctionKey3.BackColor = System.Drawing.SystemColors.Control
        Me.FunctionKey3.Caption = "FunctionKey9"
        resources.ApplyResources(Me.FunctionKey3, "FunctionKey3")
        Me.FunctionKey3.ID = "FunctionKey9"
        Me.FunctionKey3.LabelWidthFactor = 0.4R
        Me.FunctionKey3.Name = "FunctionKey3"
        Me.FunctionKey3.NavigatorStream = 0
        '
        'FK1Parameter1
        '
        Me.FK1Parameter1.AllowDrop = True
        Me.FK1Parameter1.BackColor = System.Drawing.SystemColors.Control
        Me.FK1Parameter1.Caption = "FK7Parameter1"
        resources.ApplyResources(Me.FK1Parameter1, "FK1Parameter1")
        Me.FK1Parameter1.ID = "FK7Parameter1"
        Me.FK1Parameter1.LabelWidthFactor = 0.015R
        Me.FK1Parameter1.Name = "FK1Parameter1"
        Me.FK1Parameter1.NavigatorStream = 0
        '
        'FunctionKey4
        '
        Me.FunctionKey4.AllowDrop = True
        Me.FunctionKey4.BackColor = System.Drawing.SystemColors.Control
        Me.FunctionKey4.Caption = "FunctionKey10"
        resources.ApplyResources(Me.FunctionKey4, "FunctionKey4")
        Me.FunctionKey4.ID = "FunctionKey10"
        Me.FunctionKey4.LabelWidthFactor = 0.4R
        Me.FunctionKey4.Name = "FunctionKey4"
        Me.FunctionKey4.NavigatorStream = 0
        '
        'fraEmergencyOptions
        '
        Me.fraEmergencyOptions.Controls.Add(Me.DSDBM_CANCEL_CALL_KEY_HOLD_TIME)
        Me.fraEmergencyOptions.Controls.Add(Me.DSDBM_DURESS_KEY_HOLD_TIME)
        Me.fraEmergencyOptions.Controls.Add(Me.DSDBM_EMERGENCY_KEY_HOLD_TIME)
        resources.ApplyResources(Me.fraEmergencyOptions, "fraEmergencyOptions")
        Me.fraEmergencyOptions.Name = "fraEmergencyOptions"
        Me.fraEmergencyOptions.TabStop = False
        '
        'DSDBM_CANCEL_CALL_KEY_HOLD_TIME
        '
        Me.DSDBM_CANCEL_CALL_KEY_HOLD_TIME.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_CANCEL_CALL_KEY_HOLD_TIME.Caption = "DSDBM_CANCEL_CALL_KEY_HOLD_TIME"
        resources.ApplyResources(Me.DSDBM_CANCEL_CALL_KEY_HOLD_TIME, "DSDBM_CANCEL_CALL_KEY_HOLD_TIME")
        Me.DSDBM_CANCEL_CALL_KEY_HOLD_TIME.ID = "DSDBM_CANCEL_CALL_KEY_HOLD_TIME"
        Me.DSDBM_CANCEL_CALL_KEY_HOLD_TIME.LabelWidthFactor = 0.6R
        Me.DSDBM_CANCEL_CALL_KEY_HOLD_TIME.Name = "DSDBM_CANCEL_CALL_KEY_HOLD_TIME"
        Me.DSDBM_CANCEL_CALL_KEY_HOLD_TIME.NavigatorStream = 0
        Me.DSDBM_CANCEL_CALL_KEY_HOLD_TIME.ReadOnly = False
        '
        'DSDBM_DURESS_KEY_HOLD_TIME
        '
        Me.DSDBM_DURESS_KEY_HOLD_TIME.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_DURESS_KEY_HOLD_TIME.Caption = "DSDBM_DURESS_KEY_HOLD_TIME"
        resources.ApplyResources(Me.DSDBM_DURESS_KEY_HOLD_TIME, "DSDBM_DURESS_KEY_HOLD_TIME")
        Me.DSDBM_DURESS_KEY_HOLD_TIME.ID = "DSDBM_DURESS_KEY_HOLD_TIME"
        Me.DSDBM_DURESS_KEY_HOLD_TIME.LabelWidthFactor = 0.6R
        Me.DSDBM_DURESS_KEY_HOLD_TIME.Name = "DSDBM_DURESS_KEY_HOLD_TIME"
        Me.DSDBM_DURESS_KEY_HOLD_TIME.NavigatorStream = 0
        Me.DSDBM_DURESS_KEY_HOLD_TIME.ReadOnly = False
        '
        'DSDBM_EMERGENCY_KEY_HOLD_TIME
        '
        Me.DSDBM_EMERGENCY_KEY_HOLD_TIME.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_EMERGENCY_KEY_HOLD_TIME.Caption = "DSDBM_EMERGENCY_KEY_HOLD_TIME"
        resources.ApplyResources(Me.DSDBM_EMERGENCY_KEY_HOLD_TIME, "DSDBM_EMERGENCY_KEY_HOLD_TIME")
        Me.DSDBM_EMERGENCY_KEY_HOLD_TIME.ID = "DSDBM_EMERGENCY_KEY_HOLD_TIME"
        Me.DSDBM_EMERGENCY_KEY_HOLD_TIME.LabelWidthFactor = 0.6R
        Me.DSDBM_EMERGENCY_KEY_HOLD_TIME.Name = "DSDBM_EMERGENCY_KEY_HOLD_TIME"
        Me.DSDBM_EMERGENCY_KEY_HOLD_TIME.NavigatorStream = 0
        Me.DSDBM_EMERGENCY_KEY_HOLD_TIME.ReadOnly = False
        '
        'usrctlKeySettingsTriModeTrunked
        '
        Me.Controls.Add(Me.fraEmergencyOptions)
        Me.Controls.Add(Me.fraFunctionKeys)
        Me.Name = "usrctlKeySettingsTriModeTrunked"
        resources.ApplyResources(Me, "$this")
        Me.Controls.SetChildIndex(Me.fraFunctionKeys, 0)
        Me.Controls.SetChildIndex(Me.fraEmergencyOptions, 0)
        Me.fraFunctionKeys.ResumeLayout(False)
        Me.fraEmergencyOptions.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents DSDBM_KEYPAD_LOCK_RSK As UI.fldCheckboxField
    Private WithEvents fraEmergencyOptions As UI.fldFrame
    Private WithEvents DSDBM_CANCEL_CALL_KEY_HOLD_TIME As UI.fldTextField
    Private WithEvents DSDBM_DURESS_KEY_HOLD_TIME As UI.fldTextField
    Private WithEvents DSDBM_EMERGENCY_KEY_HOLD_TIME As UI.fldTextField
End Class
End Namespace
