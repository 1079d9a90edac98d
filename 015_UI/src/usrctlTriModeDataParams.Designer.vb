Namespace UI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrctlTriModeDataParams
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
    Private WithEvents fldPageNavigator1 As fldPageNavigator
    Private WithEvents fldFrame1 As fldFrame
    Private WithEvents grdMPTPresetSDM As fldGridField
    Private WithEvents fldTextField2 As fldTextField
    Private WithEvents DSDBM_MPT_TGI_TIMER As fldTextField
    Private WithEvents fldCheckboxField1 As fldCheckboxField
    Private WithEvents fldCheckboxField2 As fldCheckboxField
    Private WithEvents fldTextField3 As fldTextField
    Private WithEvents fldComboField1 As fldComboField
    Private WithEvents fldComboField2 As fldComboField
    Private WithEvents fldTextField4 As fldTextField
    Private WithEvents fldTextField5 As fldTextField
    Private WithEvents fldTextField6 As fldTextField
    Private WithEvents fldTextField7 As fldTextField
    Private WithEvents fldComboField3 As fldComboField
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(usrctlTriModeDataParams))
        Me.fldPageNavigator1 = New fldPageNavigator()
        Me.fldFrame1 = New fldFrame()
        Me.grdMPTPresetSDM = New fldGridField()
        Me.fldTextField2 = New fldTextField()
        Me.DSDBM_MPT_TGI_TIMER = New fldTextField()
        Me.fldCheckboxField1 = New fldCheckboxField()
        Me.fldCheckboxField2 = New fldCheckboxField()
        Me.fldTextField3 = New fldTextField()
        Me.fldComboField1 = New fldComboField()
        Me.fldComboField2 = New fldComboField()
        Me.fldTextField4 = New fldTextField()
        Me.fldTextField5 = New fldTextField()
        Me.fldTextField6 = New fldTextField()
        Me.fldTextField7 = New fldTextField()
        Me.fldComboField3 = New fldComboField()
        Me.TabControl = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.frameMPT = New fldFrame()
        Me.DSDBM_MPT_AVL_MESSAGE_TYPE = New fldComboField()
        Me.DSDBM_MPT_AVL_NPD_POLL = New fldCheckboxField()
        Me.DSDBM_MPT_AVL_STATUS_VALUE = New fldTextField()
        Me.DSDBM_MPT_AVL_STATUS_POLL = New fldCheckboxField()
        Me.DSDBM_MPT_NPD_FOR_AVL_ONLY = New fldCheckboxField()
        Me.frameCommon = New fldFrame()
        Me.DSDBM_MPT_REPORT_TRIGGER_PROFILE_ID = New fldIdTrackerField()
        Me.DSDBM_MPT_AVL_STARTUP_MESSAGE_PREFIX = New fldTextField()
        Me.DSDBM_MPT_AVL_STARTUP_MESSAGE_IDENT = New fldTextField()
        Me.DSDBM_MPT_AVL_SRC_PREFIX = New fldTextField()
        Me.DSDBM_MPT_AVL_SRC_IDENT = New fldTextField()
        Me.DSDBM_MPT_AVL_PREFIX = New fldTextField()
        Me.DSDBM_MPT_AVL_IDENT = New fldTextField()
        Me.DSDBM_MPT_AVL_SDM_POLL = New fldCheckboxField()
        Me.DSDBM_MPT_GPS_RETRY_ATTEMPTS = New fldTextField()
        Me.DSDBM_MPT_GPS_ERROR_RETRY_PERIOD = New fldTextField()
        Me._dataAcqTab = New System.Windows.Forms.TabPage()
        Me._dataAcqFrame = New fldFrame()
        Me.DSDBM_MPT_DATA_ACQUISITION_PROFILE_ID = New fldIdTrackerField()
        Me.DSDBM_MPT_DATA_ACQUISITION_DEST_IDENT = New fldTextField()
        Me.DSDBM_MPT_DATA_ACQUISITION_DEST_PREFIX = New fldTextField()
        Me.fldFrame1.SuspendLayout()
        Me.TabControl.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.frameMPT.SuspendLayout()
        Me.frameCommon.SuspendLayout()
        Me._dataAcqTab.SuspendLayout()
        Me._dataAcqFrame.SuspendLayout()
        Me.SuspendLayout()
        '
        'fldPageNavigator1
        '
        resources.ApplyResources(Me.fldPageNavigator1, "fldPageNavigator1")
        Me.fldPageNavigator1.BackColor = System.Drawing.SystemColors.Control
        Me.fldPageNavigator1.ButtonAdd = False
        Me.fldPageNavigator1.ButtonDelete = False
        Me.fldPageNavigator1.ButtonRepeat = False
        Me.fldPageNavigator1.Cursor = System.Windows.Forms.Cursors.Default
        Me.fldPageNavigator1.GridControl = Nothing
        Me.fldPageNavigator1.GridID = Nothing
        Me.fldPageNavigator1.GuideUIID = "DSDBM_MPT_NETWORK_LABEL"
        Me.fldPageNavigator1.NumberRecords = 0
        Me.fldPageNavigator1.Name = "fldPageNavigator1"
        Me.fldPageNavigator1.NavigatorStream = 1
        Me.fldPageNavigator1.Position = 0
        Me.fldPageNavigator1.PositionStorageUIID = "DSDBM_CURRENT_MPT_NETWORK_ID"
        Me.fldPageNavigator1.SubNavigator = ""
        '
        'fldFrame1
        '
        resources.ApplyResources(Me.fldFrame1, "fldFrame1")
        Me.fldFrame1.Controls.Add(Me.grdMPTPresetSDM)
        Me.fldFrame1.Name = "fldFrame1"
        Me.fldFrame1.TabStop = False
        '
        'grdMPTPresetSDM
        '
        Me.grdMPTPresetSDM.AllowUserToDeleteRows = True
        resources.ApplyResources(Me.grdMPTPresetSDM, "grdMPTPresetSDM")
        Me.grdMPTPresetSDM.BackColor = System.Drawing.SystemColors.Control
        Me.grdMPTPresetSDM.ButtonAdd = True
        Me.grdMPTPresetSDM.ButtonDelete = True
        Me.grdMPTPresetSDM.ButtonRepeat = False
        Me.grdMPTPresetSDM.Fields = "|DSDBM_MPT_PRESET_SDM_LABEL|1300  |Text|0||DSDBM_MPT_PRESET_SDM_STRING|0|Text|" & _
    "0|"
        Me.grdMPTPresetSDM.ID = "grdMPTPresetSDM"
        Me.grdMPTPresetSDM.Name = "grdMPTPresetSDM"
        '
        'fldTextField2
        '
        Me.fldTextField2.BackColor = System.Drawing.SystemColors.Control
        Me.fldTextField2.Caption = "DSDBM_MPT_TGG_TIMER"
        resources.ApplyResources(Me.fldTextField2, "fldTextField2")
        Me.fldTextField2.ID = "DSDBM_MPT_TGG_TIMER"
        Me.fldTextField2.LabelWidthFactor = 0.75!
        Me.fldTextField2.Name = "fldTextField2"
        Me.fldTextField2.NavigatorStream = 1
        Me.fldTextField2.ReadOnly = False
        '
        'DSDBM_MPT_TGI_TIMER
        '
        Me.DSDBM_MPT_TGI_TIMER.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_MPT_TGI_TIMER.Caption = "DSDBM_MPT_TGI_TIMER"
        resources.ApplyResources(Me.DSDBM_MPT_TGI_TIMER, "DSDBM_MPT_TGI_TIMER")
        Me.DSDBM_MPT_TGI_TIMER.ID = "DSDBM_MPT_TGI_TIMER"
        Me.DSDBM_MPT_TGI_TIMER.LabelWidthFactor = 0.75!
        Me.DSDBM_MPT_TGI_TIMER.Name = "DSDBM_MPT_TGI_TIMER"
        Me.DSDBM_MPT_TGI_TIMER.NavigatorStream = 1
        Me.DSDBM_MPT_TGI_TIMER.ReadOnly = False
        '
        'fldCheckboxField1
        '
        Me.fldCheckboxField1.AllowDrop = True
        Me.fldCheckboxField1.BackColor = System.Drawing.SystemColors.Control
        Me.fldCheckboxField1.Caption = "DSDBM_MPT_CAN_MAKE_SDM_CALLS"
        resources.ApplyResources(Me.fldCheckboxField1, "fldCheckboxField1")
        Me.fldCheckboxField1.ID = "DSDBM_MPT_CAN_MAKE_SDM_CALLS"
        Me.fldCheckboxField1.LabelWidthFactor = 0.75!
        Me.fldCheckboxField1.Name = "fldCheckboxField1"
        Me.fldCheckboxField1.NavigatorStream = 1
        Me.fldCheckboxField1.Value = CType(0, Short)
        '
        'fldCheckboxField2
        '
        Me.fldCheckboxField2.AllowDrop = True
        Me.fldCheckboxField2.BackColor = System.Drawing.SystemColors.Control
        Me.fldCheckboxField2.Caption = "DSDBM_MPT_TDP"
        resources.ApplyResources(Me.fldCheckboxField2, "fldCheckboxField2")
        Me.fldCheckboxField2.ID = "DSDBM_MPT_TDP"
        Me.fldCheckboxField2.LabelWidthFactor = 0.7!
        Me.fldCheckboxField2.Name = "fldCheckboxField2"
        Me.fldCheckboxField2.NavigatorStream = 1
        Me.fldCheckboxField2.Value = CType(0, Short)
        '
        'fldTextField3
        '
        Me.fldTextField3.BackColor = System.Drawing.SystemColors.Control
        Me.fldTextField3.Caption = "DSDBM_MPT_NUMBER_OF_TPD_RETRIES"
        resources.ApplyResources(Me.fldTextField3, "fldTextField3")
        Me.fldTextField3.ID = "DSDBM_MPT_NUMBER_OF_TPD_RETRIES"
        Me.fldTextField3.LabelWidthFactor = 0.7!
        Me.fldTextField3.Name = "fldTextField3"
        Me.fldTextField3.NavigatorStream = 1
        Me.fldTextField3.ReadOnly = False
        '
        'fldComboField1
        '
        Me.fldComboField1.AllowDrop = True
        Me.fldComboField1.BackColor = System.Drawing.SystemColors.Control
        Me.fldComboField1.Caption = "DSDBM_MPT_LEAD_IN_TONE"
        resources.ApplyResources(Me.fldComboField1, "fldComboField1")
        Me.fldComboField1.ID = "DSDBM_MPT_LEAD_IN_TONE"
        Me.fldComboField1.LabelWidthFactor = 0.7!
        Me.fldComboField1.Name = "fldComboField1"
        Me.fldComboField1.NavigatorStream = 1
        '
        'fldComboField2
        '
        Me.fldComboField2.AllowDrop = True
        Me.fldComboField2.BackColor = System.Drawing.SystemColors.Control
        Me.fldComboField2.Caption = "DSDBM_MPT_LEAD_OUT_TONE"
        resources.ApplyResources(Me.fldComboField2, "fldComboField2")
        Me.fldComboField2.ID = "DSDBM_MPT_LEAD_OUT_TONE"
        Me.fldComboField2.LabelWidthFactor = 0.7!
        Me.fldComboField2.Name = "fldComboField2"
        Me.fldComboField2.NavigatorStream = 1
        '
        'fldTextField4
        '
        Me.fldTextField4.BackColor = System.Drawing.SystemColors.Control
        Me.fldTextField4.Caption = "DSDBM_MPT_NETWORK_SYND_SEQUENCE_HEX"
        resources.ApplyResources(Me.fldTextField4, "fldTextField4")
        Me.fldTextField4.ID = "DSDBM_MPT_NETWORK_SYND_SEQUENCE_HEX"
        Me.fldTextField4.LabelWidthFactor = 0.7!
        Me.fldTextField4.Name = "fldTextField4"
        Me.fldTextField4.NavigatorStream = 1
        Me.fldTextField4.ReadOnly = False
        '
        'fldTextField5
        '
        Me.fldTextField5.BackColor = System.Drawing.SystemColors.Control
        Me.fldTextField5.Caption = "DSDBM_MPT_DCI_TIMER"
        resources.ApplyResources(Me.fldTextField5, "fldTextField5")
        Me.fldTextField5.ID = "DSDBM_MPT_DCI_TIMER"
        Me.fldTextField5.LabelWidthFactor = 0.7!
        Me.fldTextField5.Name = "fldTextField5"
        Me.fldTextField5.NavigatorStream = 1
        Me.fldTextField5.ReadOnly = False
        '
        'fldTextField6
        '
        Me.fldTextField6.BackColor = System.Drawing.SystemColors.Control
        Me.fldTextField6.Caption = "DSDBM_MPT_AWAIT_TIMER"
        resources.ApplyResources(Me.fldTextField6, "fldTextField6")
        Me.fldTextField6.ID = "DSDBM_MPT_AWAIT_TIMER"
        Me.fldTextField6.LabelWidthFactor = 0.7!
        Me.fldTextField6.Name = "fldTextField6"
        Me.fldTextField6.NavigatorStream = 1
        Me.fldTextField6.ReadOnly = False
        '
        'fldTextField7
        '
        Me.fldTextField7.BackColor = System.Drawing.SystemColors.Control
        Me.fldTextField7.Caption = "DSDBM_MPT_BWAIT_TIMER"
        resources.ApplyResources(Me.fldTextField7, "fldTextField7")
        Me.fldTextField7.ID = "DSDBM_MPT_BWAIT_TIMER"
        Me.fldTextField7.LabelWidthFactor = 0.7!
        Me.fldTextField7.Name = "fldTextField7"
        Me.fldTextField7.NavigatorStream = 1
        Me.fldTextField7.ReadOnly = False
        '
        'fldComboField3
        '
        Me.fldComboField3.AllowDrop = True
        Me.fldComboField3.BackColor = System.Drawing.SystemColors.Control
        Me.fldComboField3.Caption = "DSDBM_MPT_WAIT_ACK"
        resources.ApplyResources(Me.fldComboField3, "fldComboField3")
        Me.fldComboField3.ID = "DSDBM_MPT_WAIT_ACK"
        Me.fldComboField3.LabelWidthFactor = 0.7!
        Me.fldComboField3.Name = "fldComboField3"
        Me.fldComboField3.NavigatorStream = 1
        '
        'TabControl
        '
        resources.ApplyResources(Me.TabControl, "TabControl")
        Me.TabControl.Controls.Add(Me.TabPage1)
        Me.TabControl.Controls.Add(Me.TabPage2)
        Me.TabControl.Controls.Add(Me.TabPage3)
        Me.TabControl.Controls.Add(Me._dataAcqTab)
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.fldFrame1)
        Me.TabPage1.Controls.Add(Me.fldTextField2)
        Me.TabPage1.Controls.Add(Me.fldCheckboxField1)
        Me.TabPage1.Controls.Add(Me.DSDBM_MPT_TGI_TIMER)
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Name = "TabPage1"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.fldCheckboxField2)
        Me.TabPage2.Controls.Add(Me.fldComboField3)
        Me.TabPage2.Controls.Add(Me.fldTextField3)
        Me.TabPage2.Controls.Add(Me.fldTextField7)
        Me.TabPage2.Controls.Add(Me.fldComboField1)
        Me.TabPage2.Controls.Add(Me.fldTextField6)
        Me.TabPage2.Controls.Add(Me.fldComboField2)
        Me.TabPage2.Controls.Add(Me.fldTextField5)
        Me.TabPage2.Controls.Add(Me.fldTextField4)
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.Name = "TabPage2"
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage3.Controls.Add(Me.frameMPT)
        Me.TabPage3.Controls.Add(Me.frameCommon)
        resources.ApplyResources(Me.TabPage3, "TabPage3")
        Me.TabPage3.Name = "TabPage3"
        '
        'frameMPT
        '
        Me.frameMPT.Controls.Add(Me.DSDBM_MPT_AVL_MESSAGE_TYPE)
        Me.frameMPT.Controls.Add(Me.DSDBM_MPT_AVL_NPD_POLL)
        Me.frameMPT.Controls.Add(Me.DSDBM_MPT_AVL_STATUS_VALUE)
        Me.frameMPT.Controls.Add(Me.DSDBM_MPT_AVL_STATUS_POLL)
        Me.frameMPT.Controls.Add(Me.DSDBM_MPT_NPD_FOR_AVL_ONLY)
        resources.ApplyResources(Me.frameMPT, "frameMPT")
        Me.frameMPT.Name = "frameMPT"
        Me.frameMPT.TabStop = False
        '
        'DSDBM_MPT_AVL_MESSAGE_TYPE
        '
        Me.DSDBM_MPT_AVL_MESSAGE_TYPE.AllowDrop = True
        Me.DSDBM_MPT_AVL_MESSAGE_TYPE.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_MPT_AVL_MESSAGE_TYPE.Caption = "DSDBM_MPT_AVL_MESSAGE_TYPE"
        resources.ApplyResources(Me.DSDBM_MPT_AVL_MESSAGE_TYPE, "DSDBM_MPT_AVL_MESSAGE_TYPE")
        Me.DSDBM_MPT_AVL_MESSAGE_TYPE.ID = "DSDBM_MPT_AVL_MESSAGE_TYPE"
        Me.DSDBM_MPT_AVL_MESSAGE_TYPE.LabelWidthFactor = 0.55!
        Me.DSDBM_MPT_AVL_MESSAGE_TYPE.Name = "DSDBM_MPT_AVL_MESSAGE_TYPE"
        Me.DSDBM_MPT_AVL_MESSAGE_TYPE.NavigatorStream = 1
        '
        'DSDBM_MPT_AVL_NPD_POLL
        '
        Me.DSDBM_MPT_AVL_NPD_POLL.AllowDrop = True
        Me.DSDBM_MPT_AVL_NPD_POLL.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_MPT_AVL_NPD_POLL.Caption = "DSDBM_MPT_AVL_NPD_POLL"
        resources.ApplyResources(Me.DSDBM_MPT_AVL_NPD_POLL, "DSDBM_MPT_AVL_NPD_POLL")
        Me.DSDBM_MPT_AVL_NPD_POLL.ID = "DSDBM_MPT_AVL_NPD_POLL"
        Me.DSDBM_MPT_AVL_NPD_POLL.LabelWidthFactor = 0.55!
        Me.DSDBM_MPT_AVL_NPD_POLL.Name = "DSDBM_MPT_AVL_NPD_POLL"
        Me.DSDBM_MPT_AVL_NPD_POLL.NavigatorStream = 1
        Me.DSDBM_MPT_AVL_NPD_POLL.Value = CType(0, Short)
        '
        'DSDBM_MPT_AVL_STATUS_VALUE
        '
        Me.DSDBM_MPT_AVL_STATUS_VALUE.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_MPT_AVL_STATUS_VALUE.Caption = "DSDBM_MPT_AVL_STATUS_VALUE"
        resources.ApplyResources(Me.DSDBM_MPT_AVL_STATUS_VALUE, "DSDBM_MPT_AVL_STATUS_VALUE")
        Me.DSDBM_MPT_AVL_STATUS_VALUE.ID = "DSDBM_MPT_AVL_STATUS_VALUE"
        Me.DSDBM_MPT_AVL_STATUS_VALUE.LabelWidthFactor = 0.55!
        Me.DSDBM_MPT_AVL_STATUS_VALUE.Name = "DSDBM_MPT_AVL_STATUS_VALUE"
        Me.DSDBM_MPT_AVL_STATUS_VALUE.NavigatorStream = 1
        Me.DSDBM_MPT_AVL_STATUS_VALUE.ReadOnly = False
        '
        'DSDBM_MPT_AVL_STATUS_POLL
        '
        Me.DSDBM_MPT_AVL_STATUS_POLL.AllowDrop = True
        Me.DSDBM_MPT_AVL_STATUS_POLL.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_MPT_AVL_STATUS_POLL.Caption = "DSDBM_MPT_AVL_STATUS_POLL"
        resources.ApplyResources(Me.DSDBM_MPT_AVL_STATUS_POLL, "DSDBM_MPT_AVL_STATUS_POLL")
        Me.DSDBM_MPT_AVL_STATUS_POLL.ID = "DSDBM_MPT_AVL_STATUS_POLL"
        Me.DSDBM_MPT_AVL_STATUS_POLL.LabelWidthFactor = 0.55!
        Me.DSDBM_MPT_AVL_STATUS_POLL.Name = "DSDBM_MPT_AVL_STATUS_POLL"
        Me.DSDBM_MPT_AVL_STATUS_POLL.NavigatorStream = 1
        Me.DSDBM_MPT_AVL_STATUS_POLL.Value = CType(0, Short)
        '
        'DSDBM_MPT_NPD_FOR_AVL_ONLY
        '
        Me.DSDBM_MPT_NPD_FOR_AVL_ONLY.AllowDrop = True
        Me.DSDBM_MPT_NPD_FOR_AVL_ONLY.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_MPT_NPD_FOR_AVL_ONLY.Caption = "DSDBM_MPT_NPD_FOR_AVL_ONLY"
        resources.ApplyResources(Me.DSDBM_MPT_NPD_FOR_AVL_ONLY, "DSDBM_MPT_NPD_FOR_AVL_ONLY")
        Me.DSDBM_MPT_NPD_FOR_AVL_ONLY.ID = "DSDBM_MPT_NPD_FOR_AVL_ONLY"
        Me.DSDBM_MPT_NPD_FOR_AVL_ONLY.LabelWidthFactor = 0.55!
        Me.DSDBM_MPT_NPD_FOR_AVL_ONLY.Name = "DSDBM_MPT_NPD_FOR_AVL_ONLY"
        Me.DSDBM_MPT_NPD_FOR_AVL_ONLY.NavigatorStream = 1
        Me.DSDBM_MPT_NPD_FOR_AVL_ONLY.Value = CType(0, Short)
        '
        'frameCommon
        '
        Me.frameCommon.Controls.Add(Me.DSDBM_MPT_REPORT_TRIGGER_PROFILE_ID)
        Me.frameCommon.Controls.Add(Me.DSDBM_MPT_AVL_STARTUP_MESSAGE_PREFIX)
        Me.frameCommon.Controls.Add(Me.DSDBM_MPT_AVL_STARTUP_MESSAGE_IDENT)
        Me.frameCommon.Controls.Add(Me.DSDBM_MPT_AVL_SRC_PREFIX)
        Me.frameCommon.Controls.Add(Me.DSDBM_MPT_AVL_SRC_IDENT)
        Me.frameCommon.Controls.Add(Me.DSDBM_MPT_AVL_PREFIX)
        Me.frameCommon.Controls.Add(Me.DSDBM_MPT_AVL_IDENT)
        Me.frameCommon.Controls.Add(Me.DSDBM_MPT_AVL_SDM_POLL)
        Me.frameCommon.Controls.Add(Me.DSDBM_MPT_GPS_RETRY_ATTEMPTS)
        Me.frameCommon.Controls.Add(Me.DSDBM_MPT_GPS_ERROR_RETRY_PERIOD)
        resources.ApplyResources(Me.frameCommon, "frameCommon")
        Me.frameCommon.Name = "frameCommon"
        Me.frameCommon.TabStop = False
        '
        'DSDBM_MPT_REPORT_TRIGGER_PROFILE_ID
        '
        Me.DSDBM_MPT_REPORT_TRIGGER_PROFILE_ID.AllowDrop = True
        Me.DSDBM_MPT_REPORT_TRIGGER_PROFILE_ID.BackColor = System.Drawing.SystemColors.Control
        DirectCast(Me.DSDBM_MPT_REPORT_TRIGGER_PROFILE_ID, fldComboField).Caption = "DSDBM_MPT_REPORT_TRIGGER_PROFILE_ID"
        resources.ApplyResources(Me.DSDBM_MPT_REPORT_TRIGGER_PROFILE_ID, "DSDBM_MPT_REPORT_TRIGGER_PROFILE_ID")
        Me.DSDBM_MPT_REPORT_TRIGGER_PROFILE_ID.ID = "DSDBM_MPT_REPORT_TRIGGER_PROFILE_ID"
        Me.DSDBM_MPT_REPORT_TRIGGER_PROFILE_ID.LabelWidthFactor = 0.55!
        Me.DSDBM_MPT_REPORT_TRIGGER_PROFILE_ID.Name = "DSDBM_MPT_REPORT_TRIGGER_PROFILE_ID"
        Me.DSDBM_MPT_REPORT_TRIGGER_PROFILE_ID.NavigatorStream = 1
        '
        'DSDBM_MPT_AVL_STARTUP_MESSAGE_PREFIX
        '
        Me.DSDBM_MPT_AVL_STARTUP_MESSAGE_PREFIX.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_MPT_AVL_STARTUP_MESSAGE_PREFIX.Caption = "DSDBM_MPT_AVL_STARTUP_MESSAGE_PREFIX"
        resources.ApplyResources(Me.DSDBM_MPT_AVL_STARTUP_MESSAGE_PREFIX, "DSDBM_MPT_AVL_STARTUP_MESSAGE_PREFIX")
        Me.DSDBM_MPT_AVL_STARTUP_MESSAGE_PREFIX.ID = "DSDBM_MPT_AVL_STARTUP_MESSAGE_PREFIX"
        Me.DSDBM_MPT_AVL_STARTUP_MESSAGE_PREFIX.LabelWidthFactor = 0.55!
        Me.DSDBM_MPT_AVL_STARTUP_MESSAGE_PREFIX.Name = "DSDBM_MPT_AVL_STARTUP_MESSAGE_PREFIX"
        Me.DSDBM_MPT_AVL_STARTUP_MESSAGE_PREFIX.NavigatorStream = 1
        Me.DSDBM_MPT_AVL_STARTUP_MESSAGE_PREFIX.ReadOnly = False
        '
        'DSDBM_MPT_AVL_STARTUP_MESSAGE_IDENT
        '
        Me.DSDBM_MPT_AVL_STARTUP_MESSAGE_IDENT.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_MPT_AVL_STARTUP_MESSAGE_IDENT.Caption = "DSDBM_MPT_AVL_STARTUP_MESSAGE_IDENT"
        resources.ApplyResources(Me.DSDBM_MPT_AVL_STARTUP_MESSAGE_IDENT, "DSDBM_MPT_AVL_STARTUP_MESSAGE_IDENT")
        Me.DSDBM_MPT_AVL_STARTUP_MESSAGE_IDENT.ID = "DSDBM_MPT_AVL_STARTUP_MESSAGE_IDENT"
        Me.DSDBM_MPT_AVL_STARTUP_MESSAGE_IDENT.LabelWidthFactor = 0.55!
        Me.DSDBM_MPT_AVL_STARTUP_MESSAGE_IDENT.Name = "DSDBM_MPT_AVL_STARTUP_MESSAGE_IDENT"
        Me.DSDBM_MPT_AVL_STARTUP_MESSAGE_IDENT.NavigatorStream = 1
        Me.DSDBM_MPT_AVL_STARTUP_MESSAGE_IDENT.ReadOnly = False
        '
        'DSDBM_MPT_AVL_SRC_PREFIX
        '
        Me.DSDBM_MPT_AVL_SRC_PREFIX.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_MPT_AVL_SRC_PREFIX.Caption = "DSDBM_MPT_AVL_SRC_PREFIX"
        resources.ApplyResources(Me.DSDBM_MPT_AVL_SRC_PREFIX, "DSDBM_MPT_AVL_SRC_PREFIX")
        Me.DSDBM_MPT_AVL_SRC_PREFIX.ID = "DSDBM_MPT_AVL_SRC_PREFIX"
        Me.DSDBM_MPT_AVL_SRC_PREFIX.LabelWidthFactor = 0.55!
        Me.DSDBM_MPT_AVL_SRC_PREFIX.Name = "DSDBM_MPT_AVL_SRC_PREFIX"
        Me.DSDBM_MPT_AVL_SRC_PREFIX.NavigatorStream = 1
        Me.DSDBM_MPT_AVL_SRC_PREFIX.ReadOnly = False
        '
        'DSDBM_MPT_AVL_SRC_IDENT
        '
        Me.DSDBM_MPT_AVL_SRC_IDENT.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_MPT_AVL_SRC_IDENT.Caption = "DSDBM_MPT_AVL_SRC_IDENT"
        resources.ApplyResources(Me.DSDBM_MPT_AVL_SRC_IDENT, "DSDBM_MPT_AVL_SRC_IDENT")
        Me.DSDBM_MPT_AVL_SRC_IDENT.ID = "DSDBM_MPT_AVL_SRC_IDENT"
        Me.DSDBM_MPT_AVL_SRC_IDENT.LabelWidthFactor = 0.55!
        Me.DSDBM_MPT_AVL_SRC_IDENT.Name = "DSDBM_MPT_AVL_SRC_IDENT"
        Me.DSDBM_MPT_AVL_SRC_IDENT.NavigatorStream = 1
        Me.DSDBM_MPT_AVL_SRC_IDENT.ReadOnly = False
        '
        'DSDBM_MPT_AVL_PREFIX
        '
        Me.DSDBM_MPT_AVL_PREFIX.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_MPT_AVL_PREFIX.Caption = "DSDBM_MPT_AVL_PREFIX"
        resources.ApplyResources(Me.DSDBM_MPT_AVL_PREFIX, "DSDBM_MPT_AVL_PREFIX")
        Me.DSDBM_MPT_AVL_PREFIX.ID = "DSDBM_MPT_AVL_PREFIX"
        Me.DSDBM_MPT_AVL_PREFIX.LabelWidthFactor = 0.55!
        Me.DSDBM_MPT_AVL_PREFIX.Name = "DSDBM_MPT_AVL_PREFIX"
        Me.DSDBM_MPT_AVL_PREFIX.NavigatorStream = 1
        Me.DSDBM_MPT_AVL_PREFIX.ReadOnly = False
        '
        'DSDBM_MPT_AVL_IDENT
        '
        Me.DSDBM_MPT_AVL_IDENT.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_MPT_AVL_IDENT.Caption = "DSDBM_MPT_AVL_IDENT"
        resources.ApplyResources(Me.DSDBM_MPT_AVL_IDENT, "DSDBM_MPT_AVL_IDENT")
        Me.DSDBM_MPT_AVL_IDENT.ID = "DSDBM_MPT_AVL_IDENT"
        Me.DSDBM_MPT_AVL_IDENT.LabelWidthFactor = 0.55!
        Me.DSDBM_MPT_AVL_IDENT.Name = "DSDBM_MPT_AVL_IDENT"
        Me.DSDBM_MPT_AVL_IDENT.NavigatorStream = 1
        Me.DSDBM_MPT_AVL_IDENT.ReadOnly = False
        '
        'DSDBM_MPT_AVL_SDM_POLL
        '
        Me.DSDBM_MPT_AVL_SDM_POLL.AllowDrop = True
        Me.DSDBM_MPT_AVL_SDM_POLL.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_MPT_AVL_SDM_POLL.Caption = "DSDBM_MPT_AVL_SDM_POLL"
        resources.ApplyResources(Me.DSDBM_MPT_AVL_SDM_POLL, "DSDBM_MPT_AVL_SDM_POLL")
        Me.DSDBM_MPT_AVL_SDM_POLL.ID = "DSDBM_MPT_AVL_SDM_POLL"
        Me.DSDBM_MPT_AVL_SDM_POLL.LabelWidthFactor = 0.55!
        Me.DSDBM_MPT_AVL_SDM_POLL.Name = "DSDBM_MPT_AVL_SDM_POLL"
        Me.DSDBM_MPT_AVL_SDM_POLL.NavigatorStream = 1
        Me.DSDBM_MPT_AVL_SDM_POLL.Value = CType(0, Short)
        '
        'DSDBM_MPT_GPS_RETRY_ATTEMPTS
        '
        Me.DSDBM_MPT_GPS_RETRY_ATTEMPTS.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_MPT_GPS_RETRY_ATTEMPTS.Caption = "DSDBM_MPT_GPS_RETRY_ATTEMPTS"
        resources.ApplyResources(Me.DSDBM_MPT_GPS_RETRY_ATTEMPTS, "DSDBM_MPT_GPS_RETRY_ATTEMPTS")
        Me.DSDBM_MPT_GPS_RETRY_ATTEMPTS.ID = "DSDBM_MPT_GPS_RETRY_ATTEMPTS"
        Me.DSDBM_MPT_GPS_RETRY_ATTEMPTS.LabelWidthFactor = 0.55!
        Me.DSDBM_MPT_GPS_RETRY_ATTEMPTS.Name = "DSDBM_MPT_GPS_RETRY_ATTEMPTS"
        Me.DSDBM_MPT_GPS_RETRY_ATTEMPTS.NavigatorStream = 1
        Me.DSDBM_MPT_GPS_RETRY_ATTEMPTS.ReadOnly = False
        '
        'DSDBM_MPT_GPS_ERROR_RETRY_PERIOD
        '
        Me.DSDBM_MPT_GPS_ERROR_RETRY_PERIOD.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_MPT_GPS_ERROR_RETRY_PERIOD.Caption = "DSDBM_MPT_GPS_ERROR_RETRY_PERIOD"
        resources.ApplyResources(Me.DSDBM_MPT_GPS_ERROR_RETRY_PERIOD, "DSDBM_MPT_GPS_ERROR_RETRY_PERIOD")
        Me.DSDBM_MPT_GPS_ERROR_RETRY_PERIOD.ID = "DSDBM_MPT_GPS_ERROR_RETRY_PERIOD"
        Me.DSDBM_MPT_GPS_ERROR_RETRY_PERIOD.LabelWidthFactor = 0.55!
        Me.DSDBM_MPT_GPS_ERROR_RETRY_PERIOD.Name = "DSDBM_MPT_GPS_ERROR_RETRY_PERIOD"
        Me.DSDBM_MPT_GPS_ERROR_RETRY_PERIOD.NavigatorStream = 1
        Me.DSDBM_MPT_GPS_ERROR_RETRY_PERIOD.ReadOnly = False
        '
        '_dataAcqTab
        '
        Me._dataAcqTab.BackColor = System.Drawing.SystemColors.Control
        Me._dataAcqTab.Controls.Add(Me._dataAcqFrame)
        resources.ApplyResources(Me._dataAcqTab, "_dataAcqTab")
        Me._dataAcqTab.Name = "_dataAcqTab"
        '
        '_dataAcqFrame
        '
        Me._dataAcqFrame.Controls.Add(Me.DSDBM_MPT_DATA_ACQUISITION_PROFILE_ID)
        Me._dataAcqFrame.Controls.Add(Me.DSDBM_MPT_DATA_ACQUISITION_DEST_IDENT)
        Me._dataAcqFrame.Controls.Add(Me.DSDBM_MPT_DATA_ACQUISITION_DEST_PREFIX)
        resources.ApplyResources(Me._dataAcqFrame, "_dataAcqFrame")
        Me._dataAcqFrame.Name = "_dataAcqFrame"
        Me._dataAcqFrame.TabStop = False
        '
        'DSDBM_MPT_DATA_ACQUISITION_PROFILE_ID
        '
        Me.DSDBM_MPT_DATA_ACQUISITION_PROFILE_ID.AllowDrop = True
        Me.DSDBM_MPT_DATA_ACQUISITION_PROFILE_ID.BackColor = System.Drawing.SystemColors.Control
        DirectCast(Me.DSDBM_MPT_DATA_ACQUISITION_PROFILE_ID, fldComboField).Caption = "DSDBM_MPT_DATA_ACQUISITION_PROFILE_ID"
        resources.ApplyResources(Me.DSDBM_MPT_DATA_ACQUISITION_PROFILE_ID, "DSDBM_MPT_DATA_ACQUISITION_PROFILE_ID")
        Me.DSDBM_MPT_DATA_ACQUISITION_PROFILE_ID.ID = "DSDBM_MPT_DATA_ACQUISITION_PROFILE_ID"
        Me.DSDBM_MPT_DATA_ACQUISITION_PROFILE_ID.LabelWidthFactor = 0.65!
        Me.DSDBM_MPT_DATA_ACQUISITION_PROFILE_ID.Name = "DSDBM_MPT_DATA_ACQUISITION_PROFILE_ID"
        Me.DSDBM_MPT_DATA_ACQUISITION_PROFILE_ID.NavigatorStream = 1
        '
        'DSDBM_MPT_DATA_ACQUISITION_DEST_IDENT
        '
        Me.DSDBM_MPT_DATA_ACQUISITION_DEST_IDENT.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_MPT_DATA_ACQUISITION_DEST_IDENT.Caption = "DSDBM_MPT_DATA_ACQUISITION_DEST_IDENT"
        resources.ApplyResources(Me.DSDBM_MPT_DATA_ACQUISITION_DEST_IDENT, "DSDBM_MPT_DATA_ACQUISITION_DEST_IDENT")
        Me.DSDBM_MPT_DATA_ACQUISITION_DEST_IDENT.ID = "DSDBM_MPT_DATA_ACQUISITION_DEST_IDENT"
        Me.DSDBM_MPT_DATA_ACQUISITION_DEST_IDENT.LabelWidthFactor = 0.65!
        Me.DSDBM_MPT_DATA_ACQUISITION_DEST_IDENT.Name = "DSDBM_MPT_DATA_ACQUISITION_DEST_IDENT"
        Me.DSDBM_MPT_DATA_ACQUISITION_DEST_IDENT.NavigatorStream = 1
        Me.DSDBM_MPT_DATA_ACQUISITION_DEST_IDENT.ReadOnly = False
        '
        'DSDBM_MPT_DATA_ACQUISITION_DEST_PREFIX
        '
        Me.DSDBM_MPT_DATA_ACQUISITION_DEST_PREFIX.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_MPT_DATA_ACQUISITION_DEST_PREFIX.Caption = "DSDBM_MPT_DATA_ACQUISITION_DEST_PREFIX"
        resources.ApplyResources(Me.DSDBM_MPT_DATA_ACQUISITION_DEST_PREFIX, "DSDBM_MPT_DATA_ACQUISITION_DEST_PREFIX")
        Me.DSDBM_MPT_DATA_ACQUISITION_DEST_PREFIX.ID = "DSDBM_MPT_DATA_ACQUISITION_DEST_PREFIX"
        Me.DSDBM_MPT_DATA_ACQUISITION_DEST_PREFIX.LabelWidthFactor = 0.65!
        Me.DSDBM_MPT_DATA_ACQUISITION_DEST_PREFIX.Name = "DSDBM_MPT_DATA_ACQUISITION_DEST_PREFIX"
        Me.DSDBM_MPT_DATA_ACQUISITION_DEST_PREFIX.NavigatorStream = 1
        Me.DSDBM_MPT_DATA_ACQUISITION_DEST_PREFIX.ReadOnly = False
        '
        'usrctlTriModeDataParams
        '
        Me.Controls.Add(Me.TabControl)
        Me.Controls.Add(Me.fldPageNavigator1)
        Me.Name = "usrctlTriModeDataParams"
        resources.ApplyResources(Me, "$this")
        Me.Controls.SetChildIndex(Me.fldPageNavigator1, 0)
        Me.Controls.SetChildIndex(Me.TabControl, 0)
        Me.fldFrame1.ResumeLayout(False)
        Me.TabControl.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.frameMPT.ResumeLayout(False)
        Me.frameCommon.ResumeLayout(False)
        Me._dataAcqTab.ResumeLayout(False)
        Me._dataAcqFrame.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Private WithEvents DSDBM_MPT_GPS_ERROR_RETRY_PERIOD As fldTextField
    Private WithEvents DSDBM_MPT_GPS_RETRY_ATTEMPTS As fldTextField
    Private WithEvents DSDBM_MPT_AVL_PREFIX As fldTextField
    Private WithEvents DSDBM_MPT_AVL_IDENT As fldTextField
    Private WithEvents DSDBM_MPT_AVL_SDM_POLL As fldCheckboxField
    Private WithEvents DSDBM_MPT_AVL_NPD_POLL As fldCheckboxField
    Private WithEvents DSDBM_MPT_AVL_STATUS_VALUE As fldTextField
    Private WithEvents DSDBM_MPT_AVL_STATUS_POLL As fldCheckboxField
    Private WithEvents DSDBM_MPT_NPD_FOR_AVL_ONLY As fldCheckboxField
    Private WithEvents frameCommon As fldFrame
    Private WithEvents frameMPT As fldFrame
    Private WithEvents DSDBM_MPT_AVL_MESSAGE_TYPE As fldComboField
    Private WithEvents DSDBM_MPT_AVL_SRC_PREFIX As fldTextField
    Private WithEvents DSDBM_MPT_AVL_SRC_IDENT As fldTextField
    Private WithEvents DSDBM_MPT_AVL_STARTUP_MESSAGE_PREFIX As fldTextField
    Private WithEvents DSDBM_MPT_AVL_STARTUP_MESSAGE_IDENT As fldTextField
    Private WithEvents DSDBM_MPT_REPORT_TRIGGER_PROFILE_ID As fldIdTrackerField
    Friend WithEvents _dataAcqTab As System.Windows.Forms.TabPage
    Private WithEvents _dataAcqFrame As fldFrame
    Private WithEvents DSDBM_MPT_DATA_ACQUISITION_PROFILE_ID As fldIdTrackerField
    Private WithEvents DSDBM_MPT_DATA_ACQUISITION_DEST_IDENT As fldTextField
    Private WithEvents DSDBM_MPT_DATA_ACQUISITION_DEST_PREFIX As fldTextField

End Class
End Namespace
