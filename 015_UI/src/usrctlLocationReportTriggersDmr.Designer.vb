Namespace UI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrctlLocationReportTriggersDmr
    Inherits XPAUserControlBase

    'UserControl overrides dispose to clean up the component list.
    <Global.System.Diagnostics.DebuggerNonUserCode()> _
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
    <Global.System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(usrctlLocationReportTriggersDmr))
        Me._frameAutoReporting = New fldFrame()
        Me.DSDBM_GPS_AUTO_REPORT_PERIODIC_INTERVAL_RANDOMISATION = New fldCheckboxField()
        Me.DSDBM_GPS_AUTO_PERIODIC_REPORT_INTERVAL = New fldTextField()
        Me.DSDBM_GPS_AUTO_REPORT_SUPPRESSION_TIME = New fldTextField()
        Me._frameBasic = New fldFrame()
        Me.DSDBM_GPS_REPORT_TRIGGERS_PROFILE_LABEL = New fldTextField()
        Me.DSDBM_GPS_SEND_REQUIRED_ON_EMERGENCY_CALLOUT = New fldCheckboxField()
        Me._reportTriggersNavigator = New fldPageNavigator()
        Me._frameGlobal = New fldFrame()
        Me.FldCheckboxField2 = New fldCheckboxField()
        Me._frameAutoReporting.SuspendLayout()
        Me._frameBasic.SuspendLayout()
        Me._frameGlobal.SuspendLayout()
        Me.SuspendLayout()
        '
        '_frameAutoReporting
        '
        Me._frameAutoReporting.Controls.Add(Me.DSDBM_GPS_AUTO_REPORT_PERIODIC_INTERVAL_RANDOMISATION)
        Me._frameAutoReporting.Controls.Add(Me.DSDBM_GPS_AUTO_PERIODIC_REPORT_INTERVAL)
        Me._frameAutoReporting.Controls.Add(Me.DSDBM_GPS_AUTO_REPORT_SUPPRESSION_TIME)
        resources.ApplyResources(Me._frameAutoReporting, "_frameAutoReporting")
        Me._frameAutoReporting.Name = "_frameAutoReporting"
        Me._frameAutoReporting.TabStop = False
        '
        'DSDBM_GPS_AUTO_REPORT_PERIODIC_INTERVAL_RANDOMISATION
        '
        Me.DSDBM_GPS_AUTO_REPORT_PERIODIC_INTERVAL_RANDOMISATION.AllowDrop = True
        Me.DSDBM_GPS_AUTO_REPORT_PERIODIC_INTERVAL_RANDOMISATION.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_GPS_AUTO_REPORT_PERIODIC_INTERVAL_RANDOMISATION.Caption = "DSDBM_GPS_AUTO_REPORT_PERIODIC_INTERVAL_RANDOMISATION"
        resources.ApplyResources(Me.DSDBM_GPS_AUTO_REPORT_PERIODIC_INTERVAL_RANDOMISATION, "DSDBM_GPS_AUTO_REPORT_PERIODIC_INTERVAL_RANDOMISATION")
        Me.DSDBM_GPS_AUTO_REPORT_PERIODIC_INTERVAL_RANDOMISATION.ID = "DSDBM_GPS_AUTO_REPORT_PERIODIC_INTERVAL_RANDOMISATION"
        Me.DSDBM_GPS_AUTO_REPORT_PERIODIC_INTERVAL_RANDOMISATION.LabelWidthFactor = 0.6
        Me.DSDBM_GPS_AUTO_REPORT_PERIODIC_INTERVAL_RANDOMISATION.Name = "DSDBM_GPS_AUTO_REPORT_PERIODIC_INTERVAL_RANDOMISATION"
        Me.DSDBM_GPS_AUTO_REPORT_PERIODIC_INTERVAL_RANDOMISATION.NavigatorStream = 1
        Me.DSDBM_GPS_AUTO_REPORT_PERIODIC_INTERVAL_RANDOMISATION.Value = 0
        '
        'DSDBM_GPS_AUTO_PERIODIC_REPORT_INTERVAL
        '
        Me.DSDBM_GPS_AUTO_PERIODIC_REPORT_INTERVAL.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_GPS_AUTO_PERIODIC_REPORT_INTERVAL.Caption = "DSDBM_GPS_AUTO_PERIODIC_REPORT_INTERVAL"
        resources.ApplyResources(Me.DSDBM_GPS_AUTO_PERIODIC_REPORT_INTERVAL, "DSDBM_GPS_AUTO_PERIODIC_REPORT_INTERVAL")
        Me.DSDBM_GPS_AUTO_PERIODIC_REPORT_INTERVAL.ID = "DSDBM_GPS_AUTO_PERIODIC_REPORT_INTERVAL"
        Me.DSDBM_GPS_AUTO_PERIODIC_REPORT_INTERVAL.LabelWidthFactor = 0.6
        Me.DSDBM_GPS_AUTO_PERIODIC_REPORT_INTERVAL.Name = "DSDBM_GPS_AUTO_PERIODIC_REPORT_INTERVAL"
        Me.DSDBM_GPS_AUTO_PERIODIC_REPORT_INTERVAL.NavigatorStream = 1
        Me.DSDBM_GPS_AUTO_PERIODIC_REPORT_INTERVAL.ReadOnly = False
        '
        'DSDBM_GPS_AUTO_REPORT_SUPPRESSION_TIME
        '
        Me.DSDBM_GPS_AUTO_REPORT_SUPPRESSION_TIME.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_GPS_AUTO_REPORT_SUPPRESSION_TIME.Caption = "DSDBM_GPS_AUTO_REPORT_SUPPRESSION_TIME"
        resources.ApplyResources(Me.DSDBM_GPS_AUTO_REPORT_SUPPRESSION_TIME, "DSDBM_GPS_AUTO_REPORT_SUPPRESSION_TIME")
        Me.DSDBM_GPS_AUTO_REPORT_SUPPRESSION_TIME.ID = "DSDBM_GPS_AUTO_REPORT_SUPPRESSION_TIME"
        Me.DSDBM_GPS_AUTO_REPORT_SUPPRESSION_TIME.LabelWidthFactor = 0.6
        Me.DSDBM_GPS_AUTO_REPORT_SUPPRESSION_TIME.Name = "DSDBM_GPS_AUTO_REPORT_SUPPRESSION_TIME"
        Me.DSDBM_GPS_AUTO_REPORT_SUPPRESSION_TIME.NavigatorStream = 1
        Me.DSDBM_GPS_AUTO_REPORT_SUPPRESSION_TIME.ReadOnly = False
        '
        '_frameBasic
        '
        Me._frameBasic.Controls.Add(Me.DSDBM_GPS_REPORT_TRIGGERS_PROFILE_LABEL)
        Me._frameBasic.Controls.Add(Me.DSDBM_GPS_SEND_REQUIRED_ON_EMERGENCY_CALLOUT)
        resources.ApplyResources(Me._frameBasic, "_frameBasic")
        Me._frameBasic.Name = "_frameBasic"
        Me._frameBasic.TabStop = False
        '
        'DSDBM_GPS_REPORT_TRIGGERS_PROFILE_LABEL
        '
        Me.DSDBM_GPS_REPORT_TRIGGERS_PROFILE_LABEL.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_GPS_REPORT_TRIGGERS_PROFILE_LABEL.Caption = "DSDBM_GPS_REPORT_TRIGGERS_PROFILE_LABEL"
        resources.ApplyResources(Me.DSDBM_GPS_REPORT_TRIGGERS_PROFILE_LABEL, "DSDBM_GPS_REPORT_TRIGGERS_PROFILE_LABEL")
        Me.DSDBM_GPS_REPORT_TRIGGERS_PROFILE_LABEL.ID = "DSDBM_GPS_REPORT_TRIGGERS_PROFILE_LABEL"
        Me.DSDBM_GPS_REPORT_TRIGGERS_PROFILE_LABEL.LabelWidthFactor = 0.6
        Me.DSDBM_GPS_REPORT_TRIGGERS_PROFILE_LABEL.Name = "DSDBM_GPS_REPORT_TRIGGERS_PROFILE_LABEL"
        Me.DSDBM_GPS_REPORT_TRIGGERS_PROFILE_LABEL.NavigatorStream = 1
        Me.DSDBM_GPS_REPORT_TRIGGERS_PROFILE_LABEL.ReadOnly = False
        '
        'DSDBM_GPS_SEND_REQUIRED_ON_EMERGENCY_CALLOUT
        '
        Me.DSDBM_GPS_SEND_REQUIRED_ON_EMERGENCY_CALLOUT.AllowDrop = True
        Me.DSDBM_GPS_SEND_REQUIRED_ON_EMERGENCY_CALLOUT.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_GPS_SEND_REQUIRED_ON_EMERGENCY_CALLOUT.Caption = "DSDBM_GPS_SEND_REQUIRED_ON_EMERGENCY_CALLOUT"
        resources.ApplyResources(Me.DSDBM_GPS_SEND_REQUIRED_ON_EMERGENCY_CALLOUT, "DSDBM_GPS_SEND_REQUIRED_ON_EMERGENCY_CALLOUT")
        Me.DSDBM_GPS_SEND_REQUIRED_ON_EMERGENCY_CALLOUT.ID = "DSDBM_GPS_SEND_REQUIRED_ON_EMERGENCY_CALLOUT"
        Me.DSDBM_GPS_SEND_REQUIRED_ON_EMERGENCY_CALLOUT.LabelWidthFactor = 0.6
        Me.DSDBM_GPS_SEND_REQUIRED_ON_EMERGENCY_CALLOUT.Name = "DSDBM_GPS_SEND_REQUIRED_ON_EMERGENCY_CALLOUT"
        Me.DSDBM_GPS_SEND_REQUIRED_ON_EMERGENCY_CALLOUT.NavigatorStream = 1
        Me.DSDBM_GPS_SEND_REQUIRED_ON_EMERGENCY_CALLOUT.Value = 0
        '
        '_reportTriggersNavigator
        '
        resources.ApplyResources(Me._reportTriggersNavigator, "_reportTriggersNavigator")
        Me._reportTriggersNavigator.BackColor = System.Drawing.SystemColors.Control
        Me._reportTriggersNavigator.ButtonAdd = True
        Me._reportTriggersNavigator.ButtonDelete = True
        Me._reportTriggersNavigator.ButtonRepeat = False
        Me._reportTriggersNavigator.Cursor = System.Windows.Forms.Cursors.Default
        Me._reportTriggersNavigator.GridControl = Nothing
        Me._reportTriggersNavigator.GridID = "ReportTriggers"
        Me._reportTriggersNavigator.GuideUIID = "DSDBM_GPS_REPORT_TRIGGERS_PROFILE_LABEL"
        Me._reportTriggersNavigator.NumberRecords = 0
        Me._reportTriggersNavigator.Name = "_reportTriggersNavigator"
        Me._reportTriggersNavigator.NavigatorStream = 1
        Me._reportTriggersNavigator.Position = 0
        Me._reportTriggersNavigator.PositionStorageUIID = "DSDBM_CURRENT_REPORT_TRIGGER_PROFILE_RECORD"
        Me._reportTriggersNavigator.SubNavigator = ""
        '
        '_frameGlobal
        '
        Me._frameGlobal.Controls.Add(Me.FldCheckboxField2)
        resources.ApplyResources(Me._frameGlobal, "_frameGlobal")
        Me._frameGlobal.Name = "_frameGlobal"
        Me._frameGlobal.TabStop = False
        '
        'FldCheckboxField2
        '
        Me.FldCheckboxField2.AllowDrop = True
        Me.FldCheckboxField2.BackColor = System.Drawing.SystemColors.Control
        Me.FldCheckboxField2.Caption = "GPSEnabled"
        resources.ApplyResources(Me.FldCheckboxField2, "FldCheckboxField2")
        Me.FldCheckboxField2.ID = "GPSEnabled"
        Me.FldCheckboxField2.LabelWidthFactor = 0.6
        Me.FldCheckboxField2.Name = "FldCheckboxField2"
        Me.FldCheckboxField2.NavigatorStream = 0
        Me.FldCheckboxField2.Value = 0
        '
        'usrctlLocationReportTriggersDmr
        '
        Me.Controls.Add(Me._frameGlobal)
        Me.Controls.Add(Me._reportTriggersNavigator)
        Me.Controls.Add(Me._frameAutoReporting)
        Me.Controls.Add(Me._frameBasic)
        Me.Name = "usrctlLocationReportTriggersDmr"
        resources.ApplyResources(Me, "$this")
        Me.Controls.SetChildIndex(Me._frameBasic, 0)
        Me.Controls.SetChildIndex(Me._frameAutoReporting, 0)
        Me.Controls.SetChildIndex(Me._reportTriggersNavigator, 0)
        Me.Controls.SetChildIndex(Me._frameGlobal, 0)
        Me._frameAutoReporting.ResumeLayout(False)
        Me._frameBasic.ResumeLayout(False)
        Me._frameGlobal.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents _frameAutoReporting As fldFrame
    Private WithEvents _frameBasic As fldFrame
    Private WithEvents DSDBM_GPS_SEND_REQUIRED_ON_EMERGENCY_CALLOUT As fldCheckboxField
    Private WithEvents DSDBM_GPS_AUTO_REPORT_SUPPRESSION_TIME As fldTextField
    Private WithEvents DSDBM_GPS_AUTO_PERIODIC_REPORT_INTERVAL As fldTextField
    Private WithEvents DSDBM_GPS_AUTO_REPORT_PERIODIC_INTERVAL_RANDOMISATION As fldCheckboxField
    Private WithEvents _reportTriggersNavigator As fldPageNavigator
    Private WithEvents _frameGlobal As fldFrame
    Private WithEvents FldCheckboxField2 As fldCheckboxField
    Private WithEvents DSDBM_GPS_REPORT_TRIGGERS_PROFILE_LABEL As fldTextField
End Class
End Namespace
