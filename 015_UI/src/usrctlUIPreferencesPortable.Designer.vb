Namespace UI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class usrctlUIPreferencesPortable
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
    Private WithEvents TabControl As System.Windows.Forms.TabControl
    Private WithEvents TabPage0 As System.Windows.Forms.TabPage
    Private WithEvents fldFrame5 As fldFrame
    Private WithEvents DSDBM_UI_MEASUREMENT_UNITS As fldComboField
    Private WithEvents fldFrame1 As fldFrame
    Private WithEvents DSDBM_CONTRAST_LEVEL As fldTextField
    Private WithEvents cboDSDBM_BACK_TO_IDLE_TIMEOUT As fldComboField
    Private WithEvents fldBacklightDuration As fldTextField
    Private WithEvents fldBacklightMode As fldComboField
    Private WithEvents fldListOperationWrapAround As fldCheckboxField
    Private WithEvents TabPage1 As System.Windows.Forms.TabPage
    Private WithEvents fldFrame2 As fldFrame
    Private WithEvents DSDBM_UI_DYNAMIC_VOLUME_LEVEL As fldCheckboxField
    Private WithEvents grdAudibleIndicators As fldGridField
    Private WithEvents fldAudibleIndicatorsLevel As fldComboField
    Private WithEvents MinimumTone As fldTextField
    Private WithEvents fldFrame3 As fldFrame
    Private WithEvents fldAudibleMode As fldComboField
    Private WithEvents fldConfidenceTonesLevel As fldComboField
    Private WithEvents fldConfidenceTones As fldCheckboxField
    Private WithEvents fldTextField4 As fldTextField
    Private WithEvents fldCheckboxField1 As fldCheckboxField
    Private WithEvents fldComboField1 As fldComboField
    Private WithEvents fldTextField1 As fldTextField
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(usrctlUIPreferencesPortable))
        Me.TabControl = New System.Windows.Forms.TabControl()
        Me.TabPage0 = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.DSDBM_DATE_FORMAT = New UI.fldComboField()
        Me.fldDsdbmClockFormat = New UI.fldComboField()
        Me.fldDsdbmClockEnabled = New UI.fldCheckboxField()
        Me.fldFrame5 = New UI.fldFrame()
        Me.DSDBM_UI_MEASUREMENT_UNITS = New UI.fldComboField()
        Me.fldFrame1 = New UI.fldFrame()
        Me.DSDBM_CONTRAST_LEVEL = New UI.fldTextField()
        Me.cboDSDBM_BACK_TO_IDLE_TIMEOUT = New UI.fldComboField()
        Me.fldBacklightDuration = New UI.fldTextField()
        Me.fldBacklightMode = New UI.fldComboField()
        Me.fldListOperationWrapAround = New UI.fldCheckboxField()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me._audioLevelDefinitions = New UI.fldFrame()
        Me.DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH = New UI.fldComboField()
        Me.DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW = New UI.fldComboField()
        Me.fldFrame2 = New UI.fldFrame()
        Me.DSDBM_UI_DYNAMIC_VOLUME_LEVEL = New UI.fldCheckboxField()
        Me.grdAudibleIndicators = New UI.fldGridField()
        Me.fldAudibleIndicatorsLevel = New UI.fldComboField()
        Me.MinimumTone = New UI.fldTextField()
        Me.fldFrame3 = New UI.fldFrame()
        Me.DSDBM_MIC_SENSITIVITY_LEVEL = New UI.fldComboField()
        Me.fldAudibleMode = New UI.fldComboField()
        Me.fldConfidenceTonesLevel = New UI.fldComboField()
        Me.fldConfidenceTones = New UI.fldCheckboxField()
        Me.fldTextField4 = New UI.fldTextField()
        Me.fldCheckboxField1 = New UI.fldCheckboxField()
        Me.fldComboField1 = New UI.fldComboField()
        Me.fldTextField1 = New UI.fldTextField()
        Me.TabControl.SuspendLayout()
        Me.TabPage0.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.fldFrame5.SuspendLayout()
        Me.fldFrame1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me._audioLevelDefinitions.SuspendLayout()
        Me.fldFrame2.SuspendLayout()
        Me.fldFrame3.SuspendLayout()
        Me.SuspendLayout()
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
        Me.TabPage0.Controls.Add(Me.GroupBox1)
        Me.TabPage0.Controls.Add(Me.fldFrame5)
        Me.TabPage0.Controls.Add(Me.fldFrame1)
        resources.ApplyResources(Me.TabPage0, "TabPage0")
        Me.TabPage0.Name = "TabPage0"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.DSDBM_DATE_FORMAT)
        Me.GroupBox1.Controls.Add(Me.fldDsdbmClockFormat)
        Me.GroupBox1.Controls.Add(Me.fldDsdbmClockEnabled)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'DSDBM_DATE_FORMAT
        '
        Me.DSDBM_DATE_FORMAT.AllowDrop = True
        Me.DSDBM_DATE_FORMAT.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_DATE_FORMAT.Caption = "DSDBM_DATE_FORMAT"
        Me.DSDBM_DATE_FORMAT.ID = "DSDBM_DATE_FORMAT"
        Me.DSDBM_DATE_FORMAT.LabelWidthFactor = 0.5
        resources.ApplyResources(Me.DSDBM_DATE_FORMAT, "DSDBM_DATE_FORMAT")
        Me.DSDBM_DATE_FORMAT.Name = "DSDBM_DATE_FORMAT"
        Me.DSDBM_DATE_FORMAT.NavigatorStream = Global.UI.FieldStream.None
        '
        'fldDsdbmClockFormat
        '
        Me.fldDsdbmClockFormat.AllowDrop = True
        Me.fldDsdbmClockFormat.BackColor = System.Drawing.SystemColors.Control
        Me.fldDsdbmClockFormat.Caption = "DSDBM_CLOCK_FORMAT"
        Me.fldDsdbmClockFormat.ID = "DSDBM_CLOCK_FORMAT"
        Me.fldDsdbmClockFormat.LabelWidthFactor = 0.5
        resources.ApplyResources(Me.fldDsdbmClockFormat, "fldDsdbmClockFormat")
        Me.fldDsdbmClockFormat.Name = "fldDsdbmClockFormat"
        Me.fldDsdbmClockFormat.NavigatorStream = Global.UI.FieldStream.None
        '
        'fldDsdbmClockEnabled
        '
        Me.fldDsdbmClockEnabled.AllowDrop = True
        Me.fldDsdbmClockEnabled.BackColor = System.Drawing.SystemColors.Control
        Me.fldDsdbmClockEnabled.Caption = "DSDBM_CLOCK_ENABLED"
        Me.fldDsdbmClockEnabled.ID = "DSDBM_CLOCK_ENABLED"
        Me.fldDsdbmClockEnabled.LabelWidthFactor = 0.5
        resources.ApplyResources(Me.fldDsdbmClockEnabled, "fldDsdbmClockEnabled")
        Me.fldDsdbmClockEnabled.Name = "fldDsdbmClockEnabled"
        Me.fldDsdbmClockEnabled.NavigatorStream = Global.UI.FieldStream.None
        Me.fldDsdbmClockEnabled.Value = 0
        '
        'fldFrame5
        '
        Me.fldFrame5.Controls.Add(Me.DSDBM_UI_MEASUREMENT_UNITS)
        resources.ApplyResources(Me.fldFrame5, "fldFrame5")
        Me.fldFrame5.Name = "fldFrame5"
        Me.fldFrame5.TabStop = False
        '
        'DSDBM_UI_MEASUREMENT_UNITS
        '
        Me.DSDBM_UI_MEASUREMENT_UNITS.AllowDrop = True
        Me.DSDBM_UI_MEASUREMENT_UNITS.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_UI_MEASUREMENT_UNITS.Caption = "DSDBM_UI_MEASUREMENT_UNITS"
        resources.ApplyResources(Me.DSDBM_UI_MEASUREMENT_UNITS, "DSDBM_UI_MEASUREMENT_UNITS")
        Me.DSDBM_UI_MEASUREMENT_UNITS.ID = "DSDBM_UI_MEASUREMENT_UNITS"
        Me.DSDBM_UI_MEASUREMENT_UNITS.LabelWidthFactor = 0.5
        Me.DSDBM_UI_MEASUREMENT_UNITS.Name = "DSDBM_UI_MEASUREMENT_UNITS"
        Me.DSDBM_UI_MEASUREMENT_UNITS.NavigatorStream = Global.UI.FieldStream.None
        '
        'fldFrame1
        '
        Me.fldFrame1.Controls.Add(Me.DSDBM_CONTRAST_LEVEL)
        Me.fldFrame1.Controls.Add(Me.cboDSDBM_BACK_TO_IDLE_TIMEOUT)
        Me.fldFrame1.Controls.Add(Me.fldBacklightDuration)
        Me.fldFrame1.Controls.Add(Me.fldBacklightMode)
        Me.fldFrame1.Controls.Add(Me.fldListOperationWrapAround)
        resources.ApplyResources(Me.fldFrame1, "fldFrame1")
        Me.fldFrame1.Name = "fldFrame1"
        Me.fldFrame1.TabStop = False
        '
        'DSDBM_CONTRAST_LEVEL
        '
        Me.DSDBM_CONTRAST_LEVEL.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_CONTRAST_LEVEL.Caption = "DSDBM_CONTRAST_LEVEL"
        resources.ApplyResources(Me.DSDBM_CONTRAST_LEVEL, "DSDBM_CONTRAST_LEVEL")
        Me.DSDBM_CONTRAST_LEVEL.ID = "DSDBM_CONTRAST_LEVEL"
        Me.DSDBM_CONTRAST_LEVEL.LabelWidthFactor = 0.5
        Me.DSDBM_CONTRAST_LEVEL.Name = "DSDBM_CONTRAST_LEVEL"
        Me.DSDBM_CONTRAST_LEVEL.NavigatorStream = Global.UI.FieldStream.None
        Me.DSDBM_CONTRAST_LEVEL.ReadOnly = False
        '
        'cboDSDBM_BACK_TO_IDLE_TIMEOUT
        '
        Me.cboDSDBM_BACK_TO_IDLE_TIMEOUT.AllowDrop = True
        Me.cboDSDBM_BACK_TO_IDLE_TIMEOUT.BackColor = System.Drawing.SystemColors.Control
        Me.cboDSDBM_BACK_TO_IDLE_TIMEOUT.Caption = "DSDBM_BACK_TO_IDLE_TIMEOUT"
        resources.ApplyResources(Me.cboDSDBM_BACK_TO_IDLE_TIMEOUT, "cboDSDBM_BACK_TO_IDLE_TIMEOUT")
        Me.cboDSDBM_BACK_TO_IDLE_TIMEOUT.ID = "DSDBM_BACK_TO_IDLE_TIMEOUT"
        Me.cboDSDBM_BACK_TO_IDLE_TIMEOUT.LabelWidthFactor = 0.5
        Me.cboDSDBM_BACK_TO_IDLE_TIMEOUT.Name = "cboDSDBM_BACK_TO_IDLE_TIMEOUT"
        Me.cboDSDBM_BACK_TO_IDLE_TIMEOUT.NavigatorStream = Global.UI.FieldStream.None
        '
        'fldBacklightDuration
        '
        Me.fldBacklightDuration.BackColor = System.Drawing.SystemColors.Control
        Me.fldBacklightDuration.Caption = "BacklightDuration"
        resources.ApplyResources(Me.fldBacklightDuration, "fldBacklightDuration")
        Me.fldBacklightDuration.ID = "BacklightDuration"
        Me.fldBacklightDuration.LabelWidthFactor = 0.5
        Me.fldBacklightDuration.Name = "fldBacklightDuration"
        Me.fldBacklightDuration.NavigatorStream = Global.UI.FieldStream.None
        Me.fldBacklightDuration.ReadOnly = False
        '
        'fldBacklightMode
        '
        Me.fldBacklightMode.AllowDrop = True
        Me.fldBacklightMode.BackColor = System.Drawing.SystemColors.Control
        Me.fldBacklightMode.Caption = "BacklightMode"
        resources.ApplyResources(Me.fldBacklightMode, "fldBacklightMode")
        Me.fldBacklightMode.ID = "BacklightMode"
        Me.fldBacklightMode.LabelWidthFactor = 0.5
        Me.fldBacklightMode.Name = "fldBacklightMode"
        Me.fldBacklightMode.NavigatorStream = Global.UI.FieldStream.None
        '
        'fldListOperationWrapAround
        '
        Me.fldListOperationWrapAround.AllowDrop = True
        Me.fldListOperationWrapAround.BackColor = System.Drawing.SystemColors.Control
        Me.fldListOperationWrapAround.Caption = "ListOperationWrapAround"
        resources.ApplyResources(Me.fldListOperationWrapAround, "fldListOperationWrapAround")
        Me.fldListOperationWrapAround.ID = "ListOperationWrapAround"
        Me.fldListOperationWrapAround.LabelWidthFactor = 0.5
        Me.fldListOperationWrapAround.Name = "fldListOperationWrapAround"
        Me.fldListOperationWrapAround.NavigatorStream = Global.UI.FieldStream.None
        Me.fldListOperationWrapAround.Value = 0
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me._audioLevelDefinitions)
        Me.TabPage1.Controls.Add(Me.fldFrame2)
        Me.TabPage1.Controls.Add(Me.fldFrame3)
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Name = "TabPage1"
        '
        '_audioLevelDefinitions
        '
        Me._audioLevelDefinitions.Controls.Add(Me.DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH)
        Me._audioLevelDefinitions.Controls.Add(Me.DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW)
        resources.ApplyResources(Me._audioLevelDefinitions, "_audioLevelDefinitions")
        Me._audioLevelDefinitions.Name = "_audioLevelDefinitions"
        Me._audioLevelDefinitions.TabStop = False
        '
        'DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH
        '
        Me.DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH.AllowDrop = True
        Me.DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH.Caption = "DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH"
        resources.ApplyResources(Me.DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH, "DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH")
        Me.DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH.ID = "DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH"
        Me.DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH.LabelWidthFactor = 0.5
        Me.DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH.Name = "DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH"
        Me.DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH.NavigatorStream = Global.UI.FieldStream.None
        '
        'DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW
        '
        Me.DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW.AllowDrop = True
        Me.DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW.Caption = "DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW"
        resources.ApplyResources(Me.DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW, "DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW")
        Me.DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW.ID = "DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW"
        Me.DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW.LabelWidthFactor = 0.5
        Me.DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW.Name = "DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW"
        Me.DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW.NavigatorStream = Global.UI.FieldStream.None
        '
        'fldFrame2
        '
        resources.ApplyResources(Me.fldFrame2, "fldFrame2")
        Me.fldFrame2.Controls.Add(Me.DSDBM_UI_DYNAMIC_VOLUME_LEVEL)
        Me.fldFrame2.Controls.Add(Me.grdAudibleIndicators)
        Me.fldFrame2.Controls.Add(Me.fldAudibleIndicatorsLevel)
        Me.fldFrame2.Controls.Add(Me.MinimumTone)
        Me.fldFrame2.Name = "fldFrame2"
        Me.fldFrame2.TabStop = False
        '
        'DSDBM_UI_DYNAMIC_VOLUME_LEVEL
        '
        Me.DSDBM_UI_DYNAMIC_VOLUME_LEVEL.AllowDrop = True
        Me.DSDBM_UI_DYNAMIC_VOLUME_LEVEL.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_UI_DYNAMIC_VOLUME_LEVEL.Caption = "DSDBM_UI_DYNAMIC_VOLUME_LEVEL"
        resources.ApplyResources(Me.DSDBM_UI_DYNAMIC_VOLUME_LEVEL, "DSDBM_UI_DYNAMIC_VOLUME_LEVEL")
        Me.DSDBM_UI_DYNAMIC_VOLUME_LEVEL.ID = "DSDBM_UI_DYNAMIC_VOLUME_LEVEL"
        Me.DSDBM_UI_DYNAMIC_VOLUME_LEVEL.LabelWidthFactor = 0.55
        Me.DSDBM_UI_DYNAMIC_VOLUME_LEVEL.Name = "DSDBM_UI_DYNAMIC_VOLUME_LEVEL"
        Me.DSDBM_UI_DYNAMIC_VOLUME_LEVEL.NavigatorStream = Global.UI.FieldStream.None
        Me.DSDBM_UI_DYNAMIC_VOLUME_LEVEL.Value = 0
        '
        'grdAudibleIndicators
        '
        Me.grdAudibleIndicators.AllowUserToDeleteRows = False
        resources.ApplyResources(Me.grdAudibleIndicators, "grdAudibleIndicators")
        Me.grdAudibleIndicators.BackColor = System.Drawing.SystemColors.Control
        Me.grdAudibleIndicators.ButtonAdd = False
        Me.grdAudibleIndicators.ButtonDelete = False
        Me.grdAudibleIndicators.ButtonRepeat = False
        Me.grdAudibleIndicators.Fields = "|AudibleIndicators_t9k|0  |Text|-1||EnabledFlag|950   |Combo|0|"
        Me.grdAudibleIndicators.ID = "grdAudibleIndicators"
        Me.grdAudibleIndicators.Name = "grdAudibleIndicators"
        Me.grdAudibleIndicators.Sortable = False
        '
        'fldAudibleIndicatorsLevel
        '
        Me.fldAudibleIndicatorsLevel.AllowDrop = True
        Me.fldAudibleIndicatorsLevel.BackColor = System.Drawing.SystemColors.Control
        Me.fldAudibleIndicatorsLevel.Caption = "AudibleIndicatorsLevel"
        resources.ApplyResources(Me.fldAudibleIndicatorsLevel, "fldAudibleIndicatorsLevel")
        Me.fldAudibleIndicatorsLevel.ID = "AudibleIndicatorsLevel"
        Me.fldAudibleIndicatorsLevel.LabelWidthFactor = 0.55
        Me.fldAudibleIndicatorsLevel.Name = "fldAudibleIndicatorsLevel"
        Me.fldAudibleIndicatorsLevel.NavigatorStream = Global.UI.FieldStream.None
        '
        'MinimumTone
        '
        Me.MinimumTone.BackColor = System.Drawing.SystemColors.Control
        Me.MinimumTone.Caption = "MinimumTone"
        resources.ApplyResources(Me.MinimumTone, "MinimumTone")
        Me.MinimumTone.ID = "MinimumTone"
        Me.MinimumTone.LabelWidthFactor = 0.55
        Me.MinimumTone.Name = "MinimumTone"
        Me.MinimumTone.NavigatorStream = Global.UI.FieldStream.None
        Me.MinimumTone.ReadOnly = False
        '
        'fldFrame3
        '
        Me.fldFrame3.Controls.Add(Me.DSDBM_MIC_SENSITIVITY_LEVEL)
        Me.fldFrame3.Controls.Add(Me.fldAudibleMode)
        Me.fldFrame3.Controls.Add(Me.fldConfidenceTonesLevel)
        Me.fldFrame3.Controls.Add(Me.fldConfidenceTones)
        Me.fldFrame3.Controls.Add(Me.fldTextField4)
        Me.fldFrame3.Controls.Add(Me.fldCheckboxField1)
        Me.fldFrame3.Controls.Add(Me.fldComboField1)
        Me.fldFrame3.Controls.Add(Me.fldTextField1)
        resources.ApplyResources(Me.fldFrame3, "fldFrame3")
        Me.fldFrame3.Name = "fldFrame3"
        Me.fldFrame3.TabStop = False
        '
        'DSDBM_MIC_SENSITIVITY_LEVEL
        '
        Me.DSDBM_MIC_SENSITIVITY_LEVEL.AllowDrop = True
        Me.DSDBM_MIC_SENSITIVITY_LEVEL.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_MIC_SENSITIVITY_LEVEL.Caption = "DSDBM_MIC_SENSITIVITY_LEVEL"
        resources.ApplyResources(Me.DSDBM_MIC_SENSITIVITY_LEVEL, "DSDBM_MIC_SENSITIVITY_LEVEL")
        Me.DSDBM_MIC_SENSITIVITY_LEVEL.ID = "DSDBM_MIC_SENSITIVITY_LEVEL"
        Me.DSDBM_MIC_SENSITIVITY_LEVEL.LabelWidthFactor = 0.5
        Me.DSDBM_MIC_SENSITIVITY_LEVEL.Name = "DSDBM_MIC_SENSITIVITY_LEVEL"
        Me.DSDBM_MIC_SENSITIVITY_LEVEL.NavigatorStream = Global.UI.FieldStream.None
        '
        'fldAudibleMode
        '
        Me.fldAudibleMode.AllowDrop = True
        Me.fldAudibleMode.BackColor = System.Drawing.SystemColors.Control
        Me.fldAudibleMode.Caption = "Audible Operation Mode"
        resources.ApplyResources(Me.fldAudibleMode, "fldAudibleMode")
        Me.fldAudibleMode.ID = "DSDBM_AUDIBLE_OPERATION_MODE"
        Me.fldAudibleMode.LabelWidthFactor = 0.5
        Me.fldAudibleMode.Name = "fldAudibleMode"
        Me.fldAudibleMode.NavigatorStream = Global.UI.FieldStream.None
        '
        'fldConfidenceTonesLevel
        '
        Me.fldConfidenceTonesLevel.AllowDrop = True
        Me.fldConfidenceTonesLevel.BackColor = System.Drawing.SystemColors.Control
        Me.fldConfidenceTonesLevel.Caption = "ConfidenceTonesLevel"
        resources.ApplyResources(Me.fldConfidenceTonesLevel, "fldConfidenceTonesLevel")
        Me.fldConfidenceTonesLevel.ID = "ConfidenceTonesLevel"
        Me.fldConfidenceTonesLevel.LabelWidthFactor = 0.5
        Me.fldConfidenceTonesLevel.Name = "fldConfidenceTonesLevel"
        Me.fldConfidenceTonesLevel.NavigatorStream = Global.UI.FieldStream.None
        '
        'fldConfidenceTones
        '
        Me.fldConfidenceTones.AllowDrop = True
        Me.fldConfidenceTones.BackColor = System.Drawing.SystemColors.Control
        Me.fldConfidenceTones.Caption = "ConfidenceTones"
        resources.ApplyResources(Me.fldConfidenceTones, "fldConfidenceTones")
        Me.fldConfidenceTones.ID = "ConfidenceTones"
        Me.fldConfidenceTones.LabelWidthFactor = 0.5
        Me.fldConfidenceTones.Name = "fldConfidenceTones"
        Me.fldConfidenceTones.NavigatorStream = Global.UI.FieldStream.None
        Me.fldConfidenceTones.Value = 0
        '
        'fldTextField4
        '
        Me.fldTextField4.BackColor = System.Drawing.SystemColors.Control
        Me.fldTextField4.Caption = "MinimumVolumeLevel"
        resources.ApplyResources(Me.fldTextField4, "fldTextField4")
        Me.fldTextField4.ID = "MinimumVolumeLevel"
        Me.fldTextField4.LabelWidthFactor = 0.5
        Me.fldTextField4.Name = "fldTextField4"
        Me.fldTextField4.NavigatorStream = Global.UI.FieldStream.None
        Me.fldTextField4.ReadOnly = False
        '
        'fldCheckboxField1
        '
        Me.fldCheckboxField1.AllowDrop = True
        Me.fldCheckboxField1.BackColor = System.Drawing.SystemColors.Control
        Me.fldCheckboxField1.Caption = "T2000MicAttached_t9k"
        resources.ApplyResources(Me.fldCheckboxField1, "fldCheckboxField1")
        Me.fldCheckboxField1.ID = "T2000MicAttached_t9k"
        Me.fldCheckboxField1.LabelWidthFactor = 0.5
        Me.fldCheckboxField1.Name = "fldCheckboxField1"
        Me.fldCheckboxField1.NavigatorStream = Global.UI.FieldStream.None
        Me.fldCheckboxField1.Value = 0
        '
        'fldComboField1
        '
        Me.fldComboField1.AllowDrop = True
        Me.fldComboField1.BackColor = System.Drawing.SystemColors.Control
        Me.fldComboField1.Caption = "CovertMicFitted_t9k"
        resources.ApplyResources(Me.fldComboField1, "fldComboField1")
        Me.fldComboField1.ID = "CovertMicFitted_t9k"
        Me.fldComboField1.LabelWidthFactor = 0.5
        Me.fldComboField1.Name = "fldComboField1"
        Me.fldComboField1.NavigatorStream = Global.UI.FieldStream.None
        '
        'fldTextField1
        '
        Me.fldTextField1.BackColor = System.Drawing.SystemColors.Control
        Me.fldTextField1.Caption = "ScramblerFrequency"
        resources.ApplyResources(Me.fldTextField1, "fldTextField1")
        Me.fldTextField1.ID = "ScramblerFrequency"
        Me.fldTextField1.LabelWidthFactor = 0.5
        Me.fldTextField1.Name = "fldTextField1"
        Me.fldTextField1.NavigatorStream = Global.UI.FieldStream.None
        Me.fldTextField1.ReadOnly = False
        '
        'usrctlUIPreferencesPortable
        '
        Me.Controls.Add(Me.TabControl)
        Me.Name = "usrctlUIPreferencesPortable"
        resources.ApplyResources(Me, "$this")
        Me.Controls.SetChildIndex(Me.TabControl, 0)
        Me.TabControl.ResumeLayout(False)
        Me.TabPage0.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.fldFrame5.ResumeLayout(False)
        Me.fldFrame1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me._audioLevelDefinitions.ResumeLayout(False)
        Me.fldFrame2.ResumeLayout(False)
        Me.fldFrame3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents DSDBM_MIC_SENSITIVITY_LEVEL As fldComboField
    Private WithEvents _audioLevelDefinitions As fldFrame
    Private WithEvents DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH As fldComboField
    Private WithEvents DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW As fldComboField
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents DSDBM_DATE_FORMAT As fldComboField
    Friend WithEvents fldDsdbmClockFormat As fldComboField
    Friend WithEvents fldDsdbmClockEnabled As fldCheckboxField

End Class
End Namespace
