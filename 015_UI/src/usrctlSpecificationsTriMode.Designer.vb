Namespace UI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrctlSpecificationsTriMode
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
    Private WithEvents fldFrame1 As Garteno.XpaPublicInterface.fldFrame
    Private WithEvents DSDBM_SPECS_ALLOW_UNINHIBIT_VIA_PROGRAMMING As Garteno.XpaPublicInterface.fldCheckboxField
    Private WithEvents DSDBM_SPECS_ALLOW_PROG_MODE_WHEN_INHIBITED As Garteno.XpaPublicInterface.fldCheckboxField
    Private WithEvents DSDBM_ENABLE_110W_BOOSTER As Garteno.XpaPublicInterface.fldCheckboxField
    Private WithEvents DSDBM_GLOBAL_STANDARDS_COMPLIANCE As Garteno.XpaPublicInterface.fldComboField
    Private WithEvents fldFrame2 As Garteno.XpaPublicInterface.fldFrame
    Private WithEvents fldComboField1 As Garteno.XpaPublicInterface.fldComboField
    Private WithEvents DSDBM_CHASSIS_SERIAL_NUMBER As Garteno.XpaPublicInterface.fldTextField
    Private WithEvents fraMultiTorso As Garteno.XpaPublicInterface.fldFrame
    Private WithEvents DSDBM_SPECS_TORSO_NAME As Garteno.XpaPublicInterface.fldTextField
    Private WithEvents DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS As Garteno.XpaPublicInterface.fldCheckboxField
    Private WithEvents DSDBM_TECHNICIAN_ACCESS_PIN4 As Garteno.XpaPublicInterface.fldComboField
    Private WithEvents DSDBM_TECHNICIAN_ACCESS_PIN3 As Garteno.XpaPublicInterface.fldComboField
    Private WithEvents DSDBM_TECHNICIAN_ACCESS_PIN2 As Garteno.XpaPublicInterface.fldComboField
    Private WithEvents DSDBM_TECHNICIAN_ACCESS_PIN1 As Garteno.XpaPublicInterface.fldComboField
    Private WithEvents _technicianAccessPinFrame As Garteno.XpaPublicInterface.fldFrame
    Private WithEvents DSDBM_TECHNICIAN_ACCESS_LOCK_SETTING As Garteno.XpaPublicInterface.fldCheckboxField
    Private WithEvents FramePin As System.Windows.Forms.Panel

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(usrctlSpecificationsTriMode))
        Me.fldFrame1 = New Garteno.XpaPublicInterface.fldFrame
        Me.DSDBM_SPECS_ALLOW_UNINHIBIT_VIA_PROGRAMMING = New Garteno.XpaPublicInterface.fldCheckboxField
        Me.DSDBM_SPECS_ALLOW_PROG_MODE_WHEN_INHIBITED = New Garteno.XpaPublicInterface.fldCheckboxField
        Me.DSDBM_ENABLE_110W_BOOSTER = New Garteno.XpaPublicInterface.fldCheckboxField
        Me.DSDBM_GLOBAL_STANDARDS_COMPLIANCE = New Garteno.XpaPublicInterface.fldComboField
        Me.fldFrame2 = New Garteno.XpaPublicInterface.fldFrame
        Me.DSDBM_SPECS_CUSTOMER_INFORMATION = New Garteno.XpaPublicInterface.fldTextField
        Me.DSDBM_ENHANCED_TERMINAL = New Garteno.XpaPublicInterface.fldCheckboxField
        Me.fldComboField1 = New Garteno.XpaPublicInterface.fldComboField
        Me.DSDBM_CHASSIS_SERIAL_NUMBER = New Garteno.XpaPublicInterface.fldTextField
        Me.fraMultiTorso = New Garteno.XpaPublicInterface.fldFrame
        Me.DSDBM_SPECS_TORSO_NAME = New Garteno.XpaPublicInterface.fldTextField
        Me.DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS = New Garteno.XpaPublicInterface.fldCheckboxField
        Me._technicianAccessPinFrame = New Garteno.XpaPublicInterface.fldFrame
        Me.DSDBM_TECHNICIAN_ACCESS_LOCK_SETTING = New Garteno.XpaPublicInterface.fldCheckboxField
        Me.FramePin = New System.Windows.Forms.Panel
        Me.DSDBM_TECHNICIAN_ACCESS_PIN4 = New Garteno.XpaPublicInterface.fldComboField
        Me.DSDBM_TECHNICIAN_ACCESS_PIN3 = New Garteno.XpaPublicInterface.fldComboField
        Me.DSDBM_TECHNICIAN_ACCESS_PIN2 = New Garteno.XpaPublicInterface.fldComboField
        Me.DSDBM_TECHNICIAN_ACCESS_PIN1 = New Garteno.XpaPublicInterface.fldComboField
        Me.fldFrame1.SuspendLayout()
        Me.fldFrame2.SuspendLayout()
        Me.fraMultiTorso.SuspendLayout()
        Me._technicianAccessPinFrame.SuspendLayout()
        Me.FramePin.SuspendLayout()
        Me.SuspendLayout()
        '
        'fldFrame1
        '
        Me.fldFrame1.Controls.Add(Me.DSDBM_SPECS_ALLOW_UNINHIBIT_VIA_PROGRAMMING)
        Me.fldFrame1.Controls.Add(Me.DSDBM_SPECS_ALLOW_PROG_MODE_WHEN_INHIBITED)
        Me.fldFrame1.Controls.Add(Me.DSDBM_ENABLE_110W_BOOSTER)
        Me.fldFrame1.Controls.Add(Me.DSDBM_GLOBAL_STANDARDS_COMPLIANCE)
        resources.ApplyResources(Me.fldFrame1, "fldFrame1")
        Me.fldFrame1.Name = "fldFrame1"
        Me.fldFrame1.TabStop = False
        '
        'DSDBM_SPECS_ALLOW_UNINHIBIT_VIA_PROGRAMMING
        '
        Me.DSDBM_SPECS_ALLOW_UNINHIBIT_VIA_PROGRAMMING.AllowDrop = True
        Me.DSDBM_SPECS_ALLOW_UNINHIBIT_VIA_PROGRAMMING.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.DSDBM_SPECS_ALLOW_UNINHIBIT_VIA_PROGRAMMING.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_SPECS_ALLOW_UNINHIBIT_VIA_PROGRAMMING.Caption = "DSDBM_SPECS_ALLOW_UNINHIBIT_VIA_PROGRAMMING"
        resources.ApplyResources(Me.DSDBM_SPECS_ALLOW_UNINHIBIT_VIA_PROGRAMMING, "DSDBM_SPECS_ALLOW_UNINHIBIT_VIA_PROGRAMMING")
        Me.DSDBM_SPECS_ALLOW_UNINHIBIT_VIA_PROGRAMMING.ID = "DSDBM_SPECS_ALLOW_UNINHIBIT_VIA_PROGRAMMING"
        Me.DSDBM_SPECS_ALLOW_UNINHIBIT_VIA_PROGRAMMING.LabelWidthFactor = 0.9
        Me.DSDBM_SPECS_ALLOW_UNINHIBIT_VIA_PROGRAMMING.Name = "DSDBM_SPECS_ALLOW_UNINHIBIT_VIA_PROGRAMMING"
        Me.DSDBM_SPECS_ALLOW_UNINHIBIT_VIA_PROGRAMMING.NavigatorStream = 0
        Me.DSDBM_SPECS_ALLOW_UNINHIBIT_VIA_PROGRAMMING.Value = 0
        '
        'DSDBM_SPECS_ALLOW_PROG_MODE_WHEN_INHIBITED
        '
        Me.DSDBM_SPECS_ALLOW_PROG_MODE_WHEN_INHIBITED.AllowDrop = True
        Me.DSDBM_SPECS_ALLOW_PROG_MODE_WHEN_INHIBITED.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.DSDBM_SPECS_ALLOW_PROG_MODE_WHEN_INHIBITED.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_SPECS_ALLOW_PROG_MODE_WHEN_INHIBITED.Caption = "DSDBM_SPECS_ALLOW_PROG_MODE_WHEN_INHIBITED"
        resources.ApplyResources(Me.DSDBM_SPECS_ALLOW_PROG_MODE_WHEN_INHIBITED, "DSDBM_SPECS_ALLOW_PROG_MODE_WHEN_INHIBITED")
        Me.DSDBM_SPECS_ALLOW_PROG_MODE_WHEN_INHIBITED.ID = "DSDBM_SPECS_ALLOW_PROG_MODE_WHEN_INHIBITED"
        Me.DSDBM_SPECS_ALLOW_PROG_MODE_WHEN_INHIBITED.LabelWidthFactor = 0.9
        Me.DSDBM_SPECS_ALLOW_PROG_MODE_WHEN_INHIBITED.Name = "DSDBM_SPECS_ALLOW_PROG_MODE_WHEN_INHIBITED"
        Me.DSDBM_SPECS_ALLOW_PROG_MODE_WHEN_INHIBITED.NavigatorStream = 0
        Me.DSDBM_SPECS_ALLOW_PROG_MODE_WHEN_INHIBITED.Value = 0
        '
        'DSDBM_ENABLE_110W_BOOSTER
        '
        Me.DSDBM_ENABLE_110W_BOOSTER.AllowDrop = True
        Me.DSDBM_ENABLE_110W_BOOSTER.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.DSDBM_ENABLE_110W_BOOSTER.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_ENABLE_110W_BOOSTER.Caption = "DSDBM_ENABLE_110W_BOOSTER"
        resources.ApplyResources(Me.DSDBM_ENABLE_110W_BOOSTER, "DSDBM_ENABLE_110W_BOOSTER")
        Me.DSDBM_ENABLE_110W_BOOSTER.ID = "DSDBM_ENABLE_110W_BOOSTER"
        Me.DSDBM_ENABLE_110W_BOOSTER.LabelWidthFactor = 0.52
        Me.DSDBM_ENABLE_110W_BOOSTER.Name = "DSDBM_ENABLE_110W_BOOSTER"
        Me.DSDBM_ENABLE_110W_BOOSTER.NavigatorStream = 0
        Me.DSDBM_ENABLE_110W_BOOSTER.Value = 0
        '
        'DSDBM_GLOBAL_STANDARDS_COMPLIANCE
        '
        Me.DSDBM_GLOBAL_STANDARDS_COMPLIANCE.AllowDrop = True
        Me.DSDBM_GLOBAL_STANDARDS_COMPLIANCE.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.DSDBM_GLOBAL_STANDARDS_COMPLIANCE.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_GLOBAL_STANDARDS_COMPLIANCE.Caption = "DSDBM_GLOBAL_STANDARDS_COMPLIANCE"
        resources.ApplyResources(Me.DSDBM_GLOBAL_STANDARDS_COMPLIANCE, "DSDBM_GLOBAL_STANDARDS_COMPLIANCE")
        Me.DSDBM_GLOBAL_STANDARDS_COMPLIANCE.ID = "DSDBM_GLOBAL_STANDARDS_COMPLIANCE"
        Me.DSDBM_GLOBAL_STANDARDS_COMPLIANCE.LabelWidthFactor = 0.52
        Me.DSDBM_GLOBAL_STANDARDS_COMPLIANCE.Name = "DSDBM_GLOBAL_STANDARDS_COMPLIANCE"
        Me.DSDBM_GLOBAL_STANDARDS_COMPLIANCE.NavigatorStream = 0
        '
        'fldFrame2
        '
        Me.fldFrame2.Controls.Add(Me.DSDBM_SPECS_CUSTOMER_INFORMATION)
        Me.fldFrame2.Controls.Add(Me.DSDBM_ENHANCED_TERMINAL)
        Me.fldFrame2.Controls.Add(Me.fldComboField1)
        Me.fldFrame2.Controls.Add(Me.DSDBM_CHASSIS_SERIAL_NUMBER)
        resources.ApplyResources(Me.fldFrame2, "fldFrame2")
        Me.fldFrame2.Name = "fldFrame2"
        Me.fldFrame2.TabStop = False
        '
        'DSDBM_SPECS_CUSTOMER_INFORMATION
        '
        Me.DSDBM_SPECS_CUSTOMER_INFORMATION.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.DSDBM_SPECS_CUSTOMER_INFORMATION.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_SPECS_CUSTOMER_INFORMATION.Caption = "DSDBM_SPECS_CUSTOMER_INFORMATION"
        resources.ApplyResources(Me.DSDBM_SPECS_CUSTOMER_INFORMATION, "DSDBM_SPECS_CUSTOMER_INFORMATION")
        Me.DSDBM_SPECS_CUSTOMER_INFORMATION.ID = "DSDBM_SPECS_CUSTOMER_INFORMATION"
        Me.DSDBM_SPECS_CUSTOMER_INFORMATION.LabelWidthFactor = 0.5
        Me.DSDBM_SPECS_CUSTOMER_INFORMATION.Name = "DSDBM_SPECS_CUSTOMER_INFORMATION"
        Me.DSDBM_SPECS_CUSTOMER_INFORMATION.NavigatorStream = 0
        Me.DSDBM_SPECS_CUSTOMER_INFORMATION.ReadOnly = False
        '
        'DSDBM_ENHANCED_TERMINAL
        '
        Me.DSDBM_ENHANCED_TERMINAL.AllowDrop = True
        Me.DSDBM_ENHANCED_TERMINAL.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.DSDBM_ENHANCED_TERMINAL.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_ENHANCED_TERMINAL.Caption = "DSDBM_ENHANCED_TERMINAL"
        resources.ApplyResources(Me.DSDBM_ENHANCED_TERMINAL, "DSDBM_ENHANCED_TERMINAL")
        Me.DSDBM_ENHANCED_TERMINAL.ID = "DSDBM_ENHANCED_TERMINAL"
        Me.DSDBM_ENHANCED_TERMINAL.LabelWidthFactor = 0.55
        Me.DSDBM_ENHANCED_TERMINAL.Name = "DSDBM_ENHANCED_TERMINAL"
        Me.DSDBM_ENHANCED_TERMINAL.NavigatorStream = 0
        Me.DSDBM_ENHANCED_TERMINAL.Value = 0
        '
        'fldComboField1
        '
        Me.fldComboField1.AllowDrop = True
        Me.fldComboField1.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.fldComboField1.BackColor = System.Drawing.SystemColors.Control
        Me.fldComboField1.Caption = "Band_t9k"
        resources.ApplyResources(Me.fldComboField1, "fldComboField1")
        Me.fldComboField1.ID = "Band_t9k"
        Me.fldComboField1.LabelWidthFactor = 0.5
        Me.fldComboField1.Name = "fldComboField1"
        Me.fldComboField1.NavigatorStream = 0
        '
        'DSDBM_CHASSIS_SERIAL_NUMBER
        '
        Me.DSDBM_CHASSIS_SERIAL_NUMBER.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.DSDBM_CHASSIS_SERIAL_NUMBER.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_CHASSIS_SERIAL_NUMBER.Caption = "DSDBM_CHASSIS_SERIAL_NUMBER"
        resources.ApplyResources(Me.DSDBM_CHASSIS_SERIAL_NUMBER, "DSDBM_CHASSIS_SERIAL_NUMBER")
        Me.DSDBM_CHASSIS_SERIAL_NUMBER.ID = "DSDBM_CHASSIS_SERIAL_NUMBER"
        Me.DSDBM_CHASSIS_SERIAL_NUMBER.LabelWidthFactor = 0.5
        Me.DSDBM_CHASSIS_SERIAL_NUMBER.Name = "DSDBM_CHASSIS_SERIAL_NUMBER"
        Me.DSDBM_CHASSIS_SERIAL_NUMBER.NavigatorStream = 0
        Me.DSDBM_CHASSIS_SERIAL_NUMBER.ReadOnly = False
        '
        'fraMultiTorso
        '
        Me.fraMultiTorso.Controls.Add(Me.DSDBM_SPECS_TORSO_NAME)
        Me.fraMultiTorso.Controls.Add(Me.DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS)
        resources.ApplyResources(Me.fraMultiTorso, "fraMultiTorso")
        Me.fraMultiTorso.Name = "fraMultiTorso"
        Me.fraMultiTorso.TabStop = False
        '
        'DSDBM_SPECS_TORSO_NAME
        '
        Me.DSDBM_SPECS_TORSO_NAME.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.DSDBM_SPECS_TORSO_NAME.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_SPECS_TORSO_NAME.Caption = "DSDBM_SPECS_TORSO_NAME"
        resources.ApplyResources(Me.DSDBM_SPECS_TORSO_NAME, "DSDBM_SPECS_TORSO_NAME")
        Me.DSDBM_SPECS_TORSO_NAME.ID = "DSDBM_SPECS_TORSO_NAME"
        Me.DSDBM_SPECS_TORSO_NAME.LabelWidthFactor = 0.5
        Me.DSDBM_SPECS_TORSO_NAME.Name = "DSDBM_SPECS_TORSO_NAME"
        Me.DSDBM_SPECS_TORSO_NAME.NavigatorStream = 0
        Me.DSDBM_SPECS_TORSO_NAME.ReadOnly = False
        '
        'DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS
        '
        Me.DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS.AllowDrop = True
        Me.DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS.Caption = "DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS"
        resources.ApplyResources(Me.DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS, "DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS")
        Me.DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS.ID = "DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS"
        Me.DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS.LabelWidthFactor = 0.62
        Me.DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS.Name = "DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS"
        Me.DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS.NavigatorStream = 0
        Me.DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS.Value = 0
        '
        '_technicianAccessPinFrame
        '
        Me._technicianAccessPinFrame.Controls.Add(Me.DSDBM_TECHNICIAN_ACCESS_LOCK_SETTING)
        Me._technicianAccessPinFrame.Controls.Add(Me.FramePin)
        resources.ApplyResources(Me._technicianAccessPinFrame, "_technicianAccessPinFrame")
        Me._technicianAccessPinFrame.Name = "_technicianAccessPinFrame"
        Me._technicianAccessPinFrame.TabStop = False
        '
        'DSDBM_TECHNICIAN_ACCESS_LOCK_SETTING
        '
        Me.DSDBM_TECHNICIAN_ACCESS_LOCK_SETTING.AllowDrop = True
        Me.DSDBM_TECHNICIAN_ACCESS_LOCK_SETTING.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_TECHNICIAN_ACCESS_LOCK_SETTING.Caption = "DSDBM_TECHNICIAN_ACCESS_LOCK_SETTING"
        resources.ApplyResources(Me.DSDBM_TECHNICIAN_ACCESS_LOCK_SETTING, "DSDBM_TECHNICIAN_ACCESS_LOCK_SETTING")
        Me.DSDBM_TECHNICIAN_ACCESS_LOCK_SETTING.ID = "DSDBM_TECHNICIAN_ACCESS_LOCK_SETTING"
        Me.DSDBM_TECHNICIAN_ACCESS_LOCK_SETTING.LabelWidthFactor = 0.61
        Me.DSDBM_TECHNICIAN_ACCESS_LOCK_SETTING.Name = "DSDBM_TECHNICIAN_ACCESS_LOCK_SETTING"
        Me.DSDBM_TECHNICIAN_ACCESS_LOCK_SETTING.NavigatorStream = 0
        Me.DSDBM_TECHNICIAN_ACCESS_LOCK_SETTING.Value = 0
        '
        'FramePin
        '
        Me.FramePin.BackColor = System.Drawing.SystemColors.Control
        Me.FramePin.Controls.Add(Me.DSDBM_TECHNICIAN_ACCESS_PIN4)
        Me.FramePin.Controls.Add(Me.DSDBM_TECHNICIAN_ACCESS_PIN3)
        Me.FramePin.Controls.Add(Me.DSDBM_TECHNICIAN_ACCESS_PIN2)
        Me.FramePin.Controls.Add(Me.DSDBM_TECHNICIAN_ACCESS_PIN1)
        resources.ApplyResources(Me.FramePin, "FramePin")
        Me.FramePin.Name = "FramePin"
        '
        'DSDBM_TECHNICIAN_ACCESS_PIN4
        '
        Me.DSDBM_TECHNICIAN_ACCESS_PIN4.AllowDrop = True
        Me.DSDBM_TECHNICIAN_ACCESS_PIN4.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_TECHNICIAN_ACCESS_PIN4.Caption = ""
        resources.ApplyResources(Me.DSDBM_TECHNICIAN_ACCESS_PIN4, "DSDBM_TECHNICIAN_ACCESS_PIN4")
        Me.DSDBM_TECHNICIAN_ACCESS_PIN4.ID = "DSDBM_TECHNICIAN_ACCESS_PIN4"
        Me.DSDBM_TECHNICIAN_ACCESS_PIN4.LabelWidthFactor = 0.015
        Me.DSDBM_TECHNICIAN_ACCESS_PIN4.Name = "DSDBM_TECHNICIAN_ACCESS_PIN4"
        Me.DSDBM_TECHNICIAN_ACCESS_PIN4.NavigatorStream = 0
        Me.DSDBM_TECHNICIAN_ACCESS_PIN4.Tag = "fixed"
        '
        'DSDBM_TECHNICIAN_ACCESS_PIN3
        '
        Me.DSDBM_TECHNICIAN_ACCESS_PIN3.AllowDrop = True
        Me.DSDBM_TECHNICIAN_ACCESS_PIN3.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_TECHNICIAN_ACCESS_PIN3.Caption = ""
        resources.ApplyResources(Me.DSDBM_TECHNICIAN_ACCESS_PIN3, "DSDBM_TECHNICIAN_ACCESS_PIN3")
        Me.DSDBM_TECHNICIAN_ACCESS_PIN3.ID = "DSDBM_TECHNICIAN_ACCESS_PIN3"
        Me.DSDBM_TECHNICIAN_ACCESS_PIN3.LabelWidthFactor = 0.015
        Me.DSDBM_TECHNICIAN_ACCESS_PIN3.Name = "DSDBM_TECHNICIAN_ACCESS_PIN3"
        Me.DSDBM_TECHNICIAN_ACCESS_PIN3.NavigatorStream = 0
        Me.DSDBM_TECHNICIAN_ACCESS_PIN3.Tag = "fixed"
        '
        'DSDBM_TECHNICIAN_ACCESS_PIN2
        '
        Me.DSDBM_TECHNICIAN_ACCESS_PIN2.AllowDrop = True
        Me.DSDBM_TECHNICIAN_ACCESS_PIN2.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_TECHNICIAN_ACCESS_PIN2.Caption = ""
        resources.ApplyResources(Me.DSDBM_TECHNICIAN_ACCESS_PIN2, "DSDBM_TECHNICIAN_ACCESS_PIN2")
        Me.DSDBM_TECHNICIAN_ACCESS_PIN2.ID = "DSDBM_TECHNICIAN_ACCESS_PIN2"
        Me.DSDBM_TECHNICIAN_ACCESS_PIN2.LabelWidthFactor = 0.015
        Me.DSDBM_TECHNICIAN_ACCESS_PIN2.Name = "DSDBM_TECHNICIAN_ACCESS_PIN2"
        Me.DSDBM_TECHNICIAN_ACCESS_PIN2.NavigatorStream = 0
        Me.DSDBM_TECHNICIAN_ACCESS_PIN2.Tag = "fixed"
        '
        'DSDBM_TECHNICIAN_ACCESS_PIN1
        '
        Me.DSDBM_TECHNICIAN_ACCESS_PIN1.AllowDrop = True
        Me.DSDBM_TECHNICIAN_ACCESS_PIN1.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_TECHNICIAN_ACCESS_PIN1.Caption = "DSDBM_TECHNICIAN_ACCESS_PIN1"
        resources.ApplyResources(Me.DSDBM_TECHNICIAN_ACCESS_PIN1, "DSDBM_TECHNICIAN_ACCESS_PIN1")
        Me.DSDBM_TECHNICIAN_ACCESS_PIN1.ID = "DSDBM_TECHNICIAN_ACCESS_PIN1"
        Me.DSDBM_TECHNICIAN_ACCESS_PIN1.LabelWidthFactor = 0.68
        Me.DSDBM_TECHNICIAN_ACCESS_PIN1.Name = "DSDBM_TECHNICIAN_ACCESS_PIN1"
        Me.DSDBM_TECHNICIAN_ACCESS_PIN1.NavigatorStream = 0
        Me.DSDBM_TECHNICIAN_ACCESS_PIN1.Tag = "fixed"
        '
        'usrctlSpecificationsTriMode
        '
        Me.Controls.Add(Me._technicianAccessPinFrame)
        Me.Controls.Add(Me.fldFrame1)
        Me.Controls.Add(Me.fldFrame2)
        Me.Controls.Add(Me.fraMultiTorso)
        Me.Name = "usrctlSpecificationsTriMode"
        resources.ApplyResources(Me, "$this")
        Me.Controls.SetChildIndex(Me.fraMultiTorso, 0)
        Me.Controls.SetChildIndex(Me.fldFrame2, 0)
        Me.Controls.SetChildIndex(Me.fldFrame1, 0)
        Me.Controls.SetChildIndex(Me._technicianAccessPinFrame, 0)
        Me.fldFrame1.ResumeLayout(False)
        Me.fldFrame2.ResumeLayout(False)
        Me.fraMultiTorso.ResumeLayout(False)
        Me._technicianAccessPinFrame.ResumeLayout(False)
        Me.FramePin.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents DSDBM_ENHANCED_TERMINAL As Garteno.XpaPublicInterface.fldCheckboxField
    Private WithEvents DSDBM_SPECS_CUSTOMER_INFORMATION As Garteno.XpaPublicInterface.fldTextField

End Class
End Namespace
