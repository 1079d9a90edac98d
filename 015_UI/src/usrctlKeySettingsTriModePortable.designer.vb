Namespace UI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrctlKeySettingsTriModePortable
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


    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(usrctlKeySettingsTriModePortable))
        Me.TabControl = New System.Windows.Forms.TabControl()
        Me.TabPage0 = New System.Windows.Forms.TabPage()
        Me.FldFrame8 = New UI.fldFrame()
        Me.DSDBM_CANCEL_CALL_KEY_HOLD_TIME = New UI.fldTextField()
        Me.DSDBM_DURESS_KEY_HOLD_TIME = New UI.fldTextField()
        Me.DSDBM_EMERGENCY_KEY_HOLD_TIME = New UI.fldTextField()
        Me.fraFunctionKeys = New UI.fldFrame()
        Me.DSDBM_KEYPAD_LOCK_RSK = New UI.fldCheckboxField()
        Me.FK1Parameter1 = New UI.fldIdTrackerField()
        Me.FK2Parameter1 = New UI.fldIdTrackerField()
        Me.FK4Parameter1 = New UI.fldIdTrackerField()
        Me.FK3Parameter1 = New UI.fldIdTrackerField()
        Me.FK6Parameter1 = New UI.fldIdTrackerField()
        Me.FK5Parameter1 = New UI.fldIdTrackerField()
        Me.DSDBM_CONV_QUICK_ACCESS_MENU = New UI.fldComboField()
        Me.DSDBM_CONV_LSK_ACCESS_MENU = New UI.fldComboField()
        Me.FK1Parameter2 = New UI.fldIdTrackerField()
        Me.FK2Parameter2 = New UI.fldIdTrackerField()
        Me.FK3Parameter2 = New UI.fldIdTrackerField()
        Me.FK4Parameter2 = New UI.fldIdTrackerField()
        Me.FK5Parameter2 = New UI.fldIdTrackerField()
        Me.FK6Parameter2 = New UI.fldIdTrackerField()
        Me.FunctionKey6 = New UI.fldComboField()
        Me.FunctionKey4 = New UI.fldComboField()
        Me.FunctionKey5 = New UI.fldComboField()
        Me.FunctionKey3 = New UI.fldComboField()
        Me.FunctionKey1 = New UI.fldComboField()
        Me.FunctionKey2 = New UI.fldComboField()
        Me.fraEmergencyOptions = New UI.fldFrame()
        Me.DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION_1 = New UI.fldTextField()
        Me.DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION_1 = New UI.fldCheckboxField()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.fldFrame4 = New UI.fldFrame()
        Me.FldFrame7 = New UI.fldFrame()
        Me.DSDBM_3WAY_SWITCH_ENABLED_STATE_A = New UI.fldCheckboxField()
        Me.DSDBM_3WAY_SWITCH_ENABLED_STATE_B = New UI.fldCheckboxField()
        Me.DSDBM_3WAY_SWITCH_ENABLED_STATE_C = New UI.fldCheckboxField()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.DSDBM_3WAY_SCANNING_ZONEID = New UI.fldIdTrackerField()
        Me.DSDBM_3WAY_SCANNING_GROUP_NUMBER = New UI.fldIdTrackerField()
        Me.fldFrame1 = New UI.fldFrame()
        Me.DSDBM_3WAY_SELECTOR_ZONE_ASSIGNMENT = New UI.fldComboField()
        Me.DSDBM_3WAY_SELECTOR_OPERATION = New UI.fldComboField()
        Me.DSDBM_3WAY_SELECTOR_ASSIGNMENT_VIRTUAL = New UI.fldComboField()
        Me.fldFrame2 = New UI.fldFrame()
        Me.DSDBM_3WAY_SWITCH_VALUE_B = New UI.fldIdTrackerField()
        Me.DSDBM_3WAY_SWITCH_VALUE_C = New UI.fldIdTrackerField()
        Me.DSDBM_3WAY_SWITCH_VALUE_A = New UI.fldIdTrackerField()
        Me.DSDBM_16WAY_SELECTOR_OPERATION = New UI.fldComboField()
        Me.DSDBM_16WAY_SELECTOR_ASSIGNMENT_VIRTUAL = New UI.fldComboField()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.fldFrame3 = New UI.fldFrame()
        Me.fldFrame6 = New UI.fldFrame()
        Me.DSDBM_3WAY_KEYTYPE = New UI.fldCheckboxField()
        Me.DSDBM_16WAY_KEYTYPE = New UI.fldCheckboxField()
        Me.fldFrame5 = New UI.fldFrame()
        Me.DSDBM_FUNCTIONKEY1_KEYTYPE = New UI.fldCheckboxField()
        Me.DSDBM_FUNCTIONKEY2_KEYTYPE = New UI.fldCheckboxField()
        Me.DSDBM_FUNCTIONKEY3_KEYTYPE = New UI.fldCheckboxField()
        Me.DSDBM_FUNCTIONKEY4_KEYTYPE = New UI.fldCheckboxField()
        Me.DSDBM_FUNCTIONKEY5_KEYTYPE = New UI.fldCheckboxField()
        Me.DSDBM_FUNCTIONKEY6_KEYTYPE = New UI.fldCheckboxField()
        Me.DSDBM_NUMERIC_KEYTYPE = New UI.fldCheckboxField()
        Me.DSDBM_EXT_PTT_KEYTYPE = New UI.fldCheckboxField()
        Me.DSDBM_PTT_KEYTYPE = New UI.fldCheckboxField()
        Me.DSDBM_MENU_KEYTYPE = New UI.fldCheckboxField()
        Me.TabControl.SuspendLayout()
        Me.TabPage0.SuspendLayout()
        Me.FldFrame8.SuspendLayout()
        Me.fraFunctionKeys.SuspendLayout()
        Me.fraEmergencyOptions.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.fldFrame4.SuspendLayout()
        Me.FldFrame7.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.fldFrame1.SuspendLayout()
        Me.fldFrame2.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.fldFrame3.SuspendLayout()
        Me.fldFrame6.SuspendLayout()
        Me.fldFrame5.SuspendLayout()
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
        Me.TabPage0.Controls.Add(Me.FldFrame8)
        Me.TabPage0.Controls.Add(Me.fraFunctionKeys)
        Me.TabPage0.Controls.Add(Me.fraEmergencyOptions)
        resources.ApplyResources(Me.TabPage0, "TabPage0")
        Me.TabPage0.Name = "TabPage0"
        '
        'FldFrame8
        '
        Me.FldFrame8.Controls.Add(Me.DSDBM_CANCEL_CALL_KEY_HOLD_TIME)
        Me.FldFrame8.Controls.Add(Me.DSDBM_DURESS_KEY_HOLD_TIME)
        Me.FldFrame8.Controls.Add(Me.DSDBM_EMERGENCY_KEY_HOLD_TIME)
        resources.ApplyResources(Me.FldFrame8, "FldFrame8")
        Me.FldFrame8.Name = "FldFrame8"
        Me.FldFrame8.TabStop = False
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
        'fraFunctionKeys
        '
        Me.fraFunctionKeys.Controls.Add(Me.DSDBM_KEYPAD_LOCK_RSK)
        Me.fraFunctionKeys.Controls.Add(Me.FK1Parameter1)
        Me.fraFunctionKeys.Controls.Add(Me.FK2Parameter1)
        Me.fraFunctionKeys.Controls.Add(Me.FK4Parameter1)
        Me.fraFunctionKeys.Controls.Add(Me.FK3Parameter1)
        Me.fraFunctionKeys.Controls.Add(Me.FK6Parameter1)
        Me.fraFunctionKeys.Controls.Add(Me.FK5Parameter1)
        Me.fraFunctionKeys.Controls.Add(Me.DSDBM_CONV_QUICK_ACCESS_MENU)
        Me.fraFunctionKeys.Controls.Add(Me.DSDBM_CONV_LSK_ACCESS_MENU)
        Me.fraFunctionKeys.Controls.Add(Me.FK1Parameter2)
        Me.fraFunctionKeys.Controls.Add(Me.FK2Parameter2)
        Me.fraFunctionKeys.Controls.Add(Me.FK3Parameter2)
        Me.fraFunctionKeys.Controls.Add(Me.FK4Parameter2)
        Me.fraFunctionKeys.Controls.Add(Me.FK5Parameter2)
        Me.fraFunctionKeys.Controls.Add(Me.FK6Parameter2)
        Me.fraFunctionKeys.Controls.Add(Me.FunctionKey6)
        Me.fraFunctionKeys.Controls.Add(Me.FunctionKey4)
        Me.fraFunctionKeys.Controls.Add(Me.FunctionKey5)
        Me.fraFunctionKeys.Controls.Add(Me.FunctionKey3)
        Me.fraFunctionKeys.Controls.Add(Me.FunctionKey1)
        Me.fraFunctionKeys.Controls.Add(Me.FunctionKey2)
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
        'FK1Parameter1
        '
        Me.FK1Parameter1.AllowDrop = True
        Me.FK1Parameter1.BackColor = System.Drawing.SystemColors.Control
        Me.FK1Parameter1.Caption = "FK1Parameter1"
        resources.ApplyResources(Me.FK1Parameter1, "FK1Parameter1")
        Me.FK1Parameter1.ID = "FK1Parameter1"
        Me.FK1Parameter1.LabelWidthFactor = 0.02R
        Me.FK1Parameter1.Name = "FK1Parameter1"
        Me.FK1Parameter1.NavigatorStream = 0
        '
        'FK2Parameter1
        '
        Me.FK2Parameter1.AllowDrop = True
        Me.FK2Parameter1.BackColor = System.Drawing.SystemColors.Control
        Me.FK2Parameter1.Caption = "FK2Parameter1"
        resources.ApplyResources(Me.FK2Parameter1, "FK2Parameter1")
        Me.FK2Parameter1.ID = "FK2Parameter1"
        Me.FK2Parameter1.LabelWidthFactor = 0.02R
        Me.FK2Parameter1.Name = "FK2Parameter1"
        Me.FK2Parameter1.NavigatorStream = 0
        '
        'FK4Parameter1
        '
        Me.FK4Parameter1.AllowDrop = True
        Me.FK4Parameter1.BackColor = System.Drawing.SystemColors.Control
        Me.FK4Parameter1.Caption = "FK4Parameter1"
        resources.ApplyResources(Me.FK4Parameter1, "FK4Parameter1")
        Me.FK4Parameter1.ID = "FK4Parameter1"
        Me.FK4Parameter1.LabelWidthFactor = 0.02R
        Me.FK4Parameter1.Name = "FK4Parameter1"
        Me.FK4Parameter1.NavigatorStream = 0
        '
        'FK3Parameter1
        '
        Me.FK3Parameter1.AllowDrop = True
        Me.FK3Parameter1.BackColor = System.Drawing.SystemColors.Control
        Me.FK3Parameter1.Caption = "FK3Parameter1"
        resources.ApplyResources(Me.FK3Parameter1, "FK3Parameter1")
        Me.FK3Parameter1.ID = "FK3Parameter1"
        Me.FK3Parameter1.LabelWidthFactor = 0.02R
        Me.FK3Parameter1.Name = "FK3Parameter1"
        Me.FK3Parameter1.NavigatorStream = 0
        '
        'FK6Parameter1
        '
        Me.FK6Parameter1.AllowDrop = True
        Me.FK6Parameter1.BackColor = System.Drawing.SystemColors.Control
        Me.FK6Parameter1.Caption = "FK6Parameter1"
        resources.ApplyResources(Me.FK6Parameter1, "FK6Parameter1")
        Me.FK6Parameter1.ID = "FK6Parameter1"
        Me.FK6Parameter1.LabelWidthFactor = 0.02R
        Me.FK6Parameter1.Name = "FK6Parameter1"
        Me.FK6Parameter1.NavigatorStream = 0
        '
        'FK5Parameter1
        '
        Me.FK5Parameter1.AllowDrop = True
        Me.FK5Parameter1.BackColor = System.Drawing.SystemColors.Control
        Me.FK5Parameter1.Caption = "FK5Parameter1"
        resources.ApplyResources(Me.FK5Parameter1, "FK5Parameter1")
        Me.FK5Parameter1.ID = "FK5Parameter1"
        Me.FK5Parameter1.LabelWidthFactor = 0.02R
        Me.FK5Parameter1.Name = "FK5Parameter1"
        Me.FK5Parameter1.NavigatorStream = 0
        '
        'DSDBM_CONV_QUICK_ACCESS_MENU
        '
        Me.DSDBM_CONV_QUICK_ACCESS_MENU.AllowDrop = True
        Me.DSDBM_CONV_QUICK_ACCESS_MENU.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_CONV_QUICK_ACCESS_MENU.Caption = "DSDBM_CONV_QUICK_ACCESS_MENU"
        resources.ApplyResources(Me.DSDBM_CONV_QUICK_ACCESS_MENU, "DSDBM_CONV_QUICK_ACCESS_MENU")
        Me.DSDBM_CONV_QUICK_ACCESS_MENU.ID = "DSDBM_CONV_QUICK_ACCESS_MENU"
        Me.DSDBM_CONV_QUICK_ACCESS_MENU.LabelWidthFactor = 0.4R
        Me.DSDBM_CONV_QUICK_ACCESS_MENU.Name = "DSDBM_CONV_QUICK_ACCESS_MENU"
        Me.DSDBM_CONV_QUICK_ACCESS_MENU.NavigatorStream = 0
        '
        'DSDBM_CONV_LSK_ACCESS_MENU
        '
        Me.DSDBM_CONV_LSK_ACCESS_MENU.AllowDrop = True
        Me.DSDBM_CONV_LSK_ACCESS_MENU.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_CONV_LSK_ACCESS_MENU.Caption = "DSDBM_CONV_LSK_ACCESS_MENU"
        resources.ApplyResources(Me.DSDBM_CONV_LSK_ACCESS_MENU, "DSDBM_CONV_LSK_ACCESS_MENU")
        Me.DSDBM_CONV_LSK_ACCESS_MENU.ID = "DSDBM_CONV_LSK_ACCESS_MENU"
        Me.DSDBM_CONV_LSK_ACCESS_MENU.LabelWidthFactor = 0.4R
        Me.DSDBM_CONV_LSK_ACCESS_MENU.Name = "DSDBM_CONV_LSK_ACCESS_MENU"
        Me.DSDBM_CONV_LSK_ACCESS_MENU.NavigatorStream = 0
        '
        'FK1Parameter2
        '
        Me.FK1Parameter2.AllowDrop = True
        Me.FK1Parameter2.BackColor = System.Drawing.SystemColors.Control
        Me.FK1Parameter2.Caption = "FK1Parameter2"
        resources.ApplyResources(Me.FK1Parameter2, "FK1Parameter2")
        Me.FK1Parameter2.ID = "FK1Parameter2"
        Me.FK1Parameter2.LabelWidthFactor = 0.02R
        Me.FK1Parameter2.Name = "FK1Parameter2"
        Me.FK1Parameter2.NavigatorStream = 0
        '
        'FK2Parameter2
        '
        Me.FK2Parameter2.AllowDrop = True
        Me.FK2Parameter2.BackColor = System.Drawing.SystemColors.Control
        Me.FK2Parameter2.Caption = "FK2Parameter2"
        resources.ApplyResources(Me.FK2Parameter2, "FK2Parameter2")
        Me.FK2Parameter2.ID = "FK2Parameter2"
        Me.FK2Parameter2.LabelWidthFactor = 0.02R
        Me.FK2Parameter2.Name = "FK2Parameter2"
        Me.FK2Parameter2.NavigatorStream = 0
        '
        'FK3Parameter2
        '
        Me.FK3Parameter2.AllowDrop = True
        Me.FK3Parameter2.BackColor = System.Drawing.SystemColors.Control
        Me.FK3Parameter2.Caption = "FK3Parameter2"
        resources.ApplyResources(Me.FK3Parameter2, "FK3Parameter2")
        Me.FK3Parameter2.ID = "FK3Parameter2"
        Me.FK3Parameter2.LabelWidthFactor = 0.02R
        Me.FK3Parameter2.Name = "FK3Parameter2"
        Me.FK3Parameter2.NavigatorStream = 0
        '
        'FK4Parameter2
        '
        Me.FK4Parameter2.AllowDrop = True
        Me.FK4Parameter2.BackColor = System.Drawing.SystemColors.Control
        Me.FK4Parameter2.Caption = "FK4Parameter2"
        resources.ApplyResources(Me.FK4Parameter2, "FK4Parameter2")
        Me.FK4Parameter2.ID = "FK4Parameter2"
        Me.FK4Parameter2.LabelWidthFactor = 0.02R
        Me.FK4Parameter2.Name = "FK4Parameter2"
        Me.FK4Parameter2.NavigatorStream = 0
        '
        'FK5Parameter2
        '
        Me.FK5Parameter2.AllowDrop = True
        Me.FK5Parameter2.BackColor = System.Drawing.SystemColors.Control
        Me.FK5Parameter2.Caption = "FK5Parameter2"
        resources.ApplyResources(Me.FK5Parameter2, "FK5Parameter2")
        Me.FK5Parameter2.ID = "FK5Parameter2"
        Me.FK5Parameter2.LabelWidthFactor = 0.02R
        Me.FK5Parameter2.Name = "FK5Parameter2"
        Me.FK5Parameter2.NavigatorStream = 0
        '
        'FK6Parameter2
        '
        Me.FK6Parameter2.AllowDrop = True
        Me.FK6Parameter2.BackColor = System.Drawing.SystemColors.Control
        Me.FK6Parameter2.Caption = "FK6Parameter2"
        resources.ApplyResources(Me.FK6Parameter2, "FK6Parameter2")
        Me.FK6Parameter2.ID = "FK6Parameter2"
        Me.FK6Parameter2.LabelWidthFactor = 0.02R
        Me.FK6Parameter2.Name = "FK6Parameter2"
        Me.FK6Parameter2.NavigatorStream = 0
        '
        'FunctionKey6
        '
        Me.FunctionKey6.AllowDrop = True
        Me.FunctionKey6.BackColor = System.Drawing.SystemColors.Control
        Me.FunctionKey6.Caption = "FunctionKey6"
        resources.ApplyResources(Me.FunctionKey6, "FunctionKey6")
        Me.FunctionKey6.ID = "FunctionKey6"
        Me.FunctionKey6.LabelWidthFactor = 0.25R
        Me.FunctionKey6.Name = "FunctionKey6"
        Me.FunctionKey6.NavigatorStream = 0
        '
        'FunctionKey4
        '
        Me.FunctionKey4.AllowDrop = True
        Me.FunctionKey4.BackColor = System.Drawing.SystemColors.Control
        Me.FunctionKey4.Caption = "FunctionKey4"
        resources.ApplyResources(Me.FunctionKey4, "FunctionKey4")
        Me.FunctionKey4.ID = "FunctionKey4"
        Me.FunctionKey4.LabelWidthFactor = 0.25R
        Me.FunctionKey4.Name = "FunctionKey4"
        Me.FunctionKey4.NavigatorStream = 0
        '
        'FunctionKey5
        '
        Me.FunctionKey5.AllowDrop = True
        Me.FunctionKey5.BackColor = System.Drawing.SystemColors.Control
        Me.FunctionKey5.Caption = "FunctionKey5"
        resources.ApplyResources(Me.FunctionKey5, "FunctionKey5")
        Me.FunctionKey5.ID = "FunctionKey5"
        Me.FunctionKey5.LabelWidthFactor = 0.25R
        Me.FunctionKey5.Name = "FunctionKey5"
        Me.FunctionKey5.NavigatorStream = 0
        '
        'FunctionKey3
        '
        Me.FunctionKey3.AllowDrop = True
        Me.FunctionKey3.BackColor = System.Drawing.SystemColors.Control
        Me.FunctionKey3.Caption = "FunctionKey3"
        resources.ApplyResources(Me.FunctionKey3, "FunctionKey3")
        Me.FunctionKey3.ID = "FunctionKey3"
        Me.FunctionKey3.LabelWidthFactor = 0.25R
        Me.FunctionKey3.Name = "FunctionKey3"
        Me.FunctionKey3.NavigatorStream = 0
        '
        'FunctionKey1
        '
        Me.FunctionKey1.AllowDrop = True
        Me.FunctionKey1.BackColor = System.Drawing.SystemColors.Control
        Me.FunctionKey1.Caption = "FunctionKey1"
        resources.ApplyResources(Me.FunctionKey1, "FunctionKey1")
        Me.FunctionKey1.ID = "FunctionKey1"
        Me.FunctionKey1.LabelWidthFactor = 0.25R
        Me.FunctionKey1.Name = "FunctionKey1"
        Me.FunctionKey1.NavigatorStream = 0
        '
        'FunctionKey2
        '
        Me.FunctionKey2.AllowDrop = True
        Me.FunctionKey2.BackColor = System.Drawing.SystemColors.Control
        Me.FunctionKey2.Caption = "FunctionKey2"
        resources.ApplyResources(Me.FunctionKey2, "FunctionKey2")
        Me.FunctionKey2.ID = "FunctionKey2"
        Me.FunctionKey2.LabelWidthFactor = 0.25R
        Me.FunctionKey2.Name = "FunctionKey2"
        Me.FunctionKey2.NavigatorStream = 0
        '
        'fraEmergencyOptions
        '
        Me.fraEmergencyOptions.Controls.Add(Me.DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION_1)
        Me.fraEmergencyOptions.Controls.Add(Me.DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION_1)
        resources.ApplyResources(Me.fraEmergencyOptions, "fraEmergencyOptions")
        Me.fraEmergencyOptions.Name = "fraEmergencyOptions"
        Me.fraEmergencyOptions.TabStop = False
        '
        'DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION_1
        '
        Me.DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION_1.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION_1.Caption = "DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION_1"
        resources.ApplyResources(Me.DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION_1, "DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION_1")
        Me.DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION_1.ID = "DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION_1"
        Me.DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION_1.LabelWidthFactor = 0.5R
        Me.DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION_1.Name = "DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION_1"
        Me.DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION_1.NavigatorStream = 0
        Me.DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION_1.ReadOnly = False
        '
        'DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION_1
        '
        Me.DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION_1.AllowDrop = True
        Me.DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION_1.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION_1.Caption = "DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION_1"
        resources.ApplyResources(Me.DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION_1, "DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION_1")
        Me.DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION_1.ID = "DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION_1"
        Me.DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION_1.LabelWidthFactor = 0.8R
        Me.DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION_1.Name = "DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION_1"
        Me.DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION_1.NavigatorStream = 0
        Me.DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION_1.Value = 0
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.fldFrame4)
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Name = "TabPage1"
        '
        'fldFrame4
        '
        Me.fldFrame4.Controls.Add(Me.FldFrame7)
        Me.fldFrame4.Controls.Add(Me.GroupBox1)
        Me.fldFrame4.Controls.Add(Me.fldFrame1)
        Me.fldFrame4.Controls.Add(Me.fldFrame2)
        Me.fldFrame4.Controls.Add(Me.DSDBM_16WAY_SELECTOR_OPERATION)
        Me.fldFrame4.Controls.Add(Me.DSDBM_16WAY_SELECTOR_ASSIGNMENT_VIRTUAL)
        resources.ApplyResources(Me.fldFrame4, "fldFrame4")
        Me.fldFrame4.Name = "fldFrame4"
        Me.fldFrame4.TabStop = False
        '
        'FldFrame7
        '
        Me.FldFrame7.Controls.Add(Me.DSDBM_3WAY_SWITCH_ENABLED_STATE_A)
        Me.FldFrame7.Controls.Add(Me.DSDBM_3WAY_SWITCH_ENABLED_STATE_B)
        Me.FldFrame7.Controls.Add(Me.DSDBM_3WAY_SWITCH_ENABLED_STATE_C)
        resources.ApplyResources(Me.FldFrame7, "FldFrame7")
        Me.FldFrame7.Name = "FldFrame7"
        Me.FldFrame7.TabStop = False
        '
        'DSDBM_3WAY_SWITCH_ENABLED_STATE_A
        '
        Me.DSDBM_3WAY_SWITCH_ENABLED_STATE_A.AllowDrop = True
        Me.DSDBM_3WAY_SWITCH_ENABLED_STATE_A.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_3WAY_SWITCH_ENABLED_STATE_A.Caption = "DSDBM_3WAY_SWITCH_ENABLED_STATE_A"
        resources.ApplyResources(Me.DSDBM_3WAY_SWITCH_ENABLED_STATE_A, "DSDBM_3WAY_SWITCH_ENABLED_STATE_A")
        Me.DSDBM_3WAY_SWITCH_ENABLED_STATE_A.ID = "DSDBM_3WAY_SWITCH_ENABLED_STATE_A"
        Me.DSDBM_3WAY_SWITCH_ENABLED_STATE_A.LabelWidthFactor = 0.6R
        Me.DSDBM_3WAY_SWITCH_ENABLED_STATE_A.Name = "DSDBM_3WAY_SWITCH_ENABLED_STATE_A"
        Me.DSDBM_3WAY_SWITCH_ENABLED_STATE_A.NavigatorStream = 0
        Me.DSDBM_3WAY_SWITCH_ENABLED_STATE_A.Value = 0
        '
        'DSDBM_3WAY_SWITCH_ENABLED_STATE_B
        '
        Me.DSDBM_3WAY_SWITCH_ENABLED_STATE_B.AllowDrop = True
        Me.DSDBM_3WAY_SWITCH_ENABLED_STATE_B.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_3WAY_SWITCH_ENABLED_STATE_B.Caption = "DSDBM_3WAY_SWITCH_ENABLED_STATE_B"
        resources.ApplyResources(Me.DSDBM_3WAY_SWITCH_ENABLED_STATE_B, "DSDBM_3WAY_SWITCH_ENABLED_STATE_B")
        Me.DSDBM_3WAY_SWITCH_ENABLED_STATE_B.ID = "DSDBM_3WAY_SWITCH_ENABLED_STATE_B"
        Me.DSDBM_3WAY_SWITCH_ENABLED_STATE_B.LabelWidthFactor = 0.6R
        Me.DSDBM_3WAY_SWITCH_ENABLED_STATE_B.Name = "DSDBM_3WAY_SWITCH_ENABLED_STATE_B"
        Me.DSDBM_3WAY_SWITCH_ENABLED_STATE_B.NavigatorStream = 0
        Me.DSDBM_3WAY_SWITCH_ENABLED_STATE_B.Value = 0
        '
        'DSDBM_3WAY_SWITCH_ENABLED_STATE_C
        '
        Me.DSDBM_3WAY_SWITCH_ENABLED_STATE_C.AllowDrop = True
        Me.DSDBM_3WAY_SWITCH_ENABLED_STATE_C.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_3WAY_SWITCH_ENABLED_STATE_C.Caption = "DSDBM_3WAY_SWITCH_ENABLED_STATE_C"
        resources.ApplyResources(Me.DSDBM_3WAY_SWITCH_ENABLED_STATE_C, "DSDBM_3WAY_SWITCH_ENABLED_STATE_C")
        Me.DSDBM_3WAY_SWITCH_ENABLED_STATE_C.ID = "DSDBM_3WAY_SWITCH_ENABLED_STATE_C"
        Me.DSDBM_3WAY_SWITCH_ENABLED_STATE_C.LabelWidthFactor = 0.6R
        Me.DSDBM_3WAY_SWITCH_ENABLED_STATE_C.Name = "DSDBM_3WAY_SWITCH_ENABLED_STATE_C"
        Me.DSDBM_3WAY_SWITCH_ENABLED_STATE_C.NavigatorStream = 0
        Me.DSDBM_3WAY_SWITCH_ENABLED_STATE_C.Value = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.DSDBM_3WAY_SCANNING_ZONEID)
        Me.GroupBox1.Controls.Add(Me.DSDBM_3WAY_SCANNING_GROUP_NUMBER)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'DSDBM_3WAY_SCANNING_ZONEID
        '
        Me.DSDBM_3WAY_SCANNING_ZONEID.AllowDrop = True
        Me.DSDBM_3WAY_SCANNING_ZONEID.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_3WAY_SCANNING_ZONEID.Caption = "DSDBM_3WAY_SCANNING_ZONEID"
        resources.ApplyResources(Me.DSDBM_3WAY_SCANNING_ZONEID, "DSDBM_3WAY_SCANNING_ZONEID")
        Me.DSDBM_3WAY_SCANNING_ZONEID.ID = "DSDBM_3WAY_SCANNING_ZONEID"
        Me.DSDBM_3WAY_SCANNING_ZONEID.LabelWidthFactor = 0.4R
        Me.DSDBM_3WAY_SCANNING_ZONEID.Name = "DSDBM_3WAY_SCANNING_ZONEID"
        Me.DSDBM_3WAY_SCANNING_ZONEID.NavigatorStream = 0
        '
        'DSDBM_3WAY_SCANNING_GROUP_NUMBER
        '
        Me.DSDBM_3WAY_SCANNING_GROUP_NUMBER.AllowDrop = True
        Me.DSDBM_3WAY_SCANNING_GROUP_NUMBER.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_3WAY_SCANNING_GROUP_NUMBER.Caption = "DSDBM_3WAY_SCANNING_GROUP_NUMBER"
        resources.ApplyResources(Me.DSDBM_3WAY_SCANNING_GROUP_NUMBER, "DSDBM_3WAY_SCANNING_GROUP_NUMBER")
        Me.DSDBM_3WAY_SCANNING_GROUP_NUMBER.ID = "DSDBM_3WAY_SCANNING_GROUP_NUMBER"
        Me.DSDBM_3WAY_SCANNING_GROUP_NUMBER.LabelWidthFactor = 0.4R
        Me.DSDBM_3WAY_SCANNING_GROUP_NUMBER.Name = "DSDBM_3WAY_SCANNING_GROUP_NUMBER"
        Me.DSDBM_3WAY_SCANNING_GROUP_NUMBER.NavigatorStream = 0
        '
        'fldFrame1
        '
        Me.fldFrame1.Controls.Add(Me.DSDBM_3WAY_SELECTOR_ZONE_ASSIGNMENT)
        Me.fldFrame1.Controls.Add(Me.DSDBM_3WAY_SELECTOR_OPERATION)
        Me.fldFrame1.Controls.Add(Me.DSDBM_3WAY_SELECTOR_ASSIGNMENT_VIRTUAL)
        resources.ApplyResources(Me.fldFrame1, "fldFrame1")
        Me.fldFrame1.Name = "fldFrame1"
        Me.fldFrame1.TabStop = False
        '
        'DSDBM_3WAY_SELECTOR_ZONE_ASSIGNMENT
        '
        Me.DSDBM_3WAY_SELECTOR_ZONE_ASSIGNMENT.AllowDrop = True
        Me.DSDBM_3WAY_SELECTOR_ZONE_ASSIGNMENT.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_3WAY_SELECTOR_ZONE_ASSIGNMENT.Caption = "DSDBM_3WAY_SELECTOR_ZONE_ASSIGNMENT"
        resources.ApplyResources(Me.DSDBM_3WAY_SELECTOR_ZONE_ASSIGNMENT, "DSDBM_3WAY_SELECTOR_ZONE_ASSIGNMENT")
        Me.DSDBM_3WAY_SELECTOR_ZONE_ASSIGNMENT.ID = "DSDBM_3WAY_SELECTOR_ZONE_ASSIGNMENT"
        Me.DSDBM_3WAY_SELECTOR_ZONE_ASSIGNMENT.LabelWidthFactor = 0.45R
        Me.DSDBM_3WAY_SELECTOR_ZONE_ASSIGNMENT.Name = "DSDBM_3WAY_SELECTOR_ZONE_ASSIGNMENT"
        Me.DSDBM_3WAY_SELECTOR_ZONE_ASSIGNMENT.NavigatorStream = 0
        '
        'DSDBM_3WAY_SELECTOR_OPERATION
        '
        Me.DSDBM_3WAY_SELECTOR_OPERATION.AllowDrop = True
        Me.DSDBM_3WAY_SELECTOR_OPERATION.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_3WAY_SELECTOR_OPERATION.Caption = "DSDBM_3WAY_SELECTOR_OPERATION"
        resources.ApplyResources(Me.DSDBM_3WAY_SELECTOR_OPERATION, "DSDBM_3WAY_SELECTOR_OPERATION")
        Me.DSDBM_3WAY_SELECTOR_OPERATION.ID = "DSDBM_3WAY_SELECTOR_OPERATION"
        Me.DSDBM_3WAY_SELECTOR_OPERATION.LabelWidthFactor = 0.45R
        Me.DSDBM_3WAY_SELECTOR_OPERATION.Name = "DSDBM_3WAY_SELECTOR_OPERATION"
        Me.DSDBM_3WAY_SELECTOR_OPERATION.NavigatorStream = 0
        '
        'DSDBM_3WAY_SELECTOR_ASSIGNMENT_VIRTUAL
        '
        Me.DSDBM_3WAY_SELECTOR_ASSIGNMENT_VIRTUAL.AllowDrop = True
        Me.DSDBM_3WAY_SELECTOR_ASSIGNMENT_VIRTUAL.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_3WAY_SELECTOR_ASSIGNMENT_VIRTUAL.Caption = "DSDBM_3WAY_SELECTOR_ASSIGNMENT_VIRTUAL"
        resources.ApplyResources(Me.DSDBM_3WAY_SELECTOR_ASSIGNMENT_VIRTUAL, "DSDBM_3WAY_SELECTOR_ASSIGNMENT_VIRTUAL")
        Me.DSDBM_3WAY_SELECTOR_ASSIGNMENT_VIRTUAL.ID = "DSDBM_3WAY_SELECTOR_ASSIGNMENT_VIRTUAL"
        Me.DSDBM_3WAY_SELECTOR_ASSIGNMENT_VIRTUAL.LabelWidthFactor = 0.45R
        Me.DSDBM_3WAY_SELECTOR_ASSIGNMENT_VIRTUAL.Name = "DSDBM_3WAY_SELECTOR_ASSIGNMENT_VIRTUAL"
        Me.DSDBM_3WAY_SELECTOR_ASSIGNMENT_VIRTUAL.NavigatorStream = 0
        '
        'fldFrame2
        '
        Me.fldFrame2.Controls.Add(Me.DSDBM_3WAY_SWITCH_VALUE_B)
        Me.fldFrame2.Controls.Add(Me.DSDBM_3WAY_SWITCH_VALUE_C)
        Me.fldFrame2.Controls.Add(Me.DSDBM_3WAY_SWITCH_VALUE_A)
        resources.ApplyResources(Me.fldFrame2, "fldFrame2")
        Me.fldFrame2.Name = "fldFrame2"
        Me.fldFrame2.TabStop = False
        '
        'DSDBM_3WAY_SWITCH_VALUE_B
        '
        Me.DSDBM_3WAY_SWITCH_VALUE_B.AllowDrop = True
        Me.DSDBM_3WAY_SWITCH_VALUE_B.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_3WAY_SWITCH_VALUE_B.Caption = "DSDBM_3WAY_SWITCH_VALUE_B"
        resources.ApplyResources(Me.DSDBM_3WAY_SWITCH_VALUE_B, "DSDBM_3WAY_SWITCH_VALUE_B")
        Me.DSDBM_3WAY_SWITCH_VALUE_B.ID = "DSDBM_3WAY_SWITCH_VALUE_B"
        Me.DSDBM_3WAY_SWITCH_VALUE_B.LabelWidthFactor = 0.4R
        Me.DSDBM_3WAY_SWITCH_VALUE_B.Name = "DSDBM_3WAY_SWITCH_VALUE_B"
        Me.DSDBM_3WAY_SWITCH_VALUE_B.NavigatorStream = 0
        '
        'DSDBM_3WAY_SWITCH_VALUE_C
        '
        Me.DSDBM_3WAY_SWITCH_VALUE_C.AllowDrop = True
        Me.DSDBM_3WAY_SWITCH_VALUE_C.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_3WAY_SWITCH_VALUE_C.Caption = "DSDBM_3WAY_SWITCH_VALUE_C"
        resources.ApplyResources(Me.DSDBM_3WAY_SWITCH_VALUE_C, "DSDBM_3WAY_SWITCH_VALUE_C")
        Me.DSDBM_3WAY_SWITCH_VALUE_C.ID = "DSDBM_3WAY_SWITCH_VALUE_C"
        Me.DSDBM_3WAY_SWITCH_VALUE_C.LabelWidthFactor = 0.4R
        Me.DSDBM_3WAY_SWITCH_VALUE_C.Name = "DSDBM_3WAY_SWITCH_VALUE_C"
        Me.DSDBM_3WAY_SWITCH_VALUE_C.NavigatorStream = 0
        '
        'DSDBM_3WAY_SWITCH_VALUE_A
        '
        Me.DSDBM_3WAY_SWITCH_VALUE_A.AllowDrop = True
        Me.DSDBM_3WAY_SWITCH_VALUE_A.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_3WAY_SWITCH_VALUE_A.Caption = "DSDBM_3WAY_SWITCH_VALUE_A"
        resources.ApplyResources(Me.DSDBM_3WAY_SWITCH_VALUE_A, "DSDBM_3WAY_SWITCH_VALUE_A")
        Me.DSDBM_3WAY_SWITCH_VALUE_A.ID = "DSDBM_3WAY_SWITCH_VALUE_A"
        Me.DSDBM_3WAY_SWITCH_VALUE_A.LabelWidthFactor = 0.4R
        Me.DSDBM_3WAY_SWITCH_VALUE_A.Name = "DSDBM_3WAY_SWITCH_VALUE_A"
        Me.DSDBM_3WAY_SWITCH_VALUE_A.NavigatorStream = 0
        '
        'DSDBM_16WAY_SELECTOR_OPERATION
        '
        Me.DSDBM_16WAY_SELECTOR_OPERATION.AllowDrop = True
        Me.DSDBM_16WAY_SELECTOR_OPERATION.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_16WAY_SELECTOR_OPERATION.Caption = "DSDBM_16WAY_SELECTOR_OPERATION"
        resources.ApplyResources(Me.DSDBM_16WAY_SELECTOR_OPERATION, "DSDBM_16WAY_SELECTOR_OPERATION")
        Me.DSDBM_16WAY_SELECTOR_OPERATION.ID = "DSDBM_16WAY_SELECTOR_OPERATION"
        Me.DSDBM_16WAY_SELECTOR_OPERATION.LabelWidthFactor = 0.6R
        Me.DSDBM_16WAY_SELECTOR_OPERATION.Name = "DSDBM_16WAY_SELECTOR_OPERATION"
        Me.DSDBM_16WAY_SELECTOR_OPERATION.NavigatorStream = 0
        '
        'DSDBM_16WAY_SELECTOR_ASSIGNMENT_VIRTUAL
        '
        Me.DSDBM_16WAY_SELECTOR_ASSIGNMENT_VIRTUAL.AllowDrop = True
        Me.DSDBM_16WAY_SELECTOR_ASSIGNMENT_VIRTUAL.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_16WAY_SELECTOR_ASSIGNMENT_VIRTUAL.Caption = "DSDBM_16WAY_SELECTOR_ASSIGNMENT_VIRTUAL"
        resources.ApplyResources(Me.DSDBM_16WAY_SELECTOR_ASSIGNMENT_VIRTUAL, "DSDBM_16WAY_SELECTOR_ASSIGNMENT_VIRTUAL")
        Me.DSDBM_16WAY_SELECTOR_ASSIGNMENT_VIRTUAL.ID = "DSDBM_16WAY_SELECTOR_ASSIGNMENT_VIRTUAL"
        Me.DSDBM_16WAY_SELECTOR_ASSIGNMENT_VIRTUAL.LabelWidthFactor = 0.45R
        Me.DSDBM_16WAY_SELECTOR_ASSIGNMENT_VIRTUAL.Name = "DSDBM_16WAY_SELECTOR_ASSIGNMENT_VIRTUAL"
        Me.DSDBM_16WAY_SELECTOR_ASSIGNMENT_VIRTUAL.NavigatorStream = 0
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.fldFrame3)
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.Name = "TabPage2"
        '
        'fldFrame3
        '
        Me.fldFrame3.Controls.Add(Me.fldFrame6)
        Me.fldFrame3.Controls.Add(Me.fldFrame5)
        Me.fldFrame3.Controls.Add(Me.DSDBM_NUMERIC_KEYTYPE)
        Me.fldFrame3.Controls.Add(Me.DSDBM_EXT_PTT_KEYTYPE)
        Me.fldFrame3.Controls.Add(Me.DSDBM_PTT_KEYTYPE)
        Me.fldFrame3.Controls.Add(Me.DSDBM_MENU_KEYTYPE)
        resources.ApplyResources(Me.fldFrame3, "fldFrame3")
        Me.fldFrame3.Name = "fldFrame3"
        Me.fldFrame3.TabStop = False
        '
        'fldFrame6
        '
        Me.fldFrame6.Controls.Add(Me.DSDBM_3WAY_KEYTYPE)
        Me.fldFrame6.Controls.Add(Me.DSDBM_16WAY_KEYTYPE)
        resources.ApplyResources(Me.fldFrame6, "fldFrame6")
        Me.fldFrame6.Name = "fldFrame6"
        Me.fldFrame6.TabStop = False
        '
        'DSDBM_3WAY_KEYTYPE
        '
        Me.DSDBM_3WAY_KEYTYPE.AllowDrop = True
        Me.DSDBM_3WAY_KEYTYPE.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_3WAY_KEYTYPE.Caption = "DSDBM_3WAY_KEYTYPE"
        resources.ApplyResources(Me.DSDBM_3WAY_KEYTYPE, "DSDBM_3WAY_KEYTYPE")
        Me.DSDBM_3WAY_KEYTYPE.ID = "DSDBM_3WAY_KEYTYPE"
        Me.DSDBM_3WAY_KEYTYPE.LabelWidthFactor = 0.7R
        Me.DSDBM_3WAY_KEYTYPE.Name = "DSDBM_3WAY_KEYTYPE"
        Me.DSDBM_3WAY_KEYTYPE.NavigatorStream = 0
        Me.DSDBM_3WAY_KEYTYPE.Value = 0
        '
        'DSDBM_16WAY_KEYTYPE
        '
        Me.DSDBM_16WAY_KEYTYPE.AllowDrop = True
        Me.DSDBM_16WAY_KEYTYPE.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_16WAY_KEYTYPE.Caption = "DSDBM_16WAY_KEYTYPE"
        resources.ApplyResources(Me.DSDBM_16WAY_KEYTYPE, "DSDBM_16WAY_KEYTYPE")
        Me.DSDBM_16WAY_KEYTYPE.ID = "DSDBM_16WAY_KEYTYPE"
        Me.DSDBM_16WAY_KEYTYPE.LabelWidthFactor = 0.7R
        Me.DSDBM_16WAY_KEYTYPE.Name = "DSDBM_16WAY_KEYTYPE"
        Me.DSDBM_16WAY_KEYTYPE.NavigatorStream = 0
        Me.DSDBM_16WAY_KEYTYPE.Value = 0
        '
        'fldFrame5
        '
        Me.fldFrame5.Controls.Add(Me.DSDBM_FUNCTIONKEY1_KEYTYPE)
        Me.fldFrame5.Controls.Add(Me.DSDBM_FUNCTIONKEY2_KEYTYPE)
        Me.fldFrame5.Controls.Add(Me.DSDBM_FUNCTIONKEY3_KEYTYPE)
        Me.fldFrame5.Controls.Add(Me.DSDBM_FUNCTIONKEY4_KEYTYPE)
        Me.fldFrame5.Controls.Add(Me.DSDBM_FUNCTIONKEY5_KEYTYPE)
        Me.fldFrame5.Controls.Add(Me.DSDBM_FUNCTIONKEY6_KEYTYPE)
        resources.ApplyResources(Me.fldFrame5, "fldFrame5")
        Me.fldFrame5.Name = "fldFrame5"
        Me.fldFrame5.TabStop = False
        '
        'DSDBM_FUNCTIONKEY1_KEYTYPE
        '
        Me.DSDBM_FUNCTIONKEY1_KEYTYPE.AllowDrop = True
        Me.DSDBM_FUNCTIONKEY1_KEYTYPE.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_FUNCTIONKEY1_KEYTYPE.Caption = "DSDBM_FUNCTIONKEY1_KEYTYPE"
        resources.ApplyResources(Me.DSDBM_FUNCTIONKEY1_KEYTYPE, "DSDBM_FUNCTIONKEY1_KEYTYPE")
        Me.DSDBM_FUNCTIONKEY1_KEYTYPE.ID = "DSDBM_FUNCTIONKEY1_KEYTYPE"
        Me.DSDBM_FUNCTIONKEY1_KEYTYPE.LabelWidthFactor = 0.9R
        Me.DSDBM_FUNCTIONKEY1_KEYTYPE.Name = "DSDBM_FUNCTIONKEY1_KEYTYPE"
        Me.DSDBM_FUNCTIONKEY1_KEYTYPE.NavigatorStream = 0
        Me.DSDBM_FUNCTIONKEY1_KEYTYPE.Value = 0
        '
        'DSDBM_FUNCTIONKEY2_KEYTYPE
        '
        Me.DSDBM_FUNCTIONKEY2_KEYTYPE.AllowDrop = True
        Me.DSDBM_FUNCTIONKEY2_KEYTYPE.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_FUNCTIONKEY2_KEYTYPE.Caption = "DSDBM_FUNCTIONKEY2_KEYTYPE"
        resources.ApplyResources(Me.DSDBM_FUNCTIONKEY2_KEYTYPE, "DSDBM_FUNCTIONKEY2_KEYTYPE")
        Me.DSDBM_FUNCTIONKEY2_KEYTYPE.ID = "DSDBM_FUNCTIONKEY2_KEYTYPE"
        Me.DSDBM_FUNCTIONKEY2_KEYTYPE.LabelWidthFactor = 0.9R
        Me.DSDBM_FUNCTIONKEY2_KEYTYPE.Name = "DSDBM_FUNCTIONKEY2_KEYTYPE"
        Me.DSDBM_FUNCTIONKEY2_KEYTYPE.NavigatorStream = 0
        Me.DSDBM_FUNCTIONKEY2_KEYTYPE.Value = 0
        '
        'DSDBM_FUNCTIONKEY3_KEYTYPE
        '
        Me.DSDBM_FUNCTIONKEY3_KEYTYPE.AllowDrop = True
        Me.DSDBM_FUNCTIONKEY3_KEYTYPE.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_FUNCTIONKEY3_KEYTYPE.Caption = "DSDBM_FUNCTIONKEY3_KEYTYPE"
        resources.ApplyResources(Me.DSDBM_FUNCTIONKEY3_KEYTYPE, "DSDBM_FUNCTIONKEY3_KEYTYPE")
        Me.DSDBM_FUNCTIONKEY3_KEYTYPE.ID = "DSDBM_FUNCTIONKEY3_KEYTYPE"
        Me.DSDBM_FUNCTIONKEY3_KEYTYPE.LabelWidthFactor = 0.9R
        Me.DSDBM_FUNCTIONKEY3_KEYTYPE.Name = "DSDBM_FUNCTIONKEY3_KEYTYPE"
        Me.DSDBM_FUNCTIONKEY3_KEYTYPE.NavigatorStream = 0
        Me.DSDBM_FUNCTIONKEY3_KEYTYPE.Value = 0
        '
        'DSDBM_FUNCTIONKEY4_KEYTYPE
        '
        Me.DSDBM_FUNCTIONKEY4_KEYTYPE.AllowDrop = True
        Me.DSDBM_FUNCTIONKEY4_KEYTYPE.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_FUNCTIONKEY4_KEYTYPE.Caption = "DSDBM_FUNCTIONKEY4_KEYTYPE"
        resources.ApplyResources(Me.DSDBM_FUNCTIONKEY4_KEYTYPE, "DSDBM_FUNCTIONKEY4_KEYTYPE")
        Me.DSDBM_FUNCTIONKEY4_KEYTYPE.ID = "DSDBM_FUNCTIONKEY4_KEYTYPE"
        Me.DSDBM_FUNCTIONKEY4_KEYTYPE.LabelWidthFactor = 0.9R
        Me.DSDBM_FUNCTIONKEY4_KEYTYPE.Name = "DSDBM_FUNCTIONKEY4_KEYTYPE"
        Me.DSDBM_FUNCTIONKEY4_KEYTYPE.NavigatorStream = 0
        Me.DSDBM_FUNCTIONKEY4_KEYTYPE.Value = 0
        '
        'DSDBM_FUNCTIONKEY5_KEYTYPE
        '
        Me.DSDBM_FUNCTIONKEY5_KEYTYPE.AllowDrop = True
        Me.DSDBM_FUNCTIONKEY5_KEYTYPE.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_FUNCTIONKEY5_KEYTYPE.Caption = "DSDBM_FUNCTIONKEY5_KEYTYPE"
        resources.ApplyResources(Me.DSDBM_FUNCTIONKEY5_KEYTYPE, "DSDBM_FUNCTIONKEY5_KEYTYPE")
        Me.DSDBM_FUNCTIONKEY5_KEYTYPE.ID = "DSDBM_FUNCTIONKEY5_KEYTYPE"
        Me.DSDBM_FUNCTIONKEY5_KEYTYPE.LabelWidthFactor = 0.9R
        Me.DSDBM_FUNCTIONKEY5_KEYTYPE.Name = "DSDBM_FUNCTIONKEY5_KEYTYPE"
        Me.DSDBM_FUNCTIONKEY5_KEYTYPE.NavigatorStream = 0
        Me.DSDBM_FUNCTIONKEY5_KEYTYPE.Value = 0
        '
        'DSDBM_FUNCTIONKEY6_KEYTYPE
        '
        Me.DSDBM_FUNCTIONKEY6_KEYTYPE.AllowDrop = True
        Me.DSDBM_FUNCTIONKEY6_KEYTYPE.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_FUNCTIONKEY6_KEYTYPE.Caption = "DSDBM_FUNCTIONKEY6_KEYTYPE"
        resources.ApplyResources(Me.DSDBM_FUNCTIONKEY6_KEYTYPE, "DSDBM_FUNCTIONKEY6_KEYTYPE")
        Me.DSDBM_FUNCTIONKEY6_KEYTYPE.ID = "DSDBM_FUNCTIONKEY6_KEYTYPE"
        Me.DSDBM_FUNCTIONKEY6_KEYTYPE.LabelWidthFactor = 0.9R
        Me.DSDBM_FUNCTIONKEY6_KEYTYPE.Name = "DSDBM_FUNCTIONKEY6_KEYTYPE"
        Me.DSDBM_FUNCTIONKEY6_KEYTYPE.NavigatorStream = 0
        Me.DSDBM_FUNCTIONKEY6_KEYTYPE.Value = 0
        '
        'DSDBM_NUMERIC_KEYTYPE
        '
        Me.DSDBM_NUMERIC_KEYTYPE.AllowDrop = True
        Me.DSDBM_NUMERIC_KEYTYPE.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_NUMERIC_KEYTYPE.Caption = "DSDBM_NUMERIC_KEYTYPE"
        resources.ApplyResources(Me.DSDBM_NUMERIC_KEYTYPE, "DSDBM_NUMERIC_KEYTYPE")
        Me.DSDBM_NUMERIC_KEYTYPE.ID = "DSDBM_NUMERIC_KEYTYPE"
        Me.DSDBM_NUMERIC_KEYTYPE.LabelWidthFactor = 0.7R
        Me.DSDBM_NUMERIC_KEYTYPE.Name = "DSDBM_NUMERIC_KEYTYPE"
        Me.DSDBM_NUMERIC_KEYTYPE.NavigatorStream = 0
        Me.DSDBM_NUMERIC_KEYTYPE.Value = 0
        '
        'DSDBM_EXT_PTT_KEYTYPE
        '
        Me.DSDBM_EXT_PTT_KEYTYPE.AllowDrop = True
        Me.DSDBM_EXT_PTT_KEYTYPE.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_EXT_PTT_KEYTYPE.Caption = "DSDBM_EXT_PTT_KEYTYPE"
        resources.ApplyResources(Me.DSDBM_EXT_PTT_KEYTYPE, "DSDBM_EXT_PTT_KEYTYPE")
        Me.DSDBM_EXT_PTT_KEYTYPE.ID = "DSDBM_EXT_PTT_KEYTYPE"
        Me.DSDBM_EXT_PTT_KEYTYPE.LabelWidthFactor = 0.7R
        Me.DSDBM_EXT_PTT_KEYTYPE.Name = "DSDBM_EXT_PTT_KEYTYPE"
        Me.DSDBM_EXT_PTT_KEYTYPE.NavigatorStream = 0
        Me.DSDBM_EXT_PTT_KEYTYPE.Value = 0
        '
        'DSDBM_PTT_KEYTYPE
        '
        Me.DSDBM_PTT_KEYTYPE.AllowDrop = True
        Me.DSDBM_PTT_KEYTYPE.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_PTT_KEYTYPE.Caption = "DSDBM_PTT_KEYTYPE"
        resources.ApplyResources(Me.DSDBM_PTT_KEYTYPE, "DSDBM_PTT_KEYTYPE")
        Me.DSDBM_PTT_KEYTYPE.ID = "DSDBM_PTT_KEYTYPE"
        Me.DSDBM_PTT_KEYTYPE.LabelWidthFactor = 0.7R
        Me.DSDBM_PTT_KEYTYPE.Name = "DSDBM_PTT_KEYTYPE"
        Me.DSDBM_PTT_KEYTYPE.NavigatorStream = 0
        Me.DSDBM_PTT_KEYTYPE.Value = 0
        '
        'DSDBM_MENU_KEYTYPE
        '
        Me.DSDBM_MENU_KEYTYPE.AllowDrop = True
        Me.DSDBM_MENU_KEYTYPE.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_MENU_KEYTYPE.Caption = "DSDBM_MENU_KEYTYPE"
        resources.ApplyResources(Me.DSDBM_MENU_KEYTYPE, "DSDBM_MENU_KEYTYPE")
        Me.DSDBM_MENU_KEYTYPE.ID = "DSDBM_MENU_KEYTYPE"
        Me.DSDBM_MENU_KEYTYPE.LabelWidthFactor = 0.7R
        Me.DSDBM_MENU_KEYTYPE.Name = "DSDBM_MENU_KEYTYPE"
        Me.DSDBM_MENU_KEYTYPE.NavigatorStream = 0
        Me.DSDBM_MENU_KEYTYPE.Value = 0
        '
        'usrctlKeySettingsTriModePortable
        '
        Me.Controls.Add(Me.TabControl)
        Me.Name = "usrctlKeySettingsTriModePortable"
        resources.ApplyResources(Me, "$this")
        Me.Controls.SetChildIndex(Me.TabControl, 0)
        Me.TabControl.ResumeLayout(False)
        Me.TabPage0.ResumeLayout(False)
        Me.FldFrame8.ResumeLayout(False)
        Me.fraFunctionKeys.ResumeLayout(False)
        Me.fraEmergencyOptions.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.fldFrame4.ResumeLayout(False)
        Me.FldFrame7.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.fldFrame1.ResumeLayout(False)
        Me.fldFrame2.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.fldFrame3.ResumeLayout(False)
        Me.fldFrame6.ResumeLayout(False)
        Me.fldFrame5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents TabControl As System.Windows.Forms.TabControl
    Private WithEvents TabPage0 As System.Windows.Forms.TabPage
    Private WithEvents fraFunctionKeys As UI.fldFrame
    Private WithEvents DSDBM_KEYPAD_LOCK_RSK As UI.fldCheckboxField
    Private WithEvents FK1Parameter1 As UI.fldIdTrackerField
    Private WithEvents FK2Parameter1 As UI.fldIdTrackerField
    Private WithEvents FK4Parameter1 As UI.fldIdTrackerField
    Private WithEvents FK3Parameter1 As UI.fldIdTrackerField
    Private WithEvents FK6Parameter1 As UI.fldIdTrackerField
    Private WithEvents FK5Parameter1 As UI.fldIdTrackerField
    Private WithEvents DSDBM_CONV_QUICK_ACCESS_MENU As UI.fldComboField
    Private WithEvents DSDBM_CONV_LSK_ACCESS_MENU As UI.fldComboField
    Private WithEvents FK1Parameter2 As UI.fldIdTrackerField
    Private WithEvents FK2Parameter2 As UI.fldIdTrackerField
    Private WithEvents FK3Parameter2 As UI.fldIdTrackerField
    Private WithEvents FK4Parameter2 As UI.fldIdTrackerField
    Private WithEvents FK5Parameter2 As UI.fldIdTrackerField
    Private WithEvents FK6Parameter2 As UI.fldIdTrackerField
    Private WithEvents FunctionKey6 As UI.fldComboField
    Private WithEvents FunctionKey4 As UI.fldComboField
    Private WithEvents FunctionKey5 As UI.fldComboField
    Private WithEvents FunctionKey3 As UI.fldComboField
    Private WithEvents FunctionKey1 As UI.fldComboField
    Private WithEvents FunctionKey2 As UI.fldComboField
    Private WithEvents fraEmergencyOptions As UI.fldFrame
    Private WithEvents DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION_1 As UI.fldTextField
    Private WithEvents DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION_1 As UI.fldCheckboxField
    Private WithEvents TabPage1 As System.Windows.Forms.TabPage
    Private WithEvents fldFrame4 As UI.fldFrame
    Private WithEvents fldFrame1 As UI.fldFrame
    Private WithEvents DSDBM_3WAY_SELECTOR_ZONE_ASSIGNMENT As UI.fldComboField
    Private WithEvents DSDBM_3WAY_SELECTOR_OPERATION As UI.fldComboField
    Private WithEvents DSDBM_3WAY_SELECTOR_ASSIGNMENT_VIRTUAL As UI.fldComboField
    Private WithEvents fldFrame2 As UI.fldFrame
    Private WithEvents DSDBM_3WAY_SWITCH_VALUE_B As UI.fldIdTrackerField
    Private WithEvents DSDBM_3WAY_SWITCH_VALUE_C As UI.fldIdTrackerField
    Private WithEvents DSDBM_3WAY_SWITCH_VALUE_A As UI.fldIdTrackerField
    Private WithEvents DSDBM_16WAY_SELECTOR_OPERATION As UI.fldComboField
    Private WithEvents DSDBM_16WAY_SELECTOR_ASSIGNMENT_VIRTUAL As UI.fldComboField
    Private WithEvents TabPage2 As System.Windows.Forms.TabPage
    Private WithEvents fldFrame3 As UI.fldFrame
    Private WithEvents fldFrame6 As UI.fldFrame
    Private WithEvents DSDBM_3WAY_KEYTYPE As UI.fldCheckboxField
    Private WithEvents DSDBM_16WAY_KEYTYPE As UI.fldCheckboxField
    Private WithEvents fldFrame5 As UI.fldFrame
    Private WithEvents DSDBM_FUNCTIONKEY1_KEYTYPE As UI.fldCheckboxField
    Private WithEvents DSDBM_FUNCTIONKEY2_KEYTYPE As UI.fldCheckboxField
    Private WithEvents DSDBM_FUNCTIONKEY3_KEYTYPE As UI.fldCheckboxField
    Private WithEvents DSDBM_FUNCTIONKEY4_KEYTYPE As UI.fldCheckboxField
    Private WithEvents DSDBM_FUNCTIONKEY5_KEYTYPE As UI.fldCheckboxField
    Private WithEvents DSDBM_FUNCTIONKEY6_KEYTYPE As UI.fldCheckboxField
    Private WithEvents DSDBM_NUMERIC_KEYTYPE As UI.fldCheckboxField
    Private WithEvents DSDBM_EXT_PTT_KEYTYPE As UI.fldCheckboxField
    Private WithEvents DSDBM_PTT_KEYTYPE As UI.fldCheckboxField
    Private WithEvents DSDBM_MENU_KEYTYPE As UI.fldCheckboxField
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Private WithEvents DSDBM_3WAY_SCANNING_ZONEID As UI.fldIdTrackerField
    Private WithEvents DSDBM_3WAY_SCANNING_GROUP_NUMBER As UI.fldIdTrackerField
    Friend WithEvents FldFrame7 As UI.fldFrame
    Private WithEvents DSDBM_3WAY_SWITCH_ENABLED_STATE_A As UI.fldCheckboxField
    Private WithEvents DSDBM_3WAY_SWITCH_ENABLED_STATE_B As UI.fldCheckboxField
    Private WithEvents DSDBM_3WAY_SWITCH_ENABLED_STATE_C As UI.fldCheckboxField
    Private WithEvents FldFrame8 As UI.fldFrame
    Private WithEvents DSDBM_CANCEL_CALL_KEY_HOLD_TIME As UI.fldTextField
    Private WithEvents DSDBM_DURESS_KEY_HOLD_TIME As UI.fldTextField
    Private WithEvents DSDBM_EMERGENCY_KEY_HOLD_TIME As UI.fldTextField
End Class
End Namespace
