Option Strict Off
Option Explicit On
Namespace UI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrctlBluetooth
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(usrctlBluetooth))
        Me.DSDBM_BLUETOOTH_HEADSET_POWER_ON_ACTION = New UI.fldComboField()
        Me.DSDBM_BLUETOOTH_USE_MULTI_DEVICE_UI = New UI.fldCheckboxField()
        Me.FldCheckboxField2 = New UI.fldCheckboxField()
        Me.FldGridField1 = New UI.fldGridField()
        Me.FldCheckboxField3 = New UI.fldCheckboxField()
        Me.DSDBM_BLUETOOTH_CONFIRM_BEFORE_CONNECTING = New UI.fldCheckboxField()
        Me.SuspendLayout()
        '
        'DSDBM_BLUETOOTH_HEADSET_POWER_ON_ACTION
        '
        resources.ApplyResources(Me.DSDBM_BLUETOOTH_HEADSET_POWER_ON_ACTION, "DSDBM_BLUETOOTH_HEADSET_POWER_ON_ACTION")
        Me.DSDBM_BLUETOOTH_HEADSET_POWER_ON_ACTION.Caption = "DSDBM_BLUETOOTH_HEADSET_POWER_ON_ACTION"
        Me.DSDBM_BLUETOOTH_HEADSET_POWER_ON_ACTION.ID = "DSDBM_BLUETOOTH_HEADSET_POWER_ON_ACTION"
        Me.DSDBM_BLUETOOTH_HEADSET_POWER_ON_ACTION.LabelWidthFactor = 0.5R
        Me.DSDBM_BLUETOOTH_HEADSET_POWER_ON_ACTION.Name = "DSDBM_BLUETOOTH_HEADSET_POWER_ON_ACTION"
        Me.DSDBM_BLUETOOTH_HEADSET_POWER_ON_ACTION.NavigatorStream = CType(0, Short)
        '
        'DSDBM_BLUETOOTH_USE_MULTI_DEVICE_UI
        '
        Me.DSDBM_BLUETOOTH_USE_MULTI_DEVICE_UI.AllowDrop = True
        resources.ApplyResources(Me.DSDBM_BLUETOOTH_USE_MULTI_DEVICE_UI, "DSDBM_BLUETOOTH_USE_MULTI_DEVICE_UI")
        Me.DSDBM_BLUETOOTH_USE_MULTI_DEVICE_UI.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_BLUETOOTH_USE_MULTI_DEVICE_UI.Caption = "DSDBM_BLUETOOTH_USE_MULTI_DEVICE_UI"
        Me.DSDBM_BLUETOOTH_USE_MULTI_DEVICE_UI.ID = "DSDBM_BLUETOOTH_USE_MULTI_DEVICE_UI"
        Me.DSDBM_BLUETOOTH_USE_MULTI_DEVICE_UI.LabelWidthFactor = 0.5R
        Me.DSDBM_BLUETOOTH_USE_MULTI_DEVICE_UI.Name = "DSDBM_BLUETOOTH_USE_MULTI_DEVICE_UI"
        Me.DSDBM_BLUETOOTH_USE_MULTI_DEVICE_UI.NavigatorStream = CType(0, Short)
        Me.DSDBM_BLUETOOTH_USE_MULTI_DEVICE_UI.Value = False
        '
        'FldCheckboxField2
        '
        Me.FldCheckboxField2.AllowDrop = True
        resources.ApplyResources(Me.FldCheckboxField2, "FldCheckboxField2")
        Me.FldCheckboxField2.BackColor = System.Drawing.SystemColors.Control
        Me.FldCheckboxField2.Caption = "DSDBM_BLUETOOTH_ATTEMPT_AUTO_RECONNECT"
        Me.FldCheckboxField2.ID = "DSDBM_BLUETOOTH_ATTEMPT_AUTO_RECONNECT"
        Me.FldCheckboxField2.LabelWidthFactor = 0.5R
        Me.FldCheckboxField2.Name = "FldCheckboxField2"
        Me.FldCheckboxField2.NavigatorStream = CType(0, Short)
        Me.FldCheckboxField2.Value = False
        '
        'FldGridField1
        '
        Me.FldGridField1.AllowUserToDeleteRows = True
        resources.ApplyResources(Me.FldGridField1, "FldGridField1")
        Me.FldGridField1.ButtonAdd = True
        Me.FldGridField1.ButtonDelete = True
        Me.FldGridField1.ButtonRepeat = False
        Me.FldGridField1.Fields = "|DSDBM_BLUETOOTH_DEVICE_NAME_UI|0  |Text|0||DSDBM_BLUETOOTH_DEVICE_PASSCODE_U" & _
    "I|2000     |Text|0|"
        Me.FldGridField1.ID = "WirelessHeadsetDevices"
        Me.FldGridField1.Name = "FldGridField1"
        '
        'FldCheckboxField3
        '
        Me.FldCheckboxField3.AllowDrop = True
        resources.ApplyResources(Me.FldCheckboxField3, "FldCheckboxField3")
        Me.FldCheckboxField3.BackColor = System.Drawing.SystemColors.Control
        Me.FldCheckboxField3.Caption = "DSDBM_BLUETOOTH_ALLOW_ONLY_NAMED_DEVICES"
        Me.FldCheckboxField3.ID = "DSDBM_BLUETOOTH_ALLOW_ONLY_NAMED_DEVICES"
        Me.FldCheckboxField3.LabelWidthFactor = 0.5R
        Me.FldCheckboxField3.Name = "FldCheckboxField3"
        Me.FldCheckboxField3.NavigatorStream = CType(0, Short)
        Me.FldCheckboxField3.Value = False
        '
        'DSDBM_BLUETOOTH_CONFIRM_BEFORE_CONNECTING
        '
        Me.DSDBM_BLUETOOTH_CONFIRM_BEFORE_CONNECTING.AllowDrop = True
        resources.ApplyResources(Me.DSDBM_BLUETOOTH_CONFIRM_BEFORE_CONNECTING, "DSDBM_BLUETOOTH_CONFIRM_BEFORE_CONNECTING")
        Me.DSDBM_BLUETOOTH_CONFIRM_BEFORE_CONNECTING.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_BLUETOOTH_CONFIRM_BEFORE_CONNECTING.Caption = "DSDBM_BLUETOOTH_CONFIRM_BEFORE_CONNECTING"
        Me.DSDBM_BLUETOOTH_CONFIRM_BEFORE_CONNECTING.ID = "DSDBM_BLUETOOTH_CONFIRM_BEFORE_CONNECTING"
        Me.DSDBM_BLUETOOTH_CONFIRM_BEFORE_CONNECTING.LabelWidthFactor = 0.5R
        Me.DSDBM_BLUETOOTH_CONFIRM_BEFORE_CONNECTING.Name = "DSDBM_BLUETOOTH_CONFIRM_BEFORE_CONNECTING"
        Me.DSDBM_BLUETOOTH_CONFIRM_BEFORE_CONNECTING.NavigatorStream = CType(0, Short)
        Me.DSDBM_BLUETOOTH_CONFIRM_BEFORE_CONNECTING.Value = False
        '
        'usrctlBluetooth
        '
        Me.Controls.Add(Me.DSDBM_BLUETOOTH_CONFIRM_BEFORE_CONNECTING)
        Me.Controls.Add(Me.FldCheckboxField3)
        Me.Controls.Add(Me.FldGridField1)
        Me.Controls.Add(Me.FldCheckboxField2)
        Me.Controls.Add(Me.DSDBM_BLUETOOTH_USE_MULTI_DEVICE_UI)
        Me.Controls.Add(Me.DSDBM_BLUETOOTH_HEADSET_POWER_ON_ACTION)
        Me.Name = "usrctlBluetooth"
        resources.ApplyResources(Me, "$this")
        Me.Controls.SetChildIndex(Me.DSDBM_BLUETOOTH_HEADSET_POWER_ON_ACTION, 0)
        Me.Controls.SetChildIndex(Me.DSDBM_BLUETOOTH_USE_MULTI_DEVICE_UI, 0)
        Me.Controls.SetChildIndex(Me.FldCheckboxField2, 0)
        Me.Controls.SetChildIndex(Me.FldGridField1, 0)
        Me.Controls.SetChildIndex(Me.FldCheckboxField3, 0)
        Me.Controls.SetChildIndex(Me.DSDBM_BLUETOOTH_CONFIRM_BEFORE_CONNECTING, 0)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DSDBM_BLUETOOTH_HEADSET_POWER_ON_ACTION As fldComboField
    Friend WithEvents DSDBM_BLUETOOTH_USE_MULTI_DEVICE_UI As fldCheckboxField
    Friend WithEvents FldCheckboxField2 As fldCheckboxField
    Friend WithEvents FldGridField1 As fldGridField
    Friend WithEvents FldCheckboxField3 As fldCheckboxField
    Friend WithEvents DSDBM_BLUETOOTH_CONFIRM_BEFORE_CONNECTING As fldCheckboxField

End Class
End Namespace
