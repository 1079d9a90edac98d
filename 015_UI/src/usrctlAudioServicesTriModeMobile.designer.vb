Namespace UI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrctlAudioServicesTriModeMobile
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

    Private WithEvents fraIndicators As fldFrame
    Private WithEvents grdAudibleIndicators As fldGridField
    Private WithEvents fldFrame1 As fldFrame
    Private WithEvents ScramblerFrequency As fldTextField

    Private WithEvents FldFrame2 As fldFrame
    Friend WithEvents DSDBM_INTERNAL_OPTIONS_CONTROLS_ADJUSTABLE_PA As fldCheckboxField
    Private WithEvents DSDBM_INTERNAL_OPTIONS_DEFAULT_VOLUME_SCALE As fldTextField


    <System.Diagnostics.DebuggerStepThrough()> _
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(usrctlAudioServicesTriModeMobile))
        Me.fraIndicators = New fldFrame
        Me.grdAudibleIndicators = New fldGridField
        Me.fldFrame1 = New fldFrame
        Me.ScramblerFrequency = New fldTextField
        Me.FldFrame2 = New fldFrame
        Me.DSDBM_INTERNAL_OPTIONS_DEFAULT_VOLUME_SCALE = New fldTextField
        Me.DSDBM_INTERNAL_OPTIONS_CONTROLS_ADJUSTABLE_PA = New fldCheckboxField
        Me.fraIndicators.SuspendLayout()
        Me.fldFrame1.SuspendLayout()
        Me.FldFrame2.SuspendLayout()
        Me.SuspendLayout()
        '
        'fraIndicators
        '
        resources.ApplyResources(Me.fraIndicators, "fraIndicators")
        Me.fraIndicators.Controls.Add(Me.grdAudibleIndicators)
        Me.fraIndicators.Name = "fraIndicators"
        Me.fraIndicators.TabStop = False
        '
        'grdAudibleIndicators
        '
        Me.grdAudibleIndicators.AllowUserToDeleteRows = False
        resources.ApplyResources(Me.grdAudibleIndicators, "grdAudibleIndicators")
        Me.grdAudibleIndicators.BackColor = System.Drawing.SystemColors.Control
        Me.grdAudibleIndicators.ButtonAdd = False
        Me.grdAudibleIndicators.ButtonDelete = False
        Me.grdAudibleIndicators.ButtonRepeat = False
        Me.grdAudibleIndicators.Fields = "|AudibleIndicators_t9k|4000  |Text|-1|" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "|EnabledFlag|950   |Combo|0|" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "|DSDBM_AUDIBLE_INDICATORS_OPTION" & _
            "|2000  |ID Tracker|0|-1"
        Me.grdAudibleIndicators.ID = "grdAudibleIndicators"
        Me.grdAudibleIndicators.Name = "grdAudibleIndicators"
        Me.grdAudibleIndicators.Sortable = False
        '
        'fldFrame1
        '
        resources.ApplyResources(Me.fldFrame1, "fldFrame1")
        Me.fldFrame1.Controls.Add(Me.ScramblerFrequency)
        Me.fldFrame1.Name = "fldFrame1"
        Me.fldFrame1.TabStop = False
        '
        'ScramblerFrequency
        '
        Me.ScramblerFrequency.BackColor = System.Drawing.SystemColors.Control
        Me.ScramblerFrequency.Caption = "ScramblerFrequency"
        resources.ApplyResources(Me.ScramblerFrequency, "ScramblerFrequency")
        Me.ScramblerFrequency.ID = "ScramblerFrequency"
        Me.ScramblerFrequency.LabelWidthFactor = 0.7
        Me.ScramblerFrequency.Name = "ScramblerFrequency"
        Me.ScramblerFrequency.NavigatorStream = 0
        Me.ScramblerFrequency.ReadOnly = False
        '
        'FldFrame2
        '
        resources.ApplyResources(Me.FldFrame2, "FldFrame2")
        Me.FldFrame2.Controls.Add(Me.DSDBM_INTERNAL_OPTIONS_DEFAULT_VOLUME_SCALE)
        Me.FldFrame2.Controls.Add(Me.DSDBM_INTERNAL_OPTIONS_CONTROLS_ADJUSTABLE_PA)
        Me.FldFrame2.Name = "FldFrame2"
        Me.FldFrame2.TabStop = False
        '
        'DSDBM_INTERNAL_OPTIONS_DEFAULT_VOLUME_SCALE
        '
        Me.DSDBM_INTERNAL_OPTIONS_DEFAULT_VOLUME_SCALE.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_INTERNAL_OPTIONS_DEFAULT_VOLUME_SCALE.Caption = "DSDBM_INTERNAL_OPTIONS_DEFAULT_VOLUME_SCALE"
        resources.ApplyResources(Me.DSDBM_INTERNAL_OPTIONS_DEFAULT_VOLUME_SCALE, "DSDBM_INTERNAL_OPTIONS_DEFAULT_VOLUME_SCALE")
        Me.DSDBM_INTERNAL_OPTIONS_DEFAULT_VOLUME_SCALE.ID = "DSDBM_INTERNAL_OPTIONS_DEFAULT_VOLUME_SCALE"
        Me.DSDBM_INTERNAL_OPTIONS_DEFAULT_VOLUME_SCALE.LabelWidthFactor = 0.7
        Me.DSDBM_INTERNAL_OPTIONS_DEFAULT_VOLUME_SCALE.Name = "DSDBM_INTERNAL_OPTIONS_DEFAULT_VOLUME_SCALE"
        Me.DSDBM_INTERNAL_OPTIONS_DEFAULT_VOLUME_SCALE.NavigatorStream = 0
        Me.DSDBM_INTERNAL_OPTIONS_DEFAULT_VOLUME_SCALE.ReadOnly = False
        '
        'DSDBM_INTERNAL_OPTIONS_CONTROLS_ADJUSTABLE_PA
        '
        Me.DSDBM_INTERNAL_OPTIONS_CONTROLS_ADJUSTABLE_PA.Caption = "DSDBM_INTERNAL_OPTIONS_CONTROLS_ADJUSTABLE_PA"
        Me.DSDBM_INTERNAL_OPTIONS_CONTROLS_ADJUSTABLE_PA.ID = "DSDBM_INTERNAL_OPTIONS_CONTROLS_ADJUSTABLE_PA"
        Me.DSDBM_INTERNAL_OPTIONS_CONTROLS_ADJUSTABLE_PA.LabelWidthFactor = 0.7
        resources.ApplyResources(Me.DSDBM_INTERNAL_OPTIONS_CONTROLS_ADJUSTABLE_PA, "DSDBM_INTERNAL_OPTIONS_CONTROLS_ADJUSTABLE_PA")
        Me.DSDBM_INTERNAL_OPTIONS_CONTROLS_ADJUSTABLE_PA.Name = "DSDBM_INTERNAL_OPTIONS_CONTROLS_ADJUSTABLE_PA"
        Me.DSDBM_INTERNAL_OPTIONS_CONTROLS_ADJUSTABLE_PA.NavigatorStream = 0
        Me.DSDBM_INTERNAL_OPTIONS_CONTROLS_ADJUSTABLE_PA.Value = 0
        '
        'usrctlAudioServicesTriModeMobile
        '
        Me.Controls.Add(Me.FldFrame2)
        Me.Controls.Add(Me.fraIndicators)
        Me.Controls.Add(Me.fldFrame1)
        Me.Name = "usrctlAudioServicesTriModeMobile"
        resources.ApplyResources(Me, "$this")
        Me.Controls.SetChildIndex(Me.fldFrame1, 0)
        Me.Controls.SetChildIndex(Me.fraIndicators, 0)
        Me.Controls.SetChildIndex(Me.FldFrame2, 0)
        Me.fraIndicators.ResumeLayout(False)
        Me.fldFrame1.ResumeLayout(False)
        Me.FldFrame2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
