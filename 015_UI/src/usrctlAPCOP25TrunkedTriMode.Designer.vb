Namespace UI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrctlAPCOP25TrunkedTriMode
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
    Private WithEvents TabControl As System.Windows.Forms.TabControl
    Private WithEvents TabPage0 As System.Windows.Forms.TabPage
    Private WithEvents fldFrame4 As UI.fldFrame
    Private WithEvents DSDBM_APCO_TRUNKED_INDICATE_SITE_TRUNKING As UI.fldCheckboxField
    Private WithEvents DSDBM_APCO_TRUNKED_SITE_ALIAS As UI.fldCheckboxField
    Private WithEvents DSDBM_APCO_TRUNKED_SITE_LIST_ID As UI.fldIdTrackerField
    Private WithEvents fldFrame3 As UI.fldFrame
    Private WithEvents fldTextField2 As UI.fldTextField
    Private WithEvents fldFrame2 As UI.fldFrame
    Private WithEvents DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL As UI.fldIdTrackerField
    Private WithEvents DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE As UI.fldIdTrackerField
    Private WithEvents fldFrame1 As UI.fldFrame
    Private WithEvents DSDBM_ANTI_CLONING_ENABLED As UI.fldCheckboxField
    Private WithEvents fldTextField3 As UI.fldTextField
    Private WithEvents fldIdTrackerField2 As UI.fldIdTrackerFieldLegacy
    Private WithEvents fldTextField1 As UI.fldTextField
    Private WithEvents fldComboField2 As UI.fldComboField
    Private WithEvents fldComboField1 As UI.fldComboField
    Private WithEvents TabPage1 As System.Windows.Forms.TabPage
    Private WithEvents fldTrunkChannels9000 As UI.fldGridField
    Private WithEvents TabPage3 As System.Windows.Forms.TabPage
    Private WithEvents fldFrame5 As UI.fldFrame
    Private WithEvents DSDBM_APCO_TRUNKED_HUNT_DESENSE_TIMER As UI.fldTextField
    Private WithEvents fldComboField3 As UI.fldComboField
    Private WithEvents fldTextField4 As UI.fldTextField
    Private WithEvents TabPage4 As System.Windows.Forms.TabPage
    Private WithEvents fldFrame6 As UI.fldFrame
    Private WithEvents DSDBM_APCO_TRUNKED_RESP_PENDING_TIME As UI.fldTextField
    Private WithEvents DSDBM_APCO_TRUNKED_BUSY_UPDATE_TIME As UI.fldTextField
    Private WithEvents DSDBM_APCO_TRUNKED_QUICK_FADE_PROTECT As UI.fldTextField
    Private WithEvents DSDBM_APCO_TRUNKED_FORCE_UNMUTE_TIME As UI.fldTextField
    Private WithEvents DSDBM_APCO_TRUNKED_ISP_SEQUENCE_LENGTH As UI.fldTextField
    Private WithEvents TabPage5 As System.Windows.Forms.TabPage
    Private WithEvents fldFrame7 As UI.fldFrame
    Private WithEvents DSDBM_NETWORK_SNDCP_CONTEXT_ACTIVATION_WAIT_TIME As UI.fldTextField
    Private WithEvents DSDBM_NETWORK_SNDCP_VERSION As UI.fldComboField
    Private WithEvents DSDBM_NETWORK_SU_CAI_IP_ADDRESS_ALLOCATION As UI.fldComboField
    Private WithEvents fldCheckboxField1 As UI.fldCheckboxField
    Private WithEvents TabPage6 As System.Windows.Forms.TabPage
    Private WithEvents fldFrame9 As UI.fldFrame
    Private WithEvents DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_SUPERGROUP_ENCRYPT_LABEL As UI.fldIdTrackerFieldLegacy
    Private WithEvents DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_MODEMode As UI.fldComboField
    Private WithEvents fldFrame8 As UI.fldFrame
    Private WithEvents DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_DYNAMIC_ENCRYPT_LABEL As UI.fldIdTrackerFieldLegacy
    Private WithEvents DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_MODE As UI.fldComboField
    Private WithEvents TabPage7 As System.Windows.Forms.TabPage
    Private WithEvents fldFrame10 As UI.fldFrame
    Private WithEvents fldCPNav As UI.fldPageNavigator
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough(), System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(usrctlAPCOP25TrunkedTriMode))
        Me.TabControl = New System.Windows.Forms.TabControl
        Me.TabPage0 = New System.Windows.Forms.TabPage
        Me.fldFrame4 = New UI.fldFrame
        Me.DSDBM_APCO_TRUNKED_INDICATE_SITE_TRUNKING = New UI.fldCheckboxField
        Me.DSDBM_APCO_TRUNKED_SITE_ALIAS = New UI.fldCheckboxField
        Me.DSDBM_APCO_TRUNKED_SITE_LIST_ID = New UI.fldIdTrackerField
        Me.fldFrame3 = New UI.fldFrame
        Me.fldTextField2 = New UI.fldTextField
        Me.fldFrame2 = New UI.fldFrame
        Me.DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL = New UI.fldIdTrackerField
        Me.DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE = New UI.fldIdTrackerField
        Me.fldFrame1 = New UI.fldFrame
        Me.DSDBM_ANTI_CLONING_ENABLED = New UI.fldCheckboxField
        Me.fldTextField3 = New UI.fldTextField
        Me.fldIdTrackerField2 = New UI.fldIdTrackerFieldLegacy
        Me.fldTextField1 = New UI.fldTextField
        Me.fldComboField2 = New UI.fldComboField
        Me.fldComboField1 = New UI.fldComboField
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.fldTrunkChannels9000 = New UI.fldGridField
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.fldFrame5 = New UI.fldFrame
        Me.DSDBM_APCO_TRUNKED_ADAPTIVE_HUNT_THRESHOLD = New UI.fldTextField
        Me.DSDBM_APCO_TRUNKED_HUNT_SUSPENSION_THRESHOLD = New UI.fldTextField
        Me.DSDBM_APCO_TRUNKED_HUNT_TRAFFIC_HOLDOFF_TIME = New UI.fldTextField
        Me.DSDBM_APCO_TRUNKED_HUNT_THRESHOLD = New UI.fldTextField
        Me.DSDBM_APCO_TRUNKED_HUNT_PERIOD = New UI.fldTextField
        Me.DSDBM_APCO_TRUNKED_HUNT_DESENSE_TIMER = New UI.fldTextField
        Me.fldComboField3 = New UI.fldComboField
        Me.fldTextField4 = New UI.fldTextField
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.fldFrame6 = New UI.fldFrame
        Me.DSDBM_APCO_TRUNKED_ALTERNATE_NAC_HEX = New UI.fldTextField
        Me.DSDBM_APCO_TRUNKED_ALLOW_ALTERNATE_NAC = New UI.fldCheckboxField
        Me.DSDBM_APCO_TRUNKED_PREAMBLE_LENGTH = New UI.fldTextField
        Me.DSDBM_APCO_TRUNKED_RESP_PENDING_TIME = New UI.fldTextField
        Me.DSDBM_APCO_TRUNKED_BUSY_UPDATE_TIME = New UI.fldTextField
        Me.DSDBM_APCO_TRUNKED_QUICK_FADE_PROTECT = New UI.fldTextField
        Me.DSDBM_APCO_TRUNKED_FORCE_UNMUTE_TIME = New UI.fldTextField
        Me.DSDBM_APCO_TRUNKED_ISP_SEQUENCE_LENGTH = New UI.fldTextField
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.fldFrame7 = New UI.fldFrame
        Me.FldIpAddressField1 = New UI.fldIpAddressField
        Me.DSDBM_NETWORK_SNDCP_CONTEXT_ACTIVATION_WAIT_TIME = New UI.fldTextField
        Me.DSDBM_NETWORK_SNDCP_VERSION = New UI.fldComboField
        Me.DSDBM_NETWORK_SU_CAI_IP_ADDRESS_ALLOCATION = New UI.fldComboField
        Me.fldCheckboxField1 = New UI.fldCheckboxField
        Me.TabPage6 = New System.Windows.Forms.TabPage
        Me.fldFrame9 = New UI.fldFrame
        Me.DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_SUPERGROUP_ENCRYPT_LABEL = New UI.fldIdTrackerFieldLegacy
        Me.DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_MODEMode = New UI.fldComboField
        Me.fldFrame8 = New UI.fldFrame
        Me.DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_DYNAMIC_ENCRYPT_LABEL = New UI.fldIdTrackerFieldLegacy
        Me.DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_MODE = New UI.fldComboField
        Me.TabPage7 = New System.Windows.Forms.TabPage
        Me.fldFrame10 = New UI.fldFrame
        Me.DSDBM_NETWORK_APCO_PHONE_CALL = New UI.fldComboField
        Me.DSDBM_NETWORK_APCO_PHONE_CALL_OVERDIAL_ENABLE = New UI.fldCheckboxField
        Me.DSDBM_NETWORK_APCO_PHONE_CALLLIST_LABEL = New UI.fldIdTrackerFieldLegacy
        Me.fldCPNav = New UI.fldPageNavigator
        Me._controlChannelsFrame = New UI.fldFrame
        Me.DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LIST_ID = New UI.fldIdTrackerField
        Me.TabControl.SuspendLayout()
        Me.TabPage0.SuspendLayout()
        Me.fldFrame4.SuspendLayout()
        Me.fldFrame3.SuspendLayout()
        Me.fldFrame2.SuspendLayout()
        Me.fldFrame1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.fldFrame5.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.fldFrame6.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.fldFrame7.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.fldFrame9.SuspendLayout()
        Me.fldFrame8.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.fldFrame10.SuspendLayout()
        Me._controlChannelsFrame.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl
        '
        resources.ApplyResources(Me.TabControl, "TabControl")
        Me.TabControl.Controls.Add(Me.TabPage0)
        Me.TabControl.Controls.Add(Me.TabPage1)
        Me.TabControl.Controls.Add(Me.TabPage3)
        Me.TabControl.Controls.Add(Me.TabPage4)
        Me.TabControl.Controls.Add(Me.TabPage5)
        Me.TabControl.Controls.Add(Me.TabPage6)
        Me.TabControl.Controls.Add(Me.TabPage7)
        Me.TabControl.Multiline = True
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedIndex = 0
        Me.TabControl.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        '
        'TabPage0
        '
        Me.TabPage0.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage0.Controls.Add(Me._controlChannelsFrame)
        Me.TabPage0.Controls.Add(Me.fldFrame4)
        Me.TabPage0.Controls.Add(Me.fldFrame3)
        Me.TabPage0.Controls.Add(Me.fldFrame2)
        Me.TabPage0.Controls.Add(Me.fldFrame1)
        resources.ApplyResources(Me.TabPage0, "TabPage0")
        Me.TabPage0.Name = "TabPage0"
        '
        'fldFrame4
        '
        Me.fldFrame4.Controls.Add(Me.DSDBM_APCO_TRUNKED_INDICATE_SITE_TRUNKING)
        Me.fldFrame4.Controls.Add(Me.DSDBM_APCO_TRUNKED_SITE_ALIAS)
        Me.fldFrame4.Controls.Add(Me.DSDBM_APCO_TRUNKED_SITE_LIST_ID)
        resources.ApplyResources(Me.fldFrame4, "fldFrame4")
        Me.fldFrame4.Name = "fldFrame4"
        Me.fldFrame4.TabStop = False
        '
        'DSDBM_APCO_TRUNKED_INDICATE_SITE_TRUNKING
        '
        Me.DSDBM_APCO_TRUNKED_INDICATE_SITE_TRUNKING.AllowDrop = True
        Me.DSDBM_APCO_TRUNKED_INDICATE_SITE_TRUNKING.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_APCO_TRUNKED_INDICATE_SITE_TRUNKING.Caption = "DSDBM_APCO_TRUNKED_INDICATE_SITE_TRUNKING"
        resources.ApplyResources(Me.DSDBM_APCO_TRUNKED_INDICATE_SITE_TRUNKING, "DSDBM_APCO_TRUNKED_INDICATE_SITE_TRUNKING")
        Me.DSDBM_APCO_TRUNKED_INDICATE_SITE_TRUNKING.ID = "DSDBM_APCO_TRUNKED_INDICATE_SITE_TRUNKING"
        Me.DSDBM_APCO_TRUNKED_INDICATE_SITE_TRUNKING.LabelWidthFactor = 0.5
        Me.DSDBM_APCO_TRUNKED_INDICATE_SITE_TRUNKING.Name = "DSDBM_APCO_TRUNKED_INDICATE_SITE_TRUNKING"
        Me.DSDBM_APCO_TRUNKED_INDICATE_SITE_TRUNKING.NavigatorStream = 1
        Me.DSDBM_APCO_TRUNKED_INDICATE_SITE_TRUNKING.Value = 0
        '
        'DSDBM_APCO_TRUNKED_SITE_ALIAS
        '
        Me.DSDBM_APCO_TRUNKED_SITE_ALIAS.AllowDrop = True
        Me.DSDBM_APCO_TRUNKED_SITE_ALIAS.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_APCO_TRUNKED_SITE_ALIAS.Caption = "Site Id Alias"
        resources.ApplyResources(Me.DSDBM_APCO_TRUNKED_SITE_ALIAS, "DSDBM_APCO_TRUNKED_SITE_ALIAS")
        Me.DSDBM_APCO_TRUNKED_SITE_ALIAS.ID = "DSDBM_APCO_TRUNKED_SITE_ALIAS"
        Me.DSDBM_APCO_TRUNKED_SITE_ALIAS.LabelWidthFactor = 0.5
        Me.DSDBM_APCO_TRUNKED_SITE_ALIAS.Name = "DSDBM_APCO_TRUNKED_SITE_ALIAS"
        Me.DSDBM_APCO_TRUNKED_SITE_ALIAS.NavigatorStream = 1
        Me.DSDBM_APCO_TRUNKED_SITE_ALIAS.Value = 0
        '
        'DSDBM_APCO_TRUNKED_SITE_LIST_ID
        '
        Me.DSDBM_APCO_TRUNKED_SITE_LIST_ID.AllowDrop = True
        Me.DSDBM_APCO_TRUNKED_SITE_LIST_ID.BackColor = System.Drawing.SystemColors.Control
        CType(Me.DSDBM_APCO_TRUNKED_SITE_LIST_ID, UI.fldComboField).Caption = "DSDBM_APCO_TRUNKED_SITE_LIST_ID"
        resources.ApplyResources(Me.DSDBM_APCO_TRUNKED_SITE_LIST_ID, "DSDBM_APCO_TRUNKED_SITE_LIST_ID")
        Me.DSDBM_APCO_TRUNKED_SITE_LIST_ID.ID = "DSDBM_APCO_TRUNKED_SITE_LIST_ID"
        Me.DSDBM_APCO_TRUNKED_SITE_LIST_ID.LabelWidthFactor = 0.5
        Me.DSDBM_APCO_TRUNKED_SITE_LIST_ID.Name = "DSDBM_APCO_TRUNKED_SITE_LIST_ID"
        Me.DSDBM_APCO_TRUNKED_SITE_LIST_ID.NavigatorStream = 1
        '
        'fldFrame3
        '
        Me.fldFrame3.Controls.Add(Me.fldTextField2)
        resources.ApplyResources(Me.fldFrame3, "fldFrame3")
        Me.fldFrame3.Name = "fldFrame3"
        Me.fldFrame3.TabStop = False
        '
        'fldTextField2
        '
        Me.fldTextField2.BackColor = System.Drawing.SystemColors.Control
        Me.fldTextField2.Caption = "DSDBM_APCO_TRUNKED_GO_INTO_FALLBACK"
        resources.ApplyResources(Me.fldTextField2, "fldTextField2")
        Me.fldTextField2.ID = "DSDBM_APCO_TRUNKED_GO_INTO_FALLBACK"
        Me.fldTextField2.LabelWidthFactor = 0.5
        Me.fldTextField2.Name = "fldTextField2"
        Me.fldTextField2.NavigatorStream = 1
        Me.fldTextField2.ReadOnly = False
        '
        'fldFrame2
        '
        Me.fldFrame2.Controls.Add(Me.DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL)
        Me.fldFrame2.Controls.Add(Me.DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE)
        resources.ApplyResources(Me.fldFrame2, "fldFrame2")
        Me.fldFrame2.Name = "fldFrame2"
        Me.fldFrame2.TabStop = False
        '
        'DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL
        '
        Me.DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL.AllowDrop = True
        Me.DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL.BackColor = System.Drawing.SystemColors.Control
        CType(Me.DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL, UI.fldComboField).Caption = "Channel"
        resources.ApplyResources(Me.DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL, "DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL")
        Me.DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL.ID = "DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL"
        Me.DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL.LabelWidthFactor = 0.5
        Me.DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL.Name = "DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL"
        Me.DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL.NavigatorStream = 1
        '
        'DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE
        '
        Me.DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE.AllowDrop = True
        Me.DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE.BackColor = System.Drawing.SystemColors.Control
        CType(Me.DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE, UI.fldComboField).Caption = "Zone"
        resources.ApplyResources(Me.DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE, "DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE")
        Me.DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE.ID = "DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE"
        Me.DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE.LabelWidthFactor = 0.5
        Me.DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE.Name = "DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE"
        Me.DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE.NavigatorStream = 1
        '
        'fldFrame1
        '
        Me.fldFrame1.Controls.Add(Me.DSDBM_ANTI_CLONING_ENABLED)
        Me.fldFrame1.Controls.Add(Me.fldTextField3)
        Me.fldFrame1.Controls.Add(Me.fldIdTrackerField2)
        Me.fldFrame1.Controls.Add(Me.fldTextField1)
        Me.fldFrame1.Controls.Add(Me.fldComboField2)
        Me.fldFrame1.Controls.Add(Me.fldComboField1)
        resources.ApplyResources(Me.fldFrame1, "fldFrame1")
        Me.fldFrame1.Name = "fldFrame1"
        Me.fldFrame1.TabStop = False
        '
        'DSDBM_ANTI_CLONING_ENABLED
        '
        Me.DSDBM_ANTI_CLONING_ENABLED.AllowDrop = True
        Me.DSDBM_ANTI_CLONING_ENABLED.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_ANTI_CLONING_ENABLED.Caption = "DSDBM_ANTI_CLONING_ENABLED"
        resources.ApplyResources(Me.DSDBM_ANTI_CLONING_ENABLED, "DSDBM_ANTI_CLONING_ENABLED")
        Me.DSDBM_ANTI_CLONING_ENABLED.ID = "DSDBM_ANTI_CLONING_ENABLED"
        Me.DSDBM_ANTI_CLONING_ENABLED.LabelWidthFactor = 0.5
        Me.DSDBM_ANTI_CLONING_ENABLED.Name = "DSDBM_ANTI_CLONING_ENABLED"
        Me.DSDBM_ANTI_CLONING_ENABLED.NavigatorStream = 1
        Me.DSDBM_ANTI_CLONING_ENABLED.Value = 0
        '
        'fldTextField3
        '
        Me.fldTextField3.BackColor = System.Drawing.SystemColors.Control
        Me.fldTextField3.Caption = "DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX"
        resources.ApplyResources(Me.fldTextField3, "fldTextField3")
        Me.fldTextField3.ID = "DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX"
        Me.fldTextField3.LabelWidthFactor = 0.5
        Me.fldTextField3.Name = "fldTextField3"
        Me.fldTextField3.NavigatorStream = 1
        Me.fldTextField3.ReadOnly = False
        '
        'fldIdTrackerField2
        '
        Me.fldIdTrackerField2.AllowDrop = True
        Me.fldIdTrackerField2.BackColor = System.Drawing.SystemColors.Control
        Me.fldIdTrackerField2.Caption = "DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX"
        resources.ApplyResources(Me.fldIdTrackerField2, "fldIdTrackerField2")
        Me.fldIdTrackerField2.ID = "DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX"
        Me.fldIdTrackerField2.LabelWidthFactor = 0.5
        Me.fldIdTrackerField2.Name = "fldIdTrackerField2"
        Me.fldIdTrackerField2.NavigatorStream = 1
        '
        'fldTextField1
        '
        Me.fldTextField1.BackColor = System.Drawing.SystemColors.Control
        Me.fldTextField1.Caption = "DSDBM_APCO_TRUNKED_ANNOUNCEMENT_GROUP_ID_HEX"
        resources.ApplyResources(Me.fldTextField1, "fldTextField1")
        Me.fldTextField1.ID = "DSDBM_APCO_TRUNKED_ANNOUNCEMENT_GROUP_ID_HEX"
        Me.fldTextField1.LabelWidthFactor = 0.5
        Me.fldTextField1.Name = "fldTextField1"
        Me.fldTextField1.NavigatorStream = 1
        Me.fldTextField1.ReadOnly = False
        '
        'fldComboField2
        '
        Me.fldComboField2.AllowDrop = True
        Me.fldComboField2.BackColor = System.Drawing.SystemColors.Control
        Me.fldComboField2.Caption = "DSDBM_APCO_TRUNKED_POWER_LEVEL"
        resources.ApplyResources(Me.fldComboField2, "fldComboField2")
        Me.fldComboField2.ID = "DSDBM_APCO_TRUNKED_POWER_LEVEL"
        Me.fldComboField2.LabelWidthFactor = 0.5
        Me.fldComboField2.Name = "fldComboField2"
        Me.fldComboField2.NavigatorStream = 1
        '
        'fldComboField1
        '
        Me.fldComboField1.AllowDrop = True
        Me.fldComboField1.BackColor = System.Drawing.SystemColors.Control
        Me.fldComboField1.Caption = "DSDBM_APCO_TRUNKED_MODULATION_TYPE"
        resources.ApplyResources(Me.fldComboField1, "fldComboField1")
        Me.fldComboField1.ID = "DSDBM_APCO_TRUNKED_MODULATION_TYPE"
        Me.fldComboField1.LabelWidthFactor = 0.5
        Me.fldComboField1.Name = "fldComboField1"
        Me.fldComboField1.NavigatorStream = 1
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.fldTrunkChannels9000)
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Name = "TabPage1"
        '
        'fldTrunkChannels9000
        '
        Me.fldTrunkChannels9000.AllowUserToDeleteRows = True
        resources.ApplyResources(Me.fldTrunkChannels9000, "fldTrunkChannels9000")
        Me.fldTrunkChannels9000.BackColor = System.Drawing.SystemColors.Control
        Me.fldTrunkChannels9000.ButtonAdd = True
        Me.fldTrunkChannels9000.ButtonDelete = True
        Me.fldTrunkChannels9000.ButtonRepeat = False
        Me.fldTrunkChannels9000.Fields = resources.GetString("fldTrunkChannels9000.Fields")
        Me.fldTrunkChannels9000.ID = "TrkChannels9000"
        Me.fldTrunkChannels9000.Name = "fldTrunkChannels9000"
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage3.Controls.Add(Me.fldFrame5)
        resources.ApplyResources(Me.TabPage3, "TabPage3")
        Me.TabPage3.Name = "TabPage3"
        '
        'fldFrame5
        '
        Me.fldFrame5.Controls.Add(Me.DSDBM_APCO_TRUNKED_ADAPTIVE_HUNT_THRESHOLD)
        Me.fldFrame5.Controls.Add(Me.DSDBM_APCO_TRUNKED_HUNT_SUSPENSION_THRESHOLD)
        Me.fldFrame5.Controls.Add(Me.DSDBM_APCO_TRUNKED_HUNT_TRAFFIC_HOLDOFF_TIME)
        Me.fldFrame5.Controls.Add(Me.DSDBM_APCO_TRUNKED_HUNT_THRESHOLD)
        Me.fldFrame5.Controls.Add(Me.DSDBM_APCO_TRUNKED_HUNT_PERIOD)
        Me.fldFrame5.Controls.Add(Me.DSDBM_APCO_TRUNKED_HUNT_DESENSE_TIMER)
        Me.fldFrame5.Controls.Add(Me.fldComboField3)
        Me.fldFrame5.Controls.Add(Me.fldTextField4)
        resources.ApplyResources(Me.fldFrame5, "fldFrame5")
        Me.fldFrame5.Name = "fldFrame5"
        Me.fldFrame5.TabStop = False
        '
        'DSDBM_APCO_TRUNKED_ADAPTIVE_HUNT_THRESHOLD
        '
        Me.DSDBM_APCO_TRUNKED_ADAPTIVE_HUNT_THRESHOLD.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_APCO_TRUNKED_ADAPTIVE_HUNT_THRESHOLD.Caption = "DSDBM_APCO_TRUNKED_ADAPTIVE_HUNT_THRESHOLD"
        resources.ApplyResources(Me.DSDBM_APCO_TRUNKED_ADAPTIVE_HUNT_THRESHOLD, "DSDBM_APCO_TRUNKED_ADAPTIVE_HUNT_THRESHOLD")
        Me.DSDBM_APCO_TRUNKED_ADAPTIVE_HUNT_THRESHOLD.ID = "DSDBM_APCO_TRUNKED_ADAPTIVE_HUNT_THRESHOLD"
        Me.DSDBM_APCO_TRUNKED_ADAPTIVE_HUNT_THRESHOLD.LabelWidthFactor = 0.55
        Me.DSDBM_APCO_TRUNKED_ADAPTIVE_HUNT_THRESHOLD.Name = "DSDBM_APCO_TRUNKED_ADAPTIVE_HUNT_THRESHOLD"
        Me.DSDBM_APCO_TRUNKED_ADAPTIVE_HUNT_THRESHOLD.NavigatorStream = 1
        Me.DSDBM_APCO_TRUNKED_ADAPTIVE_HUNT_THRESHOLD.ReadOnly = False
        '
        'DSDBM_APCO_TRUNKED_HUNT_SUSPENSION_THRESHOLD
        '
        Me.DSDBM_APCO_TRUNKED_HUNT_SUSPENSION_THRESHOLD.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_APCO_TRUNKED_HUNT_SUSPENSION_THRESHOLD.Caption = "DSDBM_APCO_TRUNKED_HUNT_SUSPENSION_THRESHOLD"
        resources.ApplyResources(Me.DSDBM_APCO_TRUNKED_HUNT_SUSPENSION_THRESHOLD, "DSDBM_APCO_TRUNKED_HUNT_SUSPENSION_THRESHOLD")
        Me.DSDBM_APCO_TRUNKED_HUNT_SUSPENSION_THRESHOLD.ID = "DSDBM_APCO_TRUNKED_HUNT_SUSPENSION_THRESHOLD"
        Me.DSDBM_APCO_TRUNKED_HUNT_SUSPENSION_THRESHOLD.LabelWidthFactor = 0.55
        Me.DSDBM_APCO_TRUNKED_HUNT_SUSPENSION_THRESHOLD.Name = "DSDBM_APCO_TRUNKED_HUNT_SUSPENSION_THRESHOLD"
        Me.DSDBM_APCO_TRUNKED_HUNT_SUSPENSION_THRESHOLD.NavigatorStream = 1
        Me.DSDBM_APCO_TRUNKED_HUNT_SUSPENSION_THRESHOLD.ReadOnly = False
        '
        'DSDBM_APCO_TRUNKED_HUNT_TRAFFIC_HOLDOFF_TIME
        '
        Me.DSDBM_APCO_TRUNKED_HUNT_TRAFFIC_HOLDOFF_TIME.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_APCO_TRUNKED_HUNT_TRAFFIC_HOLDOFF_TIME.Caption = "DSDBM_APCO_TRUNKED_HUNT_TRAFFIC_HOLDOFF_TIME"
        resources.ApplyResources(Me.DSDBM_APCO_TRUNKED_HUNT_TRAFFIC_HOLDOFF_TIME, "DSDBM_APCO_TRUNKED_HUNT_TRAFFIC_HOLDOFF_TIME")
        Me.DSDBM_APCO_TRUNKED_HUNT_TRAFFIC_HOLDOFF_TIME.ID = "DSDBM_APCO_TRUNKED_HUNT_TRAFFIC_HOLDOFF_TIME"
        Me.DSDBM_APCO_TRUNKED_HUNT_TRAFFIC_HOLDOFF_TIME.LabelWidthFactor = 0.55
        Me.DSDBM_APCO_TRUNKED_HUNT_TRAFFIC_HOLDOFF_TIME.Name = "DSDBM_APCO_TRUNKED_HUNT_TRAFFIC_HOLDOFF_TIME"
        Me.DSDBM_APCO_TRUNKED_HUNT_TRAFFIC_HOLDOFF_TIME.NavigatorStream = 1
        Me.DSDBM_APCO_TRUNKED_HUNT_TRAFFIC_HOLDOFF_TIME.ReadOnly = False
        '
        'DSDBM_APCO_TRUNKED_HUNT_THRESHOLD
        '
        Me.DSDBM_APCO_TRUNKED_HUNT_THRESHOLD.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_APCO_TRUNKED_HUNT_THRESHOLD.Caption = "DSDBM_APCO_TRUNKED_HUNT_THRESHOLD"
        resources.ApplyResources(Me.DSDBM_APCO_TRUNKED_HUNT_THRESHOLD, "DSDBM_APCO_TRUNKED_HUNT_THRESHOLD")
        Me.DSDBM_APCO_TRUNKED_HUNT_THRESHOLD.ID = "DSDBM_APCO_TRUNKED_HUNT_THRESHOLD"
        Me.DSDBM_APCO_TRUNKED_HUNT_THRESHOLD.LabelWidthFactor = 0.55
        Me.DSDBM_APCO_TRUNKED_HUNT_THRESHOLD.Name = "DSDBM_APCO_TRUNKED_HUNT_THRESHOLD"
        Me.DSDBM_APCO_TRUNKED_HUNT_THRESHOLD.NavigatorStream = 1
        Me.DSDBM_APCO_TRUNKED_HUNT_THRESHOLD.ReadOnly = False
        '
        'DSDBM_APCO_TRUNKED_HUNT_PERIOD
        '
        Me.DSDBM_APCO_TRUNKED_HUNT_PERIOD.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_APCO_TRUNKED_HUNT_PERIOD.Caption = "DSDBM_APCO_TRUNKED_HUNT_PERIOD"
        resources.ApplyResources(Me.DSDBM_APCO_TRUNKED_HUNT_PERIOD, "DSDBM_APCO_TRUNKED_HUNT_PERIOD")
        Me.DSDBM_APCO_TRUNKED_HUNT_PERIOD.ID = "DSDBM_APCO_TRUNKED_HUNT_PERIOD"
        Me.DSDBM_APCO_TRUNKED_HUNT_PERIOD.LabelWidthFactor = 0.55
        Me.DSDBM_APCO_TRUNKED_HUNT_PERIOD.Name = "DSDBM_APCO_TRUNKED_HUNT_PERIOD"
        Me.DSDBM_APCO_TRUNKED_HUNT_PERIOD.NavigatorStream = 1
        Me.DSDBM_APCO_TRUNKED_HUNT_PERIOD.ReadOnly = False
        '
        'DSDBM_APCO_TRUNKED_HUNT_DESENSE_TIMER
        '
        Me.DSDBM_APCO_TRUNKED_HUNT_DESENSE_TIMER.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_APCO_TRUNKED_HUNT_DESENSE_TIMER.Caption = "DSDBM_APCO_TRUNKED_HUNT_DESENSE_TIMER"
        resources.ApplyResources(Me.DSDBM_APCO_TRUNKED_HUNT_DESENSE_TIMER, "DSDBM_APCO_TRUNKED_HUNT_DESENSE_TIMER")
        Me.DSDBM_APCO_TRUNKED_HUNT_DESENSE_TIMER.ID = "DSDBM_APCO_TRUNKED_HUNT_DESENSE_TIMER"
        Me.DSDBM_APCO_TRUNKED_HUNT_DESENSE_TIMER.LabelWidthFactor = 0.55
        Me.DSDBM_APCO_TRUNKED_HUNT_DESENSE_TIMER.Name = "DSDBM_APCO_TRUNKED_HUNT_DESENSE_TIMER"
        Me.DSDBM_APCO_TRUNKED_HUNT_DESENSE_TIMER.NavigatorStream = 1
        Me.DSDBM_APCO_TRUNKED_HUNT_DESENSE_TIMER.ReadOnly = False
        '
        'fldComboField3
        '
        Me.fldComboField3.AllowDrop = True
        Me.fldComboField3.BackColor = System.Drawing.SystemColors.Control
        Me.fldComboField3.Caption = "DSDBM_APCO_TRUNKED_HUNT_DETECT_LEVEL"
        resources.ApplyResources(Me.fldComboField3, "fldComboField3")
        Me.fldComboField3.ID = "DSDBM_APCO_TRUNKED_HUNT_DETECT_LEVEL"
        Me.fldComboField3.LabelWidthFactor = 0.55
        Me.fldComboField3.Name = "fldComboField3"
        Me.fldComboField3.NavigatorStream = 1
        '
        'fldTextField4
        '
        Me.fldTextField4.BackColor = System.Drawing.SystemColors.Control
        Me.fldTextField4.Caption = "DSDBM_APCO_TRUNKED_HUNT_MIN_RSSI_THRESHOLD"
        resources.ApplyResources(Me.fldTextField4, "fldTextField4")
        Me.fldTextField4.ID = "DSDBM_APCO_TRUNKED_HUNT_MIN_RSSI_THRESHOLD"
        Me.fldTextField4.LabelWidthFactor = 0.55
        Me.fldTextField4.Name = "fldTextField4"
        Me.fldTextField4.NavigatorStream = 1
        Me.fldTextField4.ReadOnly = False
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage4.Controls.Add(Me.fldFrame6)
        resources.ApplyResources(Me.TabPage4, "TabPage4")
        Me.TabPage4.Name = "TabPage4"
        '
        'fldFrame6
        '
        Me.fldFrame6.Controls.Add(Me.DSDBM_APCO_TRUNKED_ALTERNATE_NAC_HEX)
        Me.fldFrame6.Controls.Add(Me.DSDBM_APCO_TRUNKED_ALLOW_ALTERNATE_NAC)
        Me.fldFrame6.Controls.Add(Me.DSDBM_APCO_TRUNKED_PREAMBLE_LENGTH)
        Me.fldFrame6.Controls.Add(Me.DSDBM_APCO_TRUNKED_RESP_PENDING_TIME)
        Me.fldFrame6.Controls.Add(Me.DSDBM_APCO_TRUNKED_BUSY_UPDATE_TIME)
        Me.fldFrame6.Controls.Add(Me.DSDBM_APCO_TRUNKED_QUICK_FADE_PROTECT)
        Me.fldFrame6.Controls.Add(Me.DSDBM_APCO_TRUNKED_FORCE_UNMUTE_TIME)
        Me.fldFrame6.Controls.Add(Me.DSDBM_APCO_TRUNKED_ISP_SEQUENCE_LENGTH)
        resources.ApplyResources(Me.fldFrame6, "fldFrame6")
        Me.fldFrame6.Name = "fldFrame6"
        Me.fldFrame6.TabStop = False
        '
        'DSDBM_APCO_TRUNKED_ALTERNATE_NAC_HEX
        '
        Me.DSDBM_APCO_TRUNKED_ALTERNATE_NAC_HEX.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_APCO_TRUNKED_ALTERNATE_NAC_HEX.Caption = "DSDBM_APCO_TRUNKED_ALTERNATE_NAC_HEX"
        resources.ApplyResources(Me.DSDBM_APCO_TRUNKED_ALTERNATE_NAC_HEX, "DSDBM_APCO_TRUNKED_ALTERNATE_NAC_HEX")
        Me.DSDBM_APCO_TRUNKED_ALTERNATE_NAC_HEX.ID = "DSDBM_APCO_TRUNKED_ALTERNATE_NAC_HEX"
        Me.DSDBM_APCO_TRUNKED_ALTERNATE_NAC_HEX.LabelWidthFactor = 0.7
        Me.DSDBM_APCO_TRUNKED_ALTERNATE_NAC_HEX.Name = "DSDBM_APCO_TRUNKED_ALTERNATE_NAC_HEX"
        Me.DSDBM_APCO_TRUNKED_ALTERNATE_NAC_HEX.NavigatorStream = 1
        Me.DSDBM_APCO_TRUNKED_ALTERNATE_NAC_HEX.ReadOnly = False
        '
        'DSDBM_APCO_TRUNKED_ALLOW_ALTERNATE_NAC
        '
        Me.DSDBM_APCO_TRUNKED_ALLOW_ALTERNATE_NAC.Caption = "DSDBM_APCO_TRUNKED_ALLOW_ALTERNATE_NAC"
        Me.DSDBM_APCO_TRUNKED_ALLOW_ALTERNATE_NAC.ID = "DSDBM_APCO_TRUNKED_ALLOW_ALTERNATE_NAC"
        Me.DSDBM_APCO_TRUNKED_ALLOW_ALTERNATE_NAC.LabelWidthFactor = 0.7
        resources.ApplyResources(Me.DSDBM_APCO_TRUNKED_ALLOW_ALTERNATE_NAC, "DSDBM_APCO_TRUNKED_ALLOW_ALTERNATE_NAC")
        Me.DSDBM_APCO_TRUNKED_ALLOW_ALTERNATE_NAC.Name = "DSDBM_APCO_TRUNKED_ALLOW_ALTERNATE_NAC"
        Me.DSDBM_APCO_TRUNKED_ALLOW_ALTERNATE_NAC.NavigatorStream = 1
        Me.DSDBM_APCO_TRUNKED_ALLOW_ALTERNATE_NAC.Value = 0
        '
        'DSDBM_APCO_TRUNKED_PREAMBLE_LENGTH
        '
        Me.DSDBM_APCO_TRUNKED_PREAMBLE_LENGTH.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_APCO_TRUNKED_PREAMBLE_LENGTH.Caption = "DSDBM_APCO_TRUNKED_PREAMBLE_LENGTH"
        resources.ApplyResources(Me.DSDBM_APCO_TRUNKED_PREAMBLE_LENGTH, "DSDBM_APCO_TRUNKED_PREAMBLE_LENGTH")
        Me.DSDBM_APCO_TRUNKED_PREAMBLE_LENGTH.ID = "DSDBM_APCO_TRUNKED_PREAMBLE_LENGTH"
        Me.DSDBM_APCO_TRUNKED_PREAMBLE_LENGTH.LabelWidthFactor = 0.7
        Me.DSDBM_APCO_TRUNKED_PREAMBLE_LENGTH.Name = "DSDBM_APCO_TRUNKED_PREAMBLE_LENGTH"
        Me.DSDBM_APCO_TRUNKED_PREAMBLE_LENGTH.NavigatorStream = 1
        Me.DSDBM_APCO_TRUNKED_PREAMBLE_LENGTH.ReadOnly = False
        '
        'DSDBM_APCO_TRUNKED_RESP_PENDING_TIME
        '
        Me.DSDBM_APCO_TRUNKED_RESP_PENDING_TIME.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_APCO_TRUNKED_RESP_PENDING_TIME.Caption = "DSDBM_APCO_TRUNKED_RESP_PENDING_TIME"
        resources.ApplyResources(Me.DSDBM_APCO_TRUNKED_RESP_PENDING_TIME, "DSDBM_APCO_TRUNKED_RESP_PENDING_TIME")
        Me.DSDBM_APCO_TRUNKED_RESP_PENDING_TIME.ID = "DSDBM_APCO_TRUNKED_RESP_PENDING_TIME"
        Me.DSDBM_APCO_TRUNKED_RESP_PENDING_TIME.LabelWidthFactor = 0.7
        Me.DSDBM_APCO_TRUNKED_RESP_PENDING_TIME.Name = "DSDBM_APCO_TRUNKED_RESP_PENDING_TIME"
        Me.DSDBM_APCO_TRUNKED_RESP_PENDING_TIME.NavigatorStream = 1
        Me.DSDBM_APCO_TRUNKED_RESP_PENDING_TIME.ReadOnly = False
        '
        'DSDBM_APCO_TRUNKED_BUSY_UPDATE_TIME
        '
        Me.DSDBM_APCO_TRUNKED_BUSY_UPDATE_TIME.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_APCO_TRUNKED_BUSY_UPDATE_TIME.Caption = "DSDBM_APCO_TRUNKED_BUSY_UPDATE_TIME"
        resources.ApplyResources(Me.DSDBM_APCO_TRUNKED_BUSY_UPDATE_TIME, "DSDBM_APCO_TRUNKED_BUSY_UPDATE_TIME")
        Me.DSDBM_APCO_TRUNKED_BUSY_UPDATE_TIME.ID = "DSDBM_APCO_TRUNKED_BUSY_UPDATE_TIME"
        Me.DSDBM_APCO_TRUNKED_BUSY_UPDATE_TIME.LabelWidthFactor = 0.7
        Me.DSDBM_APCO_TRUNKED_BUSY_UPDATE_TIME.Name = "DSDBM_APCO_TRUNKED_BUSY_UPDATE_TIME"
        Me.DSDBM_APCO_TRUNKED_BUSY_UPDATE_TIME.NavigatorStream = 1
        Me.DSDBM_APCO_TRUNKED_BUSY_UPDATE_TIME.ReadOnly = False
        '
        'DSDBM_APCO_TRUNKED_QUICK_FADE_PROTECT
        '
        Me.DSDBM_APCO_TRUNKED_QUICK_FADE_PROTECT.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_APCO_TRUNKED_QUICK_FADE_PROTECT.Caption = "DSDBM_APCO_TRUNKED_QUICK_FADE_PROTECT"
        resources.ApplyResources(Me.DSDBM_APCO_TRUNKED_QUICK_FADE_PROTECT, "DSDBM_APCO_TRUNKED_QUICK_FADE_PROTECT")
        Me.DSDBM_APCO_TRUNKED_QUICK_FADE_PROTECT.ID = "DSDBM_APCO_TRUNKED_QUICK_FADE_PROTECT"
        Me.DSDBM_APCO_TRUNKED_QUICK_FADE_PROTECT.LabelWidthFactor = 0.7
        Me.DSDBM_APCO_TRUNKED_QUICK_FADE_PROTECT.Name = "DSDBM_APCO_TRUNKED_QUICK_FADE_PROTECT"
        Me.DSDBM_APCO_TRUNKED_QUICK_FADE_PROTECT.NavigatorStream = 1
        Me.DSDBM_APCO_TRUNKED_QUICK_FADE_PROTECT.ReadOnly = False
        '
        'DSDBM_APCO_TRUNKED_FORCE_UNMUTE_TIME
        '
        Me.DSDBM_APCO_TRUNKED_FORCE_UNMUTE_TIME.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_APCO_TRUNKED_FORCE_UNMUTE_TIME.Caption = "DSDBM_APCO_TRUNKED_FORCE_UNMUTE_TIME"
        resources.ApplyResources(Me.DSDBM_APCO_TRUNKED_FORCE_UNMUTE_TIME, "DSDBM_APCO_TRUNKED_FORCE_UNMUTE_TIME")
        Me.DSDBM_APCO_TRUNKED_FORCE_UNMUTE_TIME.ID = "DSDBM_APCO_TRUNKED_FORCE_UNMUTE_TIME"
        Me.DSDBM_APCO_TRUNKED_FORCE_UNMUTE_TIME.LabelWidthFactor = 0.7
        Me.DSDBM_APCO_TRUNKED_FORCE_UNMUTE_TIME.Name = "DSDBM_APCO_TRUNKED_FORCE_UNMUTE_TIME"
        Me.DSDBM_APCO_TRUNKED_FORCE_UNMUTE_TIME.NavigatorStream = 1
        Me.DSDBM_APCO_TRUNKED_FORCE_UNMUTE_TIME.ReadOnly = False
        '
        'DSDBM_APCO_TRUNKED_ISP_SEQUENCE_LENGTH
        '
        Me.DSDBM_APCO_TRUNKED_ISP_SEQUENCE_LENGTH.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_APCO_TRUNKED_ISP_SEQUENCE_LENGTH.Caption = "DSDBM_APCO_TRUNKED_ISP_SEQUENCE_LENGTH"
        resources.ApplyResources(Me.DSDBM_APCO_TRUNKED_ISP_SEQUENCE_LENGTH, "DSDBM_APCO_TRUNKED_ISP_SEQUENCE_LENGTH")
        Me.DSDBM_APCO_TRUNKED_ISP_SEQUENCE_LENGTH.ID = "DSDBM_APCO_TRUNKED_ISP_SEQUENCE_LENGTH"
        Me.DSDBM_APCO_TRUNKED_ISP_SEQUENCE_LENGTH.LabelWidthFactor = 0.7
        Me.DSDBM_APCO_TRUNKED_ISP_SEQUENCE_LENGTH.Name = "DSDBM_APCO_TRUNKED_ISP_SEQUENCE_LENGTH"
        Me.DSDBM_APCO_TRUNKED_ISP_SEQUENCE_LENGTH.NavigatorStream = 1
        Me.DSDBM_APCO_TRUNKED_ISP_SEQUENCE_LENGTH.ReadOnly = False
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage5.Controls.Add(Me.fldFrame7)
        resources.ApplyResources(Me.TabPage5, "TabPage5")
        Me.TabPage5.Name = "TabPage5"
        '
        'fldFrame7
        '
        Me.fldFrame7.Controls.Add(Me.FldIpAddressField1)
        Me.fldFrame7.Controls.Add(Me.DSDBM_NETWORK_SNDCP_CONTEXT_ACTIVATION_WAIT_TIME)
        Me.fldFrame7.Controls.Add(Me.DSDBM_NETWORK_SNDCP_VERSION)
        Me.fldFrame7.Controls.Add(Me.DSDBM_NETWORK_SU_CAI_IP_ADDRESS_ALLOCATION)
        Me.fldFrame7.Controls.Add(Me.fldCheckboxField1)
        resources.ApplyResources(Me.fldFrame7, "fldFrame7")
        Me.fldFrame7.Name = "fldFrame7"
        Me.fldFrame7.TabStop = False
        '
        'FldIpAddressField1
        '
        Me.FldIpAddressField1.Caption = "SU Air Interface IP Address"
        Me.FldIpAddressField1.ID = "DSDBM_VIRTUAL_NETWORK_SU_CAI_IP_ADDRESS_NUM1|DSDBM_VIRTUAL_NETWORK_SU_CAI_IP_ADDRESS_NU" & _
            "M2|DSDBM_VIRTUAL_NETWORK_SU_CAI_IP_ADDRESS_NUM3|DSDBM_VIRTUAL_NETWORK_SU_CAI_IP_AD" & _
            "DRESS_NUM4"
        Me.FldIpAddressField1.LabelWidthFactor = 0.5
        resources.ApplyResources(Me.FldIpAddressField1, "FldIpAddressField1")
        Me.FldIpAddressField1.Name = "FldIpAddressField1"
        Me.FldIpAddressField1.NavigatorStream = 1
        '
        'DSDBM_NETWORK_SNDCP_CONTEXT_ACTIVATION_WAIT_TIME
        '
        Me.DSDBM_NETWORK_SNDCP_CONTEXT_ACTIVATION_WAIT_TIME.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_NETWORK_SNDCP_CONTEXT_ACTIVATION_WAIT_TIME.Caption = "DSDBM_NETWORK_SNDCP_CONTEXT_ACTIVATION_WAIT_TIME"
        resources.ApplyResources(Me.DSDBM_NETWORK_SNDCP_CONTEXT_ACTIVATION_WAIT_TIME, "DSDBM_NETWORK_SNDCP_CONTEXT_ACTIVATION_WAIT_TIME")
        Me.DSDBM_NETWORK_SNDCP_CONTEXT_ACTIVATION_WAIT_TIME.ID = "DSDBM_NETWORK_SNDCP_CONTEXT_ACTIVATION_WAIT_TIME"
        Me.DSDBM_NETWORK_SNDCP_CONTEXT_ACTIVATION_WAIT_TIME.LabelWidthFactor = 0.5
        Me.DSDBM_NETWORK_SNDCP_CONTEXT_ACTIVATION_WAIT_TIME.Name = "DSDBM_NETWORK_SNDCP_CONTEXT_ACTIVATION_WAIT_TIME"
        Me.DSDBM_NETWORK_SNDCP_CONTEXT_ACTIVATION_WAIT_TIME.NavigatorStream = 1
        Me.DSDBM_NETWORK_SNDCP_CONTEXT_ACTIVATION_WAIT_TIME.ReadOnly = False
        '
        'DSDBM_NETWORK_SNDCP_VERSION
        '
        Me.DSDBM_NETWORK_SNDCP_VERSION.AllowDrop = True
        Me.DSDBM_NETWORK_SNDCP_VERSION.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_NETWORK_SNDCP_VERSION.Caption = "DSDBM_NETWORK_SNDCP_VERSION"
        resources.ApplyResources(Me.DSDBM_NETWORK_SNDCP_VERSION, "DSDBM_NETWORK_SNDCP_VERSION")
        Me.DSDBM_NETWORK_SNDCP_VERSION.ID = "DSDBM_NETWORK_SNDCP_VERSION"
        Me.DSDBM_NETWORK_SNDCP_VERSION.LabelWidthFactor = 0.5
        Me.DSDBM_NETWORK_SNDCP_VERSION.Name = "DSDBM_NETWORK_SNDCP_VERSION"
        Me.DSDBM_NETWORK_SNDCP_VERSION.NavigatorStream = 1
        '
        'DSDBM_NETWORK_SU_CAI_IP_ADDRESS_ALLOCATION
        '
        Me.DSDBM_NETWORK_SU_CAI_IP_ADDRESS_ALLOCATION.AllowDrop = True
        Me.DSDBM_NETWORK_SU_CAI_IP_ADDRESS_ALLOCATION.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_NETWORK_SU_CAI_IP_ADDRESS_ALLOCATION.Caption = "DSDBM_NETWORK_SU_CAI_IP_ADDRESS_ALLOCATION"
        resources.ApplyResources(Me.DSDBM_NETWORK_SU_CAI_IP_ADDRESS_ALLOCATION, "DSDBM_NETWORK_SU_CAI_IP_ADDRESS_ALLOCATION")
        Me.DSDBM_NETWORK_SU_CAI_IP_ADDRESS_ALLOCATION.ID = "DSDBM_NETWORK_SU_CAI_IP_ADDRESS_ALLOCATION"
        Me.DSDBM_NETWORK_SU_CAI_IP_ADDRESS_ALLOCATION.LabelWidthFactor = 0.5
        Me.DSDBM_NETWORK_SU_CAI_IP_ADDRESS_ALLOCATION.Name = "DSDBM_NETWORK_SU_CAI_IP_ADDRESS_ALLOCATION"
        Me.DSDBM_NETWORK_SU_CAI_IP_ADDRESS_ALLOCATION.NavigatorStream = 1
        '
        'fldCheckboxField1
        '
        Me.fldCheckboxField1.AllowDrop = True
        Me.fldCheckboxField1.BackColor = System.Drawing.SystemColors.Control
        Me.fldCheckboxField1.Caption = "DSDBM_NETWORK_PACKET_DATA_SERVICES"
        resources.ApplyResources(Me.fldCheckboxField1, "fldCheckboxField1")
        Me.fldCheckboxField1.ID = "DSDBM_NETWORK_PACKET_DATA_SERVICES"
        Me.fldCheckboxField1.LabelWidthFactor = 0.5
        Me.fldCheckboxField1.Name = "fldCheckboxField1"
        Me.fldCheckboxField1.NavigatorStream = 1
        Me.fldCheckboxField1.Value = 0
        '
        'TabPage6
        '
        Me.TabPage6.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage6.Controls.Add(Me.fldFrame9)
        Me.TabPage6.Controls.Add(Me.fldFrame8)
        resources.ApplyResources(Me.TabPage6, "TabPage6")
        Me.TabPage6.Name = "TabPage6"
        '
        'fldFrame9
        '
        Me.fldFrame9.Controls.Add(Me.DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_SUPERGROUP_ENCRYPT_LABEL)
        Me.fldFrame9.Controls.Add(Me.DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_MODEMode)
        resources.ApplyResources(Me.fldFrame9, "fldFrame9")
        Me.fldFrame9.Name = "fldFrame9"
        Me.fldFrame9.TabStop = False
        '
        'DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_SUPERGROUP_ENCRYPT_LABEL
        '
        Me.DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_SUPERGROUP_ENCRYPT_LABEL.AllowDrop = True
        Me.DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_SUPERGROUP_ENCRYPT_LABEL.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_SUPERGROUP_ENCRYPT_LABEL.Caption = "DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_SUPERGROUP_ENCRYPT_LABEL"
        resources.ApplyResources(Me.DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_SUPERGROUP_ENCRYPT_LABEL, "DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_SUPERGROUP_ENCRYPT_LABEL")
        Me.DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_SUPERGROUP_ENCRYPT_LABEL.ID = "DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_SUPERGROUP_ENCRYPT_LABEL"
        Me.DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_SUPERGROUP_ENCRYPT_LABEL.LabelWidthFactor = 0.5
        Me.DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_SUPERGROUP_ENCRYPT_LABEL.Name = "DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_SUPERGROUP_ENCRYPT_LABEL"
        Me.DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_SUPERGROUP_ENCRYPT_LABEL.NavigatorStream = 1
        '
        'DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_MODEMode
        '
        Me.DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_MODEMode.AllowDrop = True
        Me.DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_MODEMode.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_MODEMode.Caption = "DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_MODEMode"
        resources.ApplyResources(Me.DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_MODEMode, "DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_MODEMode")
        Me.DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_MODEMode.ID = "DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_MODE"
        Me.DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_MODEMode.LabelWidthFactor = 0.5
        Me.DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_MODEMode.Name = "DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_MODEMode"
        Me.DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_MODEMode.NavigatorStream = 1
        '
        'fldFrame8
        '
        Me.fldFrame8.Controls.Add(Me.DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_DYNAMIC_ENCRYPT_LABEL)
        Me.fldFrame8.Controls.Add(Me.DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_MODE)
        resources.ApplyResources(Me.fldFrame8, "fldFrame8")
        Me.fldFrame8.Name = "fldFrame8"
        Me.fldFrame8.TabStop = False
        '
        'DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_DYNAMIC_ENCRYPT_LABEL
        '
        Me.DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_DYNAMIC_ENCRYPT_LABEL.AllowDrop = True
        Me.DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_DYNAMIC_ENCRYPT_LABEL.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_DYNAMIC_ENCRYPT_LABEL.Caption = "DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_DYNAMIC_ENCRYPT_LABEL"
        resources.ApplyResources(Me.DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_DYNAMIC_ENCRYPT_LABEL, "DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_DYNAMIC_ENCRYPT_LABEL")
        Me.DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_DYNAMIC_ENCRYPT_LABEL.ID = "DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_DYNAMIC_ENCRYPT_LABEL"
        Me.DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_DYNAMIC_ENCRYPT_LABEL.LabelWidthFactor = 0.5
        Me.DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_DYNAMIC_ENCRYPT_LABEL.Name = "DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_DYNAMIC_ENCRYPT_LABEL"
        Me.DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_DYNAMIC_ENCRYPT_LABEL.NavigatorStream = 1
        '
        'DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_MODE
        '
        Me.DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_MODE.AllowDrop = True
        Me.DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_MODE.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_MODE.Caption = "DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_MODE"
        resources.ApplyResources(Me.DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_MODE, "DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_MODE")
        Me.DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_MODE.ID = "DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_MODE"
        Me.DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_MODE.LabelWidthFactor = 0.5
        Me.DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_MODE.Name = "DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_MODE"
        Me.DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_MODE.NavigatorStream = 1
        '
        'TabPage7
        '
        Me.TabPage7.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage7.Controls.Add(Me.fldFrame10)
        resources.ApplyResources(Me.TabPage7, "TabPage7")
        Me.TabPage7.Name = "TabPage7"
        '
        'fldFrame10
        '
        Me.fldFrame10.Controls.Add(Me.DSDBM_NETWORK_APCO_PHONE_CALL)
        Me.fldFrame10.Controls.Add(Me.DSDBM_NETWORK_APCO_PHONE_CALL_OVERDIAL_ENABLE)
        Me.fldFrame10.Controls.Add(Me.DSDBM_NETWORK_APCO_PHONE_CALLLIST_LABEL)
        resources.ApplyResources(Me.fldFrame10, "fldFrame10")
        Me.fldFrame10.Name = "fldFrame10"
        Me.fldFrame10.TabStop = False
        '
        'DSDBM_NETWORK_APCO_PHONE_CALL
        '
        Me.DSDBM_NETWORK_APCO_PHONE_CALL.AllowDrop = True
        Me.DSDBM_NETWORK_APCO_PHONE_CALL.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_NETWORK_APCO_PHONE_CALL.Caption = "DSDBM_NETWORK_APCO_PHONE_CALL"
        resources.ApplyResources(Me.DSDBM_NETWORK_APCO_PHONE_CALL, "DSDBM_NETWORK_APCO_PHONE_CALL")
        Me.DSDBM_NETWORK_APCO_PHONE_CALL.ID = "DSDBM_NETWORK_APCO_PHONE_CALL"
        Me.DSDBM_NETWORK_APCO_PHONE_CALL.LabelWidthFactor = 0.55
        Me.DSDBM_NETWORK_APCO_PHONE_CALL.Name = "DSDBM_NETWORK_APCO_PHONE_CALL"
        Me.DSDBM_NETWORK_APCO_PHONE_CALL.NavigatorStream = 1
        '
        'DSDBM_NETWORK_APCO_PHONE_CALL_OVERDIAL_ENABLE
        '
        Me.DSDBM_NETWORK_APCO_PHONE_CALL_OVERDIAL_ENABLE.AllowDrop = True
        Me.DSDBM_NETWORK_APCO_PHONE_CALL_OVERDIAL_ENABLE.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_NETWORK_APCO_PHONE_CALL_OVERDIAL_ENABLE.Caption = "DSDBM_NETWORK_APCO_PHONE_CALL_OVERDIAL_ENABLE"
        resources.ApplyResources(Me.DSDBM_NETWORK_APCO_PHONE_CALL_OVERDIAL_ENABLE, "DSDBM_NETWORK_APCO_PHONE_CALL_OVERDIAL_ENABLE")
        Me.DSDBM_NETWORK_APCO_PHONE_CALL_OVERDIAL_ENABLE.ID = "DSDBM_NETWORK_APCO_PHONE_CALL_OVERDIAL_ENABLE"
        Me.DSDBM_NETWORK_APCO_PHONE_CALL_OVERDIAL_ENABLE.LabelWidthFactor = 0.55
        Me.DSDBM_NETWORK_APCO_PHONE_CALL_OVERDIAL_ENABLE.Name = "DSDBM_NETWORK_APCO_PHONE_CALL_OVERDIAL_ENABLE"
        Me.DSDBM_NETWORK_APCO_PHONE_CALL_OVERDIAL_ENABLE.NavigatorStream = 1
        Me.DSDBM_NETWORK_APCO_PHONE_CALL_OVERDIAL_ENABLE.Value = 0
        '
        'DSDBM_NETWORK_APCO_PHONE_CALLLIST_LABEL
        '
        Me.DSDBM_NETWORK_APCO_PHONE_CALLLIST_LABEL.AllowDrop = True
        Me.DSDBM_NETWORK_APCO_PHONE_CALLLIST_LABEL.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_NETWORK_APCO_PHONE_CALLLIST_LABEL.Caption = "DSDBM_NETWORK_APCO_PHONE_CALLLIST_LABEL"
        resources.ApplyResources(Me.DSDBM_NETWORK_APCO_PHONE_CALLLIST_LABEL, "DSDBM_NETWORK_APCO_PHONE_CALLLIST_LABEL")
        Me.DSDBM_NETWORK_APCO_PHONE_CALLLIST_LABEL.ID = "DSDBM_NETWORK_APCO_PHONE_CALLLIST_LABEL"
        Me.DSDBM_NETWORK_APCO_PHONE_CALLLIST_LABEL.LabelWidthFactor = 0.55
        Me.DSDBM_NETWORK_APCO_PHONE_CALLLIST_LABEL.Name = "DSDBM_NETWORK_APCO_PHONE_CALLLIST_LABEL"
        Me.DSDBM_NETWORK_APCO_PHONE_CALLLIST_LABEL.NavigatorStream = 1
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
        '_controlChannelsFrame
        '
        Me._controlChannelsFrame.Controls.Add(Me.DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LIST_ID)
        resources.ApplyResources(Me._controlChannelsFrame, "_controlChannelsFrame")
        Me._controlChannelsFrame.Name = "_controlChannelsFrame"
        Me._controlChannelsFrame.TabStop = False
        '
        'DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LIST_ID
        '
        Me.DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LIST_ID.AllowDrop = True
        Me.DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LIST_ID.BackColor = System.Drawing.SystemColors.Control
        CType(Me.DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LIST_ID, UI.fldComboField).Caption = "DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LIST_ID"
        resources.ApplyResources(Me.DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LIST_ID, "DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LIST_ID")
        Me.DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LIST_ID.ID = "DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LIST_ID"
        Me.DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LIST_ID.LabelWidthFactor = 0.5
        Me.DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LIST_ID.Name = "DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LIST_ID"
        Me.DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LIST_ID.NavigatorStream = 1
        '
        'usrctlAPCOP25TrunkedTriMode
        '
        Me.Controls.Add(Me.TabControl)
        Me.Controls.Add(Me.fldCPNav)
        Me.Name = "usrctlAPCOP25TrunkedTriMode"
        resources.ApplyResources(Me, "$this")
        Me.Controls.SetChildIndex(Me.fldCPNav, 0)
        Me.Controls.SetChildIndex(Me.TabControl, 0)
        Me.TabControl.ResumeLayout(False)
        Me.TabPage0.ResumeLayout(False)
        Me.fldFrame4.ResumeLayout(False)
        Me.fldFrame3.ResumeLayout(False)
        Me.fldFrame2.ResumeLayout(False)
        Me.fldFrame1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.fldFrame5.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.fldFrame6.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.fldFrame7.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.fldFrame9.ResumeLayout(False)
        Me.fldFrame8.ResumeLayout(False)
        Me.TabPage7.ResumeLayout(False)
        Me.fldFrame10.ResumeLayout(False)
        Me._controlChannelsFrame.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents FldIpAddressField1 As UI.fldIpAddressField
    Private WithEvents DSDBM_APCO_TRUNKED_PREAMBLE_LENGTH As UI.fldTextField
    Private WithEvents DSDBM_APCO_TRUNKED_HUNT_PERIOD As UI.fldTextField
    Private WithEvents DSDBM_APCO_TRUNKED_HUNT_THRESHOLD As UI.fldTextField
    Private WithEvents DSDBM_APCO_TRUNKED_HUNT_SUSPENSION_THRESHOLD As UI.fldTextField
    Private WithEvents DSDBM_APCO_TRUNKED_HUNT_TRAFFIC_HOLDOFF_TIME As UI.fldTextField
    Friend WithEvents DSDBM_APCO_TRUNKED_ALLOW_ALTERNATE_NAC As UI.fldCheckboxField
    Private WithEvents DSDBM_APCO_TRUNKED_ALTERNATE_NAC_HEX As UI.fldTextField
    Private WithEvents DSDBM_APCO_TRUNKED_ADAPTIVE_HUNT_THRESHOLD As UI.fldTextField
    Private WithEvents DSDBM_NETWORK_APCO_PHONE_CALL As UI.fldComboField
    Private WithEvents DSDBM_NETWORK_APCO_PHONE_CALL_OVERDIAL_ENABLE As UI.fldCheckboxField
    Private WithEvents DSDBM_NETWORK_APCO_PHONE_CALLLIST_LABEL As UI.fldIdTrackerFieldLegacy
    Private WithEvents _controlChannelsFrame As UI.fldFrame
    Private WithEvents DSDBM_APCO_TRUNKED_CONTROL_CHANNEL_LIST_ID As UI.fldIdTrackerField

End Class
End Namespace
