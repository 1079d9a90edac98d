Namespace UI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrctlP25CommonTriMode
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
    Private WithEvents fldFrame11 As UI.fldFrame
    Private WithEvents DSDBM_NETWORK_RADIO_CHECK_RX_ENABLE As fldCheckboxField
    Private WithEvents fldFrame1 As UI.fldFrame
    Private WithEvents DSDBM_NETWORK_INDIVIDUAL_CALL_TX_ENABLE As fldCheckboxField
    Private WithEvents DSDBM_NETWORK_APCO_UNIT_ID As fldTextField
    Private WithEvents DSDBM_APCO_TALK_PARTY_ID_DISPLAY As fldCheckboxField
    Private WithEvents DSDBM_NETWORK_TALKGROUP_SET_ID As fldIdTrackerField
    Private WithEvents DSDBM_NETWORK_CALLID_SET_ID As fldIdTrackerField
    Private WithEvents fldFrame2 As UI.fldFrame
    Private WithEvents DSDBM_NETWORK_CALL_ALERT_TX_ENABLE As fldCheckboxField
    Private WithEvents DSDBM_NETWORK_CALL_ALERT_RX_ENABLE As fldCheckboxField
    Private WithEvents fldFrame3 As UI.fldFrame
    Private WithEvents DSDBM_NETWORK_RADIO_UNIT_MONITOR_TX_TIME As fldTextField
    Private WithEvents DSDBM_NETWORK_RADIO_UNIT_MONITOR_RX_ENABLE As fldCheckboxField
    Private WithEvents TabPage1 As System.Windows.Forms.TabPage
    Private WithEvents fldFrame10 As UI.fldFrame
    Private WithEvents DSDBM_NETWORK_APCO_DATA_CAI_MAX_TX As fldTextField
    Private WithEvents DSDBM_NETWORK_APCO_DATA_CAI_RESPONSE_TIMER As UI.fldTextField
    Private WithEvents TabPage2 As System.Windows.Forms.TabPage
    Private WithEvents fldFrame5 As UI.fldFrame
    Private WithEvents DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_DESTINATION As fldComboField
    Private WithEvents DSDBM_NETWORK_APCO_MESSAGE_UPDATE_STRAPPED_INDIVIDUAL_DEST As fldTextField
    Private WithEvents fldFrame4 As UI.fldFrame
    Private WithEvents DSDBM_NETWORK_APCO_MESSAGE_UPDATE_RX_ENABLE As fldCheckboxField
    Private WithEvents DSDBM_NETWORK_APCO_MESSAGELIST_LABEL As fldIdTrackerFieldLegacy
    Private WithEvents DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_ENABLE As fldCheckboxField
    Private WithEvents TabPage3 As System.Windows.Forms.TabPage
    Private WithEvents fldFrame12 As UI.fldFrame
    Private WithEvents DSDBM_NETWORK_STATUSID_SET_ID As fldIdTrackerField
    Private WithEvents DSDBM_NETWORK_APCO_STATUS_REQUEST_RX_ENABLE As fldCheckboxField
    Private WithEvents fldFrame6 As UI.fldFrame
    Private WithEvents DSDBM_NETWORK_STATUS_UPDATE_TX_ENABLE As fldCheckboxField
    Private WithEvents DSDBM_NETWORK_STATUS_UPDATE_RX_ENABLE As fldCheckboxField
    Private WithEvents fldLoneWorkerStatus As fldIdTrackerFieldLegacy
    Private WithEvents fldFrame7 As UI.fldFrame
    Private WithEvents DSDBM_NETWORK_STATUS_UPDATE_STRAPPED_INDIVIDUAL_DEST As fldTextField
    Private WithEvents DSDBM_NETWORK_STATUS_UPDATE_TX_DESTINATION As fldComboField
    Private WithEvents TabPage4 As System.Windows.Forms.TabPage
    Private WithEvents fldFrame8 As UI.fldFrame
    Private WithEvents DSDBM_NETWORK_APCO_SECURE_UNINHIBIT_RX_ENABLE As fldCheckboxField
    Private WithEvents DSDBM_NETWORK_APCO_SECURE_INHIBIT_RX_ENABLE As fldCheckboxField
    Private WithEvents DSDBM_NETWORK_INHIBIT_RX_ENABLE As fldCheckboxField
    Private WithEvents DSDBM_NETWORK_UNINHIBIT_RX_ENABLE As fldCheckboxField
    Private WithEvents DSDBM_NETWORK_APCO_INHIBIT_UNINHIBIT_SOURCE_ID As fldComboField
    Private WithEvents grdRadioIDs As UI.fldGridField
    Private WithEvents TabPage5 As System.Windows.Forms.TabPage
    Private WithEvents fldFrame18 As UI.fldFrame
    Private WithEvents DSDBM_NETWORK_APCO_VIRTUAL_USER_DATA_ENCRYPT_LABEL As fldIdTrackerFieldLegacy
    Private WithEvents fldFrame15 As UI.fldFrame
    Private WithEvents DSDBM_NETWORK_APCO_VIRTUAL_INDIVIDUAL_CALL_ENCRYPT_LABEL As fldIdTrackerFieldLegacy
    Private WithEvents fldFrame14 As UI.fldFrame
    Private WithEvents fldIdTrackerField1 As fldIdTrackerFieldLegacy
    Private WithEvents DSDBM_NETWORK_APCO_ENCRYPT_KEY_SELECTABLE As fldComboField
    Private WithEvents DSDBM_NETWORK_APCO_ENCRYPT_MODE As fldComboField
    Private WithEvents fldFrame13 As UI.fldFrame
    Private WithEvents DSDBM_NETWORK_APCO_ENCRYPT_PROPER_KEY_DETECTION As fldCheckboxField
    Private WithEvents DSDBM_NETWORK_APCO_USE_TG_ENCRYPTION As fldCheckboxField
    Private WithEvents TabPage6 As System.Windows.Forms.TabPage
    Private WithEvents fldFrame9 As UI.fldFrame
    Private WithEvents DSDBM_VIRTUAL_KMF_PROFILE_ID As fldIdTrackerFieldLegacy
    Private WithEvents TabPage7 As TabPage
    Private WithEvents fldFrame16 As fldFrame
    Private WithEvents DSDBM_APCO_TX_SHORT_RANDOM_RANGE As fldTextField
    Private WithEvents DSDBM_APCO_TX_RESP_RANDOM_RANGE As fldTextField
    Private WithEvents DSDBM_APCO_TX_LONG_RANDOM_RANGE As fldTextField
    Private WithEvents fldCPNav As UI.fldPageNavigator
    <System.Diagnostics.DebuggerStepThrough()> _
   <System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
   Private Sub InitializeComponent()
        Dim DSDBM_NETWORK_DATA_ACQUISITION_UDP_IP_DEST_ADDRESS_NUM1 As UI.fldIpAddressField
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(usrctlP25CommonTriMode))
        Me.TabControl = New System.Windows.Forms.TabControl
        Me.TabPage0 = New System.Windows.Forms.TabPage
        Me.fldFrame11 = New UI.fldFrame
        Me.DSDBM_NETWORK_RADIO_CHECK_RX_ENABLE = New UI.fldCheckboxField
        Me.fldFrame1 = New UI.fldFrame
        Me.DSDBM_NETWORK_INDIVIDUAL_CALL_TX_ENABLE = New UI.fldCheckboxField
        Me.DSDBM_NETWORK_APCO_UNIT_ID = New UI.fldTextField
        Me.DSDBM_APCO_TALK_PARTY_ID_DISPLAY = New UI.fldCheckboxField
        Me.DSDBM_NETWORK_TALKGROUP_SET_ID = New UI.fldIdTrackerField
        Me.DSDBM_NETWORK_CALLID_SET_ID = New UI.fldIdTrackerField
        Me.fldFrame2 = New UI.fldFrame
        Me.DSDBM_NETWORK_CALL_ALERT_TX_ENABLE = New UI.fldCheckboxField
        Me.DSDBM_NETWORK_CALL_ALERT_RX_ENABLE = New UI.fldCheckboxField
        Me.fldFrame3 = New UI.fldFrame
        Me.DSDBM_NETWORK_RADIO_UNIT_MONITOR_TX_TIME = New UI.fldTextField
        Me.DSDBM_NETWORK_RADIO_UNIT_MONITOR_RX_ENABLE = New UI.fldCheckboxField
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me._frameIpBearer = New UI.fldFrame
        Me.DSDBM_NETWORK_DATA_USE_UNCONFIRMED_LINK_LAYER_DELIVERY = New UI.fldCheckboxField
        Me.DSDBM_NETWORK_APCO_NAT_LIST_SET_ID = New UI.fldIdTrackerField
        Me.fldFrame10 = New UI.fldFrame
        Me.DSDBM_NETWORK_APCO_DATA_CAI_MAX_TX = New UI.fldTextField
        Me.DSDBM_NETWORK_APCO_DATA_CAI_RESPONSE_TIMER = New UI.fldTextField
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.fldFrame5 = New UI.fldFrame
        Me.DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_DESTINATION = New UI.fldComboField
        Me.DSDBM_NETWORK_APCO_MESSAGE_UPDATE_STRAPPED_INDIVIDUAL_DEST = New UI.fldTextField
        Me.fldFrame4 = New UI.fldFrame
        Me.DSDBM_NETWORK_APCO_MESSAGE_UPDATE_RX_ENABLE = New UI.fldCheckboxField
        Me.DSDBM_NETWORK_APCO_MESSAGELIST_LABEL = New UI.fldIdTrackerFieldLegacy
        Me.DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_ENABLE = New UI.fldCheckboxField
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.fldFrame12 = New UI.fldFrame
        Me.DSDBM_NETWORK_STATUSID_SET_ID = New UI.fldIdTrackerField
        Me.DSDBM_NETWORK_APCO_STATUS_REQUEST_RX_ENABLE = New UI.fldCheckboxField
        Me.fldFrame6 = New UI.fldFrame
        Me.DSDBM_NETWORK_STATUS_UPDATE_TX_ENABLE = New UI.fldCheckboxField
        Me.DSDBM_NETWORK_STATUS_UPDATE_RX_ENABLE = New UI.fldCheckboxField
        Me.fldLoneWorkerStatus = New UI.fldIdTrackerFieldLegacy
        Me.fldFrame7 = New UI.fldFrame
        Me.DSDBM_NETWORK_STATUS_UPDATE_STRAPPED_INDIVIDUAL_DEST = New UI.fldTextField
        Me.DSDBM_NETWORK_STATUS_UPDATE_TX_DESTINATION = New UI.fldComboField
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.fldFrame8 = New UI.fldFrame
        Me.DSDBM_NETWORK_APCO_SECURE_UNINHIBIT_RX_ENABLE = New UI.fldCheckboxField
        Me.DSDBM_NETWORK_APCO_SECURE_INHIBIT_RX_ENABLE = New UI.fldCheckboxField
        Me.DSDBM_NETWORK_INHIBIT_RX_ENABLE = New UI.fldCheckboxField
        Me.DSDBM_NETWORK_UNINHIBIT_RX_ENABLE = New UI.fldCheckboxField
        Me.DSDBM_NETWORK_APCO_INHIBIT_UNINHIBIT_SOURCE_ID = New UI.fldComboField
        Me.grdRadioIDs = New UI.fldGridField
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.fldFrame18 = New UI.fldFrame
        Me.DSDBM_NETWORK_APCO_VIRTUAL_USER_DATA_ENCRYPT_LABEL = New UI.fldIdTrackerFieldLegacy
        Me.fldFrame15 = New UI.fldFrame
        Me.DSDBM_NETWORK_APCO_VIRTUAL_INDIVIDUAL_CALL_ENCRYPT_LABEL = New UI.fldIdTrackerFieldLegacy
        Me.fldFrame14 = New UI.fldFrame
        Me.fldIdTrackerField1 = New UI.fldIdTrackerFieldLegacy
        Me.DSDBM_NETWORK_APCO_ENCRYPT_KEY_SELECTABLE = New UI.fldComboField
        Me.DSDBM_NETWORK_APCO_ENCRYPT_MODE = New UI.fldComboField
        Me.fldFrame13 = New UI.fldFrame
        Me.DSDBM_NETWORK_APCO_ENCRYPT_APPLY_PKD_WHEN_ENCRYPTION_OFF = New UI.fldCheckboxField
        Me.DSDBM_NETWORK_APCO_ENCRYPT_PROPER_KEY_DETECTION = New UI.fldCheckboxField
        Me.DSDBM_NETWORK_APCO_USE_TG_ENCRYPTION = New UI.fldCheckboxField
        Me.TabPage6 = New System.Windows.Forms.TabPage
        Me.fldFrame9 = New UI.fldFrame
        Me.DSDBM_VIRTUAL_KMF_PROFILE_ID = New UI.fldIdTrackerFieldLegacy
        Me.TabPage7 = New System.Windows.Forms.TabPage
        Me.fldFrame16 = New UI.fldFrame
        Me.DSDBM_APCO_TX_SHORT_RANDOM_RANGE = New UI.fldTextField
        Me.DSDBM_APCO_TX_RESP_RANDOM_RANGE = New UI.fldTextField
        Me.DSDBM_APCO_TX_LONG_RANDOM_RANGE = New UI.fldTextField
        Me._dataAcqTab = New System.Windows.Forms.TabPage
        Me._frameDataAcqUdpIp = New UI.fldFrame
        Me.DSDBM_NETWORK_DATA_ACQUISITION_UDP_IP_DEST_UDP_PORT = New UI.fldTextField
        Me.DSDBM_NETWORK_DATA_ACQUISITION_SEND_OVER_UDP_IP = New UI.fldCheckboxField
        Me._frameDataAcqConvAddress = New UI.fldFrame
        Me.DSDBM_NETWORK_DATA_ACQUISITION_DEST_ADDRESS_HEX = New UI.fldTextField
        Me.DSDBM_NETWORK_DATA_ACQUISITION_DEST_ADDRESS_BROADCAST = New UI.fldCheckboxField
        Me.DSDBM_NETWORK_DATA_ACQUISITION_DEST_ADDRESS = New UI.fldTextField
        Me._dataAcqProfileFrame = New UI.fldFrame
        Me.DSDBM_NETWORK_DATA_ACQUISITION_PROFILE_ID = New UI.fldIdTrackerField
        Me.fldCPNav = New UI.fldPageNavigator
        DSDBM_NETWORK_DATA_ACQUISITION_UDP_IP_DEST_ADDRESS_NUM1 = New UI.fldIpAddressField
        Me.TabControl.SuspendLayout()
        Me.TabPage0.SuspendLayout()
        Me.fldFrame11.SuspendLayout()
        Me.fldFrame1.SuspendLayout()
        Me.fldFrame2.SuspendLayout()
        Me.fldFrame3.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me._frameIpBearer.SuspendLayout()
        Me.fldFrame10.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.fldFrame5.SuspendLayout()
        Me.fldFrame4.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.fldFrame12.SuspendLayout()
        Me.fldFrame6.SuspendLayout()
        Me.fldFrame7.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.fldFrame8.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.fldFrame18.SuspendLayout()
        Me.fldFrame15.SuspendLayout()
        Me.fldFrame14.SuspendLayout()
        Me.fldFrame13.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.fldFrame9.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.fldFrame16.SuspendLayout()
        Me._dataAcqTab.SuspendLayout()
        Me._frameDataAcqUdpIp.SuspendLayout()
        Me._frameDataAcqConvAddress.SuspendLayout()
        Me._dataAcqProfileFrame.SuspendLayout()
        Me.SuspendLayout()
        '
        'DSDBM_NETWORK_DATA_ACQUISITION_UDP_IP_DEST_ADDRESS_NUM1
        '
        DSDBM_NETWORK_DATA_ACQUISITION_UDP_IP_DEST_ADDRESS_NUM1.Caption = "DSDBM_NETWORK_DATA_ACQUISITION_UDP_IP_DEST_ADDRESS_NUM1"
        DSDBM_NETWORK_DATA_ACQUISITION_UDP_IP_DEST_ADDRESS_NUM1.ID = resources.GetString("DSDBM_NETWORK_DATA_ACQUISITION_UDP_IP_DEST_ADDRESS_NUM1.ID")
        DSDBM_NETWORK_DATA_ACQUISITION_UDP_IP_DEST_ADDRESS_NUM1.LabelWidthFactor = 0.6!
        resources.ApplyResources(DSDBM_NETWORK_DATA_ACQUISITION_UDP_IP_DEST_ADDRESS_NUM1, "DSDBM_NETWORK_DATA_ACQUISITION_UDP_IP_DEST_ADDRESS_NUM1")
        DSDBM_NETWORK_DATA_ACQUISITION_UDP_IP_DEST_ADDRESS_NUM1.Name = "DSDBM_NETWORK_DATA_ACQUISITION_UDP_IP_DEST_ADDRESS_NUM1"
        DSDBM_NETWORK_DATA_ACQUISITION_UDP_IP_DEST_ADDRESS_NUM1.NavigatorStream = 1
        '
        'TabControl
        '
        resources.ApplyResources(Me.TabControl, "TabControl")
        Me.TabControl.Controls.Add(Me.TabPage0)
        Me.TabControl.Controls.Add(Me.TabPage1)
        Me.TabControl.Controls.Add(Me.TabPage2)
        Me.TabControl.Controls.Add(Me.TabPage3)
        Me.TabControl.Controls.Add(Me.TabPage4)
        Me.TabControl.Controls.Add(Me.TabPage5)
        Me.TabControl.Controls.Add(Me.TabPage6)
        Me.TabControl.Controls.Add(Me.TabPage7)
        Me.TabControl.Controls.Add(Me._dataAcqTab)
        Me.TabControl.Multiline = True
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedIndex = 0
        Me.TabControl.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        '
        'TabPage0
        '
        Me.TabPage0.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage0.Controls.Add(Me.fldFrame11)
        Me.TabPage0.Controls.Add(Me.fldFrame1)
        Me.TabPage0.Controls.Add(Me.fldFrame2)
        Me.TabPage0.Controls.Add(Me.fldFrame3)
        resources.ApplyResources(Me.TabPage0, "TabPage0")
        Me.TabPage0.Name = "TabPage0"
        '
        'fldFrame11
        '
        Me.fldFrame11.Controls.Add(Me.DSDBM_NETWORK_RADIO_CHECK_RX_ENABLE)
        resources.ApplyResources(Me.fldFrame11, "fldFrame11")
        Me.fldFrame11.Name = "fldFrame11"
        Me.fldFrame11.TabStop = False
        '
        'DSDBM_NETWORK_RADIO_CHECK_RX_ENABLE
        '
        Me.DSDBM_NETWORK_RADIO_CHECK_RX_ENABLE.AllowDrop = True
        Me.DSDBM_NETWORK_RADIO_CHECK_RX_ENABLE.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_NETWORK_RADIO_CHECK_RX_ENABLE.Caption = "DSDBM_NETWORK_RADIO_CHECK_RX_ENABLE"
        resources.ApplyResources(Me.DSDBM_NETWORK_RADIO_CHECK_RX_ENABLE, "DSDBM_NETWORK_RADIO_CHECK_RX_ENABLE")
        Me.DSDBM_NETWORK_RADIO_CHECK_RX_ENABLE.ID = "DSDBM_NETWORK_RADIO_CHECK_RX_ENABLE"
        Me.DSDBM_NETWORK_RADIO_CHECK_RX_ENABLE.LabelWidthFactor = 0.7!
        Me.DSDBM_NETWORK_RADIO_CHECK_RX_ENABLE.Name = "DSDBM_NETWORK_RADIO_CHECK_RX_ENABLE"
        Me.DSDBM_NETWORK_RADIO_CHECK_RX_ENABLE.NavigatorStream = 1
        Me.DSDBM_NETWORK_RADIO_CHECK_RX_ENABLE.Value = 0
        '
        'fldFrame1
        '
        Me.fldFrame1.Controls.Add(Me.DSDBM_NETWORK_INDIVIDUAL_CALL_TX_ENABLE)
        Me.fldFrame1.Controls.Add(Me.DSDBM_NETWORK_APCO_UNIT_ID)
        Me.fldFrame1.Controls.Add(Me.DSDBM_APCO_TALK_PARTY_ID_DISPLAY)
        Me.fldFrame1.Controls.Add(Me.DSDBM_NETWORK_TALKGROUP_SET_ID)
        Me.fldFrame1.Controls.Add(Me.DSDBM_NETWORK_CALLID_SET_ID)
        resources.ApplyResources(Me.fldFrame1, "fldFrame1")
        Me.fldFrame1.Name = "fldFrame1"
        Me.fldFrame1.TabStop = False
        '
        'DSDBM_NETWORK_INDIVIDUAL_CALL_TX_ENABLE
        '
        Me.DSDBM_NETWORK_INDIVIDUAL_CALL_TX_ENABLE.AllowDrop = True
        Me.DSDBM_NETWORK_INDIVIDUAL_CALL_TX_ENABLE.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_NETWORK_INDIVIDUAL_CALL_TX_ENABLE.Caption = "DSDBM_NETWORK_INDIVIDUAL_CALL_TX_ENABLE"
        resources.ApplyResources(Me.DSDBM_NETWORK_INDIVIDUAL_CALL_TX_ENABLE, "DSDBM_NETWORK_INDIVIDUAL_CALL_TX_ENABLE")
        Me.DSDBM_NETWORK_INDIVIDUAL_CALL_TX_ENABLE.ID = "DSDBM_NETWORK_INDIVIDUAL_CALL_TX_ENABLE"
        Me.DSDBM_NETWORK_INDIVIDUAL_CALL_TX_ENABLE.LabelWidthFactor = 0.5!
        Me.DSDBM_NETWORK_INDIVIDUAL_CALL_TX_ENABLE.Name = "DSDBM_NETWORK_INDIVIDUAL_CALL_TX_ENABLE"
        Me.DSDBM_NETWORK_INDIVIDUAL_CALL_TX_ENABLE.NavigatorStream = 1
        Me.DSDBM_NETWORK_INDIVIDUAL_CALL_TX_ENABLE.Value = 0
        '
        'DSDBM_NETWORK_APCO_UNIT_ID
        '
        Me.DSDBM_NETWORK_APCO_UNIT_ID.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_NETWORK_APCO_UNIT_ID.Caption = "DSDBM_NETWORK_APCO_UNIT_ID"
        resources.ApplyResources(Me.DSDBM_NETWORK_APCO_UNIT_ID, "DSDBM_NETWORK_APCO_UNIT_ID")
        Me.DSDBM_NETWORK_APCO_UNIT_ID.ID = "DSDBM_NETWORK_APCO_UNIT_ID"
        Me.DSDBM_NETWORK_APCO_UNIT_ID.LabelWidthFactor = 0.5!
        Me.DSDBM_NETWORK_APCO_UNIT_ID.Name = "DSDBM_NETWORK_APCO_UNIT_ID"
        Me.DSDBM_NETWORK_APCO_UNIT_ID.NavigatorStream = 1
        Me.DSDBM_NETWORK_APCO_UNIT_ID.ReadOnly = False
        '
        'DSDBM_APCO_TALK_PARTY_ID_DISPLAY
        '
        Me.DSDBM_APCO_TALK_PARTY_ID_DISPLAY.AllowDrop = True
        Me.DSDBM_APCO_TALK_PARTY_ID_DISPLAY.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_APCO_TALK_PARTY_ID_DISPLAY.Caption = "DSDBM_APCO_TALK_PARTY_ID_DISPLAY"
        resources.ApplyResources(Me.DSDBM_APCO_TALK_PARTY_ID_DISPLAY, "DSDBM_APCO_TALK_PARTY_ID_DISPLAY")
        Me.DSDBM_APCO_TALK_PARTY_ID_DISPLAY.ID = "DSDBM_APCO_TALK_PARTY_ID_DISPLAY"
        Me.DSDBM_APCO_TALK_PARTY_ID_DISPLAY.LabelWidthFactor = 0.5!
        Me.DSDBM_APCO_TALK_PARTY_ID_DISPLAY.Name = "DSDBM_APCO_TALK_PARTY_ID_DISPLAY"
        Me.DSDBM_APCO_TALK_PARTY_ID_DISPLAY.NavigatorStream = 1
        Me.DSDBM_APCO_TALK_PARTY_ID_DISPLAY.Value = 0
        '
        'DSDBM_NETWORK_TALKGROUP_SET_ID
        '
        Me.DSDBM_NETWORK_TALKGROUP_SET_ID.AllowDrop = True
        Me.DSDBM_NETWORK_TALKGROUP_SET_ID.BackColor = System.Drawing.SystemColors.Control
        CType(Me.DSDBM_NETWORK_TALKGROUP_SET_ID, UI.fldComboField).Caption = "DSDBM_NETWORK_TALKGROUP_SET_ID"
        resources.ApplyResources(Me.DSDBM_NETWORK_TALKGROUP_SET_ID, "DSDBM_NETWORK_TALKGROUP_SET_ID")
        Me.DSDBM_NETWORK_TALKGROUP_SET_ID.ID = "DSDBM_NETWORK_TALKGROUP_SET_ID"
        Me.DSDBM_NETWORK_TALKGROUP_SET_ID.LabelWidthFactor = 0.5!
        Me.DSDBM_NETWORK_TALKGROUP_SET_ID.Name = "DSDBM_NETWORK_TALKGROUP_SET_ID"
        Me.DSDBM_NETWORK_TALKGROUP_SET_ID.NavigatorStream = 1
        '
        'DSDBM_NETWORK_CALLID_SET_ID
        '
        Me.DSDBM_NETWORK_CALLID_SET_ID.AllowDrop = True
        Me.DSDBM_NETWORK_CALLID_SET_ID.BackColor = System.Drawing.SystemColors.Control
        CType(Me.DSDBM_NETWORK_CALLID_SET_ID, UI.fldComboField).Caption = "DSDBM_NETWORK_CALLID_SET_ID"
        resources.ApplyResources(Me.DSDBM_NETWORK_CALLID_SET_ID, "DSDBM_NETWORK_CALLID_SET_ID")
        Me.DSDBM_NETWORK_CALLID_SET_ID.ID = "DSDBM_NETWORK_CALLID_SET_ID"
        Me.DSDBM_NETWORK_CALLID_SET_ID.LabelWidthFactor = 0.5!
        Me.DSDBM_NETWORK_CALLID_SET_ID.Name = "DSDBM_NETWORK_CALLID_SET_ID"
        Me.DSDBM_NETWORK_CALLID_SET_ID.NavigatorStream = 1
        '
        'fldFrame2
        '
        Me.fldFrame2.Controls.Add(Me.DSDBM_NETWORK_CALL_ALERT_TX_ENABLE)
        Me.fldFrame2.Controls.Add(Me.DSDBM_NETWORK_CALL_ALERT_RX_ENABLE)
        resources.ApplyResources(Me.fldFrame2, "fldFrame2")
        Me.fldFrame2.Name = "fldFrame2"
        Me.fldFrame2.TabStop = False
        '
        'DSDBM_NETWORK_CALL_ALERT_TX_ENABLE
        '
        Me.DSDBM_NETWORK_CALL_ALERT_TX_ENABLE.AllowDrop = True
        Me.DSDBM_NETWORK_CALL_ALERT_TX_ENABLE.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_NETWORK_CALL_ALERT_TX_ENABLE.Caption = "DSDBM_NETWORK_CALL_ALERT_TX_ENABLE"
        resources.ApplyResources(Me.DSDBM_NETWORK_CALL_ALERT_TX_ENABLE, "DSDBM_NETWORK_CALL_ALERT_TX_ENABLE")
        Me.DSDBM_NETWORK_CALL_ALERT_TX_ENABLE.ID = "DSDBM_NETWORK_CALL_ALERT_TX_ENABLE"
        Me.DSDBM_NETWORK_CALL_ALERT_TX_ENABLE.LabelWidthFactor = 0.7!
        Me.DSDBM_NETWORK_CALL_ALERT_TX_ENABLE.Name = "DSDBM_NETWORK_CALL_ALERT_TX_ENABLE"
        Me.DSDBM_NETWORK_CALL_ALERT_TX_ENABLE.NavigatorStream = 1
        Me.DSDBM_NETWORK_CALL_ALERT_TX_ENABLE.Value = 0
        '
        'DSDBM_NETWORK_CALL_ALERT_RX_ENABLE
        '
        Me.DSDBM_NETWORK_CALL_ALERT_RX_ENABLE.AllowDrop = True
        Me.DSDBM_NETWORK_CALL_ALERT_RX_ENABLE.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_NETWORK_CALL_ALERT_RX_ENABLE.Caption = "DSDBM_NETWORK_CALL_ALERT_RX_ENABLE"
        resources.ApplyResources(Me.DSDBM_NETWORK_CALL_ALERT_RX_ENABLE, "DSDBM_NETWORK_CALL_ALERT_RX_ENABLE")
        Me.DSDBM_NETWORK_CALL_ALERT_RX_ENABLE.ID = "DSDBM_NETWORK_CALL_ALERT_RX_ENABLE"
        Me.DSDBM_NETWORK_CALL_ALERT_RX_ENABLE.LabelWidthFactor = 0.7!
        Me.DSDBM_NETWORK_CALL_ALERT_RX_ENABLE.Name = "DSDBM_NETWORK_CALL_ALERT_RX_ENABLE"
        Me.DSDBM_NETWORK_CALL_ALERT_RX_ENABLE.NavigatorStream = 1
        Me.DSDBM_NETWORK_CALL_ALERT_RX_ENABLE.Value = 0
        '
        'fldFrame3
        '
        Me.fldFrame3.Controls.Add(Me.DSDBM_NETWORK_RADIO_UNIT_MONITOR_TX_TIME)
        Me.fldFrame3.Controls.Add(Me.DSDBM_NETWORK_RADIO_UNIT_MONITOR_RX_ENABLE)
        resources.ApplyResources(Me.fldFrame3, "fldFrame3")
        Me.fldFrame3.Name = "fldFrame3"
        Me.fldFrame3.TabStop = False
        '
        'DSDBM_NETWORK_RADIO_UNIT_MONITOR_TX_TIME
        '
        Me.DSDBM_NETWORK_RADIO_UNIT_MONITOR_TX_TIME.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_NETWORK_RADIO_UNIT_MONITOR_TX_TIME.Caption = "DSDBM_NETWORK_RADIO_UNIT_MONITOR_TX_TIME"
        resources.ApplyResources(Me.DSDBM_NETWORK_RADIO_UNIT_MONITOR_TX_TIME, "DSDBM_NETWORK_RADIO_UNIT_MONITOR_TX_TIME")
        Me.DSDBM_NETWORK_RADIO_UNIT_MONITOR_TX_TIME.ID = "DSDBM_NETWORK_RADIO_UNIT_MONITOR_TX_TIME"
        Me.DSDBM_NETWORK_RADIO_UNIT_MONITOR_TX_TIME.LabelWidthFactor = 0.7!
        Me.DSDBM_NETWORK_RADIO_UNIT_MONITOR_TX_TIME.Name = "DSDBM_NETWORK_RADIO_UNIT_MONITOR_TX_TIME"
        Me.DSDBM_NETWORK_RADIO_UNIT_MONITOR_TX_TIME.NavigatorStream = 1
        Me.DSDBM_NETWORK_RADIO_UNIT_MONITOR_TX_TIME.ReadOnly = False
        '
        'DSDBM_NETWORK_RADIO_UNIT_MONITOR_RX_ENABLE
        '
        Me.DSDBM_NETWORK_RADIO_UNIT_MONITOR_RX_ENABLE.AllowDrop = True
        Me.DSDBM_NETWORK_RADIO_UNIT_MONITOR_RX_ENABLE.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_NETWORK_RADIO_UNIT_MONITOR_RX_ENABLE.Caption = "DSDBM_NETWORK_RADIO_UNIT_MONITOR_RX_ENABLE"
        resources.ApplyResources(Me.DSDBM_NETWORK_RADIO_UNIT_MONITOR_RX_ENABLE, "DSDBM_NETWORK_RADIO_UNIT_MONITOR_RX_ENABLE")
        Me.DSDBM_NETWORK_RADIO_UNIT_MONITOR_RX_ENABLE.ID = "DSDBM_NETWORK_RADIO_UNIT_MONITOR_RX_ENABLE"
        Me.DSDBM_NETWORK_RADIO_UNIT_MONITOR_RX_ENABLE.LabelWidthFactor = 0.7!
        Me.DSDBM_NETWORK_RADIO_UNIT_MONITOR_RX_ENABLE.Name = "DSDBM_NETWORK_RADIO_UNIT_MONITOR_RX_ENABLE"
        Me.DSDBM_NETWORK_RADIO_UNIT_MONITOR_RX_ENABLE.NavigatorStream = 1
        Me.DSDBM_NETWORK_RADIO_UNIT_MONITOR_RX_ENABLE.Value = 0
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me._frameIpBearer)
        Me.TabPage1.Controls.Add(Me.fldFrame10)
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Name = "TabPage1"
        '
        '_frameIpBearer
        '
        Me._frameIpBearer.Controls.Add(Me.DSDBM_NETWORK_DATA_USE_UNCONFIRMED_LINK_LAYER_DELIVERY)
        Me._frameIpBearer.Controls.Add(Me.DSDBM_NETWORK_APCO_NAT_LIST_SET_ID)
        resources.ApplyResources(Me._frameIpBearer, "_frameIpBearer")
        Me._frameIpBearer.Name = "_frameIpBearer"
        Me._frameIpBearer.TabStop = False
        '
        'DSDBM_NETWORK_DATA_USE_UNCONFIRMED_LINK_LAYER_DELIVERY
        '
        Me.DSDBM_NETWORK_DATA_USE_UNCONFIRMED_LINK_LAYER_DELIVERY.AllowDrop = True
        Me.DSDBM_NETWORK_DATA_USE_UNCONFIRMED_LINK_LAYER_DELIVERY.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_NETWORK_DATA_USE_UNCONFIRMED_LINK_LAYER_DELIVERY.Caption = "DSDBM_NETWORK_DATA_USE_UNCONFIRMED_LINK_LAYER_DELIVERY"
        resources.ApplyResources(Me.DSDBM_NETWORK_DATA_USE_UNCONFIRMED_LINK_LAYER_DELIVERY, "DSDBM_NETWORK_DATA_USE_UNCONFIRMED_LINK_LAYER_DELIVERY")
        Me.DSDBM_NETWORK_DATA_USE_UNCONFIRMED_LINK_LAYER_DELIVERY.ID = "DSDBM_NETWORK_DATA_USE_UNCONFIRMED_LINK_LAYER_DELIVERY"
        Me.DSDBM_NETWORK_DATA_USE_UNCONFIRMED_LINK_LAYER_DELIVERY.LabelWidthFactor = 0.7!
        Me.DSDBM_NETWORK_DATA_USE_UNCONFIRMED_LINK_LAYER_DELIVERY.Name = "DSDBM_NETWORK_DATA_USE_UNCONFIRMED_LINK_LAYER_DELIVERY"
        Me.DSDBM_NETWORK_DATA_USE_UNCONFIRMED_LINK_LAYER_DELIVERY.NavigatorStream = 1
        Me.DSDBM_NETWORK_DATA_USE_UNCONFIRMED_LINK_LAYER_DELIVERY.Value = 0
        '
        'DSDBM_NETWORK_APCO_NAT_LIST_SET_ID
        '
        Me.DSDBM_NETWORK_APCO_NAT_LIST_SET_ID.AllowDrop = True
        Me.DSDBM_NETWORK_APCO_NAT_LIST_SET_ID.BackColor = System.Drawing.SystemColors.Control
        CType(Me.DSDBM_NETWORK_APCO_NAT_LIST_SET_ID, UI.fldComboField).Caption = "DSDBM_NETWORK_APCO_NAT_LIST_SET_ID"
        resources.ApplyResources(Me.DSDBM_NETWORK_APCO_NAT_LIST_SET_ID, "DSDBM_NETWORK_APCO_NAT_LIST_SET_ID")
        Me.DSDBM_NETWORK_APCO_NAT_LIST_SET_ID.ID = "DSDBM_NETWORK_APCO_NAT_LIST_SET_ID"
        Me.DSDBM_NETWORK_APCO_NAT_LIST_SET_ID.LabelWidthFactor = 0.7!
        Me.DSDBM_NETWORK_APCO_NAT_LIST_SET_ID.Name = "DSDBM_NETWORK_APCO_NAT_LIST_SET_ID"
        Me.DSDBM_NETWORK_APCO_NAT_LIST_SET_ID.NavigatorStream = 1
        '
        'fldFrame10
        '
        Me.fldFrame10.Controls.Add(Me.DSDBM_NETWORK_APCO_DATA_CAI_MAX_TX)
        Me.fldFrame10.Controls.Add(Me.DSDBM_NETWORK_APCO_DATA_CAI_RESPONSE_TIMER)
        resources.ApplyResources(Me.fldFrame10, "fldFrame10")
        Me.fldFrame10.Name = "fldFrame10"
        Me.fldFrame10.TabStop = False
        '
        'DSDBM_NETWORK_APCO_DATA_CAI_MAX_TX
        '
        Me.DSDBM_NETWORK_APCO_DATA_CAI_MAX_TX.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_NETWORK_APCO_DATA_CAI_MAX_TX.Caption = "DSDBM_NETWORK_APCO_DATA_CAI_MAX_TX"
        resources.ApplyResources(Me.DSDBM_NETWORK_APCO_DATA_CAI_MAX_TX, "DSDBM_NETWORK_APCO_DATA_CAI_MAX_TX")
        Me.DSDBM_NETWORK_APCO_DATA_CAI_MAX_TX.ID = "DSDBM_NETWORK_APCO_DATA_CAI_MAX_TX"
        Me.DSDBM_NETWORK_APCO_DATA_CAI_MAX_TX.LabelWidthFactor = 0.7!
        Me.DSDBM_NETWORK_APCO_DATA_CAI_MAX_TX.Name = "DSDBM_NETWORK_APCO_DATA_CAI_MAX_TX"
        Me.DSDBM_NETWORK_APCO_DATA_CAI_MAX_TX.NavigatorStream = 1
        Me.DSDBM_NETWORK_APCO_DATA_CAI_MAX_TX.ReadOnly = False
        '
        'DSDBM_NETWORK_APCO_DATA_CAI_RESPONSE_TIMER
        '
        Me.DSDBM_NETWORK_APCO_DATA_CAI_RESPONSE_TIMER.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_NETWORK_APCO_DATA_CAI_RESPONSE_TIMER.Caption = "DSDBM_NETWORK_APCO_DATA_CAI_RESPONSE_TIMER"
        resources.ApplyResources(Me.DSDBM_NETWORK_APCO_DATA_CAI_RESPONSE_TIMER, "DSDBM_NETWORK_APCO_DATA_CAI_RESPONSE_TIMER")
        Me.DSDBM_NETWORK_APCO_DATA_CAI_RESPONSE_TIMER.ID = "DSDBM_NETWORK_APCO_DATA_CAI_RESPONSE_TIMER"
        Me.DSDBM_NETWORK_APCO_DATA_CAI_RESPONSE_TIMER.LabelWidthFactor = 0.7!
        Me.DSDBM_NETWORK_APCO_DATA_CAI_RESPONSE_TIMER.Name = "DSDBM_NETWORK_APCO_DATA_CAI_RESPONSE_TIMER"
        Me.DSDBM_NETWORK_APCO_DATA_CAI_RESPONSE_TIMER.NavigatorStream = 1
        Me.DSDBM_NETWORK_APCO_DATA_CAI_RESPONSE_TIMER.ReadOnly = False
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.fldFrame5)
        Me.TabPage2.Controls.Add(Me.fldFrame4)
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.Name = "TabPage2"
        '
        'fldFrame5
        '
        Me.fldFrame5.Controls.Add(Me.DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_DESTINATION)
        Me.fldFrame5.Controls.Add(Me.DSDBM_NETWORK_APCO_MESSAGE_UPDATE_STRAPPED_INDIVIDUAL_DEST)
        resources.ApplyResources(Me.fldFrame5, "fldFrame5")
        Me.fldFrame5.Name = "fldFrame5"
        Me.fldFrame5.TabStop = False
        '
        'DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_DESTINATION
        '
        Me.DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_DESTINATION.AllowDrop = True
        Me.DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_DESTINATION.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_DESTINATION.Caption = "DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_DESTINATION"
        resources.ApplyResources(Me.DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_DESTINATION, "DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_DESTINATION")
        Me.DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_DESTINATION.ID = "DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_DESTINATION"
        Me.DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_DESTINATION.LabelWidthFactor = 0.6!
        Me.DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_DESTINATION.Name = "DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_DESTINATION"
        Me.DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_DESTINATION.NavigatorStream = 1
        '
        'DSDBM_NETWORK_APCO_MESSAGE_UPDATE_STRAPPED_INDIVIDUAL_DEST
        '
        Me.DSDBM_NETWORK_APCO_MESSAGE_UPDATE_STRAPPED_INDIVIDUAL_DEST.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_NETWORK_APCO_MESSAGE_UPDATE_STRAPPED_INDIVIDUAL_DEST.Caption = "DSDBM_NETWORK_APCO_MESSAGE_UPDATE_STRAPPED_INDIVIDUAL_DEST"
        resources.ApplyResources(Me.DSDBM_NETWORK_APCO_MESSAGE_UPDATE_STRAPPED_INDIVIDUAL_DEST, "DSDBM_NETWORK_APCO_MESSAGE_UPDATE_STRAPPED_INDIVIDUAL_DEST")
        Me.DSDBM_NETWORK_APCO_MESSAGE_UPDATE_STRAPPED_INDIVIDUAL_DEST.ID = "DSDBM_NETWORK_APCO_MESSAGE_UPDATE_STRAPPED_INDIVIDUAL_DEST"
        Me.DSDBM_NETWORK_APCO_MESSAGE_UPDATE_STRAPPED_INDIVIDUAL_DEST.LabelWidthFactor = 0.7!
        Me.DSDBM_NETWORK_APCO_MESSAGE_UPDATE_STRAPPED_INDIVIDUAL_DEST.Name = "DSDBM_NETWORK_APCO_MESSAGE_UPDATE_STRAPPED_INDIVIDUAL_DEST"
        Me.DSDBM_NETWORK_APCO_MESSAGE_UPDATE_STRAPPED_INDIVIDUAL_DEST.NavigatorStream = 1
        Me.DSDBM_NETWORK_APCO_MESSAGE_UPDATE_STRAPPED_INDIVIDUAL_DEST.ReadOnly = False
        '
        'fldFrame4
        '
        Me.fldFrame4.Controls.Add(Me.DSDBM_NETWORK_APCO_MESSAGE_UPDATE_RX_ENABLE)
        Me.fldFrame4.Controls.Add(Me.DSDBM_NETWORK_APCO_MESSAGELIST_LABEL)
        Me.fldFrame4.Controls.Add(Me.DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_ENABLE)
        resources.ApplyResources(Me.fldFrame4, "fldFrame4")
        Me.fldFrame4.Name = "fldFrame4"
        Me.fldFrame4.TabStop = False
        '
        'DSDBM_NETWORK_APCO_MESSAGE_UPDATE_RX_ENABLE
        '
        Me.DSDBM_NETWORK_APCO_MESSAGE_UPDATE_RX_ENABLE.AllowDrop = True
        Me.DSDBM_NETWORK_APCO_MESSAGE_UPDATE_RX_ENABLE.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_NETWORK_APCO_MESSAGE_UPDATE_RX_ENABLE.Caption = "DSDBM_NETWORK_APCO_MESSAGE_UPDATE_RX_ENABLE"
        resources.ApplyResources(Me.DSDBM_NETWORK_APCO_MESSAGE_UPDATE_RX_ENABLE, "DSDBM_NETWORK_APCO_MESSAGE_UPDATE_RX_ENABLE")
        Me.DSDBM_NETWORK_APCO_MESSAGE_UPDATE_RX_ENABLE.ID = "DSDBM_NETWORK_APCO_MESSAGE_UPDATE_RX_ENABLE"
        Me.DSDBM_NETWORK_APCO_MESSAGE_UPDATE_RX_ENABLE.LabelWidthFactor = 0.7!
        Me.DSDBM_NETWORK_APCO_MESSAGE_UPDATE_RX_ENABLE.Name = "DSDBM_NETWORK_APCO_MESSAGE_UPDATE_RX_ENABLE"
        Me.DSDBM_NETWORK_APCO_MESSAGE_UPDATE_RX_ENABLE.NavigatorStream = 1
        Me.DSDBM_NETWORK_APCO_MESSAGE_UPDATE_RX_ENABLE.Value = 0
        '
        'DSDBM_NETWORK_APCO_MESSAGELIST_LABEL
        '
        Me.DSDBM_NETWORK_APCO_MESSAGELIST_LABEL.AllowDrop = True
        Me.DSDBM_NETWORK_APCO_MESSAGELIST_LABEL.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_NETWORK_APCO_MESSAGELIST_LABEL.Caption = "DSDBM_NETWORK_APCO_MESSAGELIST_LABEL"
        resources.ApplyResources(Me.DSDBM_NETWORK_APCO_MESSAGELIST_LABEL, "DSDBM_NETWORK_APCO_MESSAGELIST_LABEL")
        Me.DSDBM_NETWORK_APCO_MESSAGELIST_LABEL.ID = "DSDBM_NETWORK_APCO_MESSAGELIST_LABEL"
        Me.DSDBM_NETWORK_APCO_MESSAGELIST_LABEL.LabelWidthFactor = 0.6!
        Me.DSDBM_NETWORK_APCO_MESSAGELIST_LABEL.Name = "DSDBM_NETWORK_APCO_MESSAGELIST_LABEL"
        Me.DSDBM_NETWORK_APCO_MESSAGELIST_LABEL.NavigatorStream = 1
        '
        'DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_ENABLE
        '
        Me.DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_ENABLE.AllowDrop = True
        Me.DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_ENABLE.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_ENABLE.Caption = "DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_ENABLE"
        resources.ApplyResources(Me.DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_ENABLE, "DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_ENABLE")
        Me.DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_ENABLE.ID = "DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_ENABLE"
        Me.DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_ENABLE.LabelWidthFactor = 0.7!
        Me.DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_ENABLE.Name = "DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_ENABLE"
        Me.DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_ENABLE.NavigatorStream = 1
        Me.DSDBM_NETWORK_APCO_MESSAGE_UPDATE_TX_ENABLE.Value = 0
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage3.Controls.Add(Me.fldFrame12)
        Me.TabPage3.Controls.Add(Me.fldFrame6)
        Me.TabPage3.Controls.Add(Me.fldFrame7)
        resources.ApplyResources(Me.TabPage3, "TabPage3")
        Me.TabPage3.Name = "TabPage3"
        '
        'fldFrame12
        '
        Me.fldFrame12.Controls.Add(Me.DSDBM_NETWORK_STATUSID_SET_ID)
        Me.fldFrame12.Controls.Add(Me.DSDBM_NETWORK_APCO_STATUS_REQUEST_RX_ENABLE)
        resources.ApplyResources(Me.fldFrame12, "fldFrame12")
        Me.fldFrame12.Name = "fldFrame12"
        Me.fldFrame12.TabStop = False
        '
        'DSDBM_NETWORK_STATUSID_SET_ID
        '
        Me.DSDBM_NETWORK_STATUSID_SET_ID.AllowDrop = True
        Me.DSDBM_NETWORK_STATUSID_SET_ID.BackColor = System.Drawing.SystemColors.Control
        CType(Me.DSDBM_NETWORK_STATUSID_SET_ID, UI.fldComboField).Caption = "DSDBM_NETWORK_STATUSID_SET_ID"
        resources.ApplyResources(Me.DSDBM_NETWORK_STATUSID_SET_ID, "DSDBM_NETWORK_STATUSID_SET_ID")
        Me.DSDBM_NETWORK_STATUSID_SET_ID.ID = "DSDBM_NETWORK_STATUSID_SET_ID"
        Me.DSDBM_NETWORK_STATUSID_SET_ID.LabelWidthFactor = 0.6!
        Me.DSDBM_NETWORK_STATUSID_SET_ID.Name = "DSDBM_NETWORK_STATUSID_SET_ID"
        Me.DSDBM_NETWORK_STATUSID_SET_ID.NavigatorStream = 1
        '
        'DSDBM_NETWORK_APCO_STATUS_REQUEST_RX_ENABLE
        '
        Me.DSDBM_NETWORK_APCO_STATUS_REQUEST_RX_ENABLE.AllowDrop = True
        Me.DSDBM_NETWORK_APCO_STATUS_REQUEST_RX_ENABLE.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_NETWORK_APCO_STATUS_REQUEST_RX_ENABLE.Caption = "DSDBM_NETWORK_APCO_STATUS_REQUEST_RX_ENABLE"
        resources.ApplyResources(Me.DSDBM_NETWORK_APCO_STATUS_REQUEST_RX_ENABLE, "DSDBM_NETWORK_APCO_STATUS_REQUEST_RX_ENABLE")
        Me.DSDBM_NETWORK_APCO_STATUS_REQUEST_RX_ENABLE.ID = "DSDBM_NETWORK_APCO_STATUS_REQUEST_RX_ENABLE"
        Me.DSDBM_NETWORK_APCO_STATUS_REQUEST_RX_ENABLE.LabelWidthFactor = 0.7!
        Me.DSDBM_NETWORK_APCO_STATUS_REQUEST_RX_ENABLE.Name = "DSDBM_NETWORK_APCO_STATUS_REQUEST_RX_ENABLE"
        Me.DSDBM_NETWORK_APCO_STATUS_REQUEST_RX_ENABLE.NavigatorStream = 1
        Me.DSDBM_NETWORK_APCO_STATUS_REQUEST_RX_ENABLE.Value = 0
        '
        'fldFrame6
        '
        Me.fldFrame6.Controls.Add(Me.DSDBM_NETWORK_STATUS_UPDATE_TX_ENABLE)
        Me.fldFrame6.Controls.Add(Me.DSDBM_NETWORK_STATUS_UPDATE_RX_ENABLE)
        Me.fldFrame6.Controls.Add(Me.fldLoneWorkerStatus)
        resources.ApplyResources(Me.fldFrame6, "fldFrame6")
        Me.fldFrame6.Name = "fldFrame6"
        Me.fldFrame6.TabStop = False
        '
        'DSDBM_NETWORK_STATUS_UPDATE_TX_ENABLE
        '
        Me.DSDBM_NETWORK_STATUS_UPDATE_TX_ENABLE.AllowDrop = True
        Me.DSDBM_NETWORK_STATUS_UPDATE_TX_ENABLE.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_NETWORK_STATUS_UPDATE_TX_ENABLE.Caption = "DSDBM_NETWORK_STATUS_UPDATE_TX_ENABLE"
        resources.ApplyResources(Me.DSDBM_NETWORK_STATUS_UPDATE_TX_ENABLE, "DSDBM_NETWORK_STATUS_UPDATE_TX_ENABLE")
        Me.DSDBM_NETWORK_STATUS_UPDATE_TX_ENABLE.ID = "DSDBM_NETWORK_STATUS_UPDATE_TX_ENABLE"
        Me.DSDBM_NETWORK_STATUS_UPDATE_TX_ENABLE.LabelWidthFactor = 0.7!
        Me.DSDBM_NETWORK_STATUS_UPDATE_TX_ENABLE.Name = "DSDBM_NETWORK_STATUS_UPDATE_TX_ENABLE"
        Me.DSDBM_NETWORK_STATUS_UPDATE_TX_ENABLE.NavigatorStream = 1
        Me.DSDBM_NETWORK_STATUS_UPDATE_TX_ENABLE.Value = 0
        '
        'DSDBM_NETWORK_STATUS_UPDATE_RX_ENABLE
        '
        Me.DSDBM_NETWORK_STATUS_UPDATE_RX_ENABLE.AllowDrop = True
        Me.DSDBM_NETWORK_STATUS_UPDATE_RX_ENABLE.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_NETWORK_STATUS_UPDATE_RX_ENABLE.Caption = "DSDBM_NETWORK_STATUS_UPDATE_RX_ENABLE"
        resources.ApplyResources(Me.DSDBM_NETWORK_STATUS_UPDATE_RX_ENABLE, "DSDBM_NETWORK_STATUS_UPDATE_RX_ENABLE")
        Me.DSDBM_NETWORK_STATUS_UPDATE_RX_ENABLE.ID = "DSDBM_NETWORK_STATUS_UPDATE_RX_ENABLE"
        Me.DSDBM_NETWORK_STATUS_UPDATE_RX_ENABLE.LabelWidthFactor = 0.7!
        Me.DSDBM_NETWORK_STATUS_UPDATE_RX_ENABLE.Name = "DSDBM_NETWORK_STATUS_UPDATE_RX_ENABLE"
        Me.DSDBM_NETWORK_STATUS_UPDATE_RX_ENABLE.NavigatorStream = 1
        Me.DSDBM_NETWORK_STATUS_UPDATE_RX_ENABLE.Value = 0
        '
        'fldLoneWorkerStatus
        '
        Me.fldLoneWorkerStatus.AllowDrop = True
        Me.fldLoneWorkerStatus.BackColor = System.Drawing.SystemColors.Control
        Me.fldLoneWorkerStatus.Caption = "DSDBM_NETWORK_APCO_VIRTUAL_LONEWORKER_STATUSIDLABEL"
        resources.ApplyResources(Me.fldLoneWorkerStatus, "fldLoneWorkerStatus")
        Me.fldLoneWorkerStatus.ID = "DSDBM_NETWORK_APCO_VIRTUAL_LONEWORKER_STATUSIDLABEL"
        Me.fldLoneWorkerStatus.LabelWidthFactor = 0.6!
        Me.fldLoneWorkerStatus.Name = "fldLoneWorkerStatus"
        Me.fldLoneWorkerStatus.NavigatorStream = 1
        '
        'fldFrame7
        '
        Me.fldFrame7.Controls.Add(Me.DSDBM_NETWORK_STATUS_UPDATE_STRAPPED_INDIVIDUAL_DEST)
        Me.fldFrame7.Controls.Add(Me.DSDBM_NETWORK_STATUS_UPDATE_TX_DESTINATION)
        resources.ApplyResources(Me.fldFrame7, "fldFrame7")
        Me.fldFrame7.Name = "fldFrame7"
        Me.fldFrame7.TabStop = False
        '
        'DSDBM_NETWORK_STATUS_UPDATE_STRAPPED_INDIVIDUAL_DEST
        '
        Me.DSDBM_NETWORK_STATUS_UPDATE_STRAPPED_INDIVIDUAL_DEST.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_NETWORK_STATUS_UPDATE_STRAPPED_INDIVIDUAL_DEST.Caption = "DSDBM_NETWORK_STATUS_UPDATE_STRAPPED_INDIVIDUAL_DEST"
        resources.ApplyResources(Me.DSDBM_NETWORK_STATUS_UPDATE_STRAPPED_INDIVIDUAL_DEST, "DSDBM_NETWORK_STATUS_UPDATE_STRAPPED_INDIVIDUAL_DEST")
        Me.DSDBM_NETWORK_STATUS_UPDATE_STRAPPED_INDIVIDUAL_DEST.ID = "DSDBM_NETWORK_STATUS_UPDATE_STRAPPED_INDIVIDUAL_DEST"
        Me.DSDBM_NETWORK_STATUS_UPDATE_STRAPPED_INDIVIDUAL_DEST.LabelWidthFactor = 0.7!
        Me.DSDBM_NETWORK_STATUS_UPDATE_STRAPPED_INDIVIDUAL_DEST.Name = "DSDBM_NETWORK_STATUS_UPDATE_STRAPPED_INDIVIDUAL_DEST"
        Me.DSDBM_NETWORK_STATUS_UPDATE_STRAPPED_INDIVIDUAL_DEST.NavigatorStream = 1
        Me.DSDBM_NETWORK_STATUS_UPDATE_STRAPPED_INDIVIDUAL_DEST.ReadOnly = False
        '
        'DSDBM_NETWORK_STATUS_UPDATE_TX_DESTINATION
        '
        Me.DSDBM_NETWORK_STATUS_UPDATE_TX_DESTINATION.AllowDrop = True
        Me.DSDBM_NETWORK_STATUS_UPDATE_TX_DESTINATION.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_NETWORK_STATUS_UPDATE_TX_DESTINATION.Caption = "DSDBM_NETWORK_STATUS_UPDATE_TX_DESTINATION"
        resources.ApplyResources(Me.DSDBM_NETWORK_STATUS_UPDATE_TX_DESTINATION, "DSDBM_NETWORK_STATUS_UPDATE_TX_DESTINATION")
        Me.DSDBM_NETWORK_STATUS_UPDATE_TX_DESTINATION.ID = "DSDBM_NETWORK_STATUS_UPDATE_TX_DESTINATION"
        Me.DSDBM_NETWORK_STATUS_UPDATE_TX_DESTINATION.LabelWidthFactor = 0.6!
        Me.DSDBM_NETWORK_STATUS_UPDATE_TX_DESTINATION.Name = "DSDBM_NETWORK_STATUS_UPDATE_TX_DESTINATION"
        Me.DSDBM_NETWORK_STATUS_UPDATE_TX_DESTINATION.NavigatorStream = 1
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage4.Controls.Add(Me.fldFrame8)
        resources.ApplyResources(Me.TabPage4, "TabPage4")
        Me.TabPage4.Name = "TabPage4"
        '
        'fldFrame8
        '
        resources.ApplyResources(Me.fldFrame8, "fldFrame8")
        Me.fldFrame8.Controls.Add(Me.DSDBM_NETWORK_APCO_SECURE_UNINHIBIT_RX_ENABLE)
        Me.fldFrame8.Controls.Add(Me.DSDBM_NETWORK_APCO_SECURE_INHIBIT_RX_ENABLE)
        Me.fldFrame8.Controls.Add(Me.DSDBM_NETWORK_INHIBIT_RX_ENABLE)
        Me.fldFrame8.Controls.Add(Me.DSDBM_NETWORK_UNINHIBIT_RX_ENABLE)
        Me.fldFrame8.Controls.Add(Me.DSDBM_NETWORK_APCO_INHIBIT_UNINHIBIT_SOURCE_ID)
        Me.fldFrame8.Controls.Add(Me.grdRadioIDs)
        Me.fldFrame8.Name = "fldFrame8"
        Me.fldFrame8.TabStop = False
        '
        'DSDBM_NETWORK_APCO_SECURE_UNINHIBIT_RX_ENABLE
        '
        Me.DSDBM_NETWORK_APCO_SECURE_UNINHIBIT_RX_ENABLE.AllowDrop = True
        Me.DSDBM_NETWORK_APCO_SECURE_UNINHIBIT_RX_ENABLE.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_NETWORK_APCO_SECURE_UNINHIBIT_RX_ENABLE.Caption = "DSDBM_NETWORK_APCO_SECURE_UNINHIBIT_RX_ENABLE"
        resources.ApplyResources(Me.DSDBM_NETWORK_APCO_SECURE_UNINHIBIT_RX_ENABLE, "DSDBM_NETWORK_APCO_SECURE_UNINHIBIT_RX_ENABLE")
        Me.DSDBM_NETWORK_APCO_SECURE_UNINHIBIT_RX_ENABLE.ID = "DSDBM_NETWORK_APCO_SECURE_UNINHIBIT_RX_ENABLE"
        Me.DSDBM_NETWORK_APCO_SECURE_UNINHIBIT_RX_ENABLE.LabelWidthFactor = 0.7!
        Me.DSDBM_NETWORK_APCO_SECURE_UNINHIBIT_RX_ENABLE.Name = "DSDBM_NETWORK_APCO_SECURE_UNINHIBIT_RX_ENABLE"
        Me.DSDBM_NETWORK_APCO_SECURE_UNINHIBIT_RX_ENABLE.NavigatorStream = 1
        Me.DSDBM_NETWORK_APCO_SECURE_UNINHIBIT_RX_ENABLE.Value = 0
        '
        'DSDBM_NETWORK_APCO_SECURE_INHIBIT_RX_ENABLE
        '
        Me.DSDBM_NETWORK_APCO_SECURE_INHIBIT_RX_ENABLE.AllowDrop = True
        Me.DSDBM_NETWORK_APCO_SECURE_INHIBIT_RX_ENABLE.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_NETWORK_APCO_SECURE_INHIBIT_RX_ENABLE.Caption = "DSDBM_NETWORK_APCO_SECURE_INHIBIT_RX_ENABLE"
        resources.ApplyResources(Me.DSDBM_NETWORK_APCO_SECURE_INHIBIT_RX_ENABLE, "DSDBM_NETWORK_APCO_SECURE_INHIBIT_RX_ENABLE")
        Me.DSDBM_NETWORK_APCO_SECURE_INHIBIT_RX_ENABLE.ID = "DSDBM_NETWORK_APCO_SECURE_INHIBIT_RX_ENABLE"
        Me.DSDBM_NETWORK_APCO_SECURE_INHIBIT_RX_ENABLE.LabelWidthFactor = 0.7!
        Me.DSDBM_NETWORK_APCO_SECURE_INHIBIT_RX_ENABLE.Name = "DSDBM_NETWORK_APCO_SECURE_INHIBIT_RX_ENABLE"
        Me.DSDBM_NETWORK_APCO_SECURE_INHIBIT_RX_ENABLE.NavigatorStream = 1
        Me.DSDBM_NETWORK_APCO_SECURE_INHIBIT_RX_ENABLE.Value = 0
        '
        'DSDBM_NETWORK_INHIBIT_RX_ENABLE
        '
        Me.DSDBM_NETWORK_INHIBIT_RX_ENABLE.AllowDrop = True
        Me.DSDBM_NETWORK_INHIBIT_RX_ENABLE.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_NETWORK_INHIBIT_RX_ENABLE.Caption = "DSDBM_NETWORK_INHIBIT_RX_ENABLE"
        resources.ApplyResources(Me.DSDBM_NETWORK_INHIBIT_RX_ENABLE, "DSDBM_NETWORK_INHIBIT_RX_ENABLE")
        Me.DSDBM_NETWORK_INHIBIT_RX_ENABLE.ID = "DSDBM_NETWORK_INHIBIT_RX_ENABLE"
        Me.DSDBM_NETWORK_INHIBIT_RX_ENABLE.LabelWidthFactor = 0.7!
        Me.DSDBM_NETWORK_INHIBIT_RX_ENABLE.Name = "DSDBM_NETWORK_INHIBIT_RX_ENABLE"
        Me.DSDBM_NETWORK_INHIBIT_RX_ENABLE.NavigatorStream = 1
        Me.DSDBM_NETWORK_INHIBIT_RX_ENABLE.Value = 0
        '
        'DSDBM_NETWORK_UNINHIBIT_RX_ENABLE
        '
        Me.DSDBM_NETWORK_UNINHIBIT_RX_ENABLE.AllowDrop = True
        Me.DSDBM_NETWORK_UNINHIBIT_RX_ENABLE.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_NETWORK_UNINHIBIT_RX_ENABLE.Caption = "DSDBM_NETWORK_UNINHIBIT_RX_ENABLE"
        resources.ApplyResources(Me.DSDBM_NETWORK_UNINHIBIT_RX_ENABLE, "DSDBM_NETWORK_UNINHIBIT_RX_ENABLE")
        Me.DSDBM_NETWORK_UNINHIBIT_RX_ENABLE.ID = "DSDBM_NETWORK_UNINHIBIT_RX_ENABLE"
        Me.DSDBM_NETWORK_UNINHIBIT_RX_ENABLE.LabelWidthFactor = 0.7!
        Me.DSDBM_NETWORK_UNINHIBIT_RX_ENABLE.Name = "DSDBM_NETWORK_UNINHIBIT_RX_ENABLE"
        Me.DSDBM_NETWORK_UNINHIBIT_RX_ENABLE.NavigatorStream = 1
        Me.DSDBM_NETWORK_UNINHIBIT_RX_ENABLE.Value = 0
        '
        'DSDBM_NETWORK_APCO_INHIBIT_UNINHIBIT_SOURCE_ID
        '
        Me.DSDBM_NETWORK_APCO_INHIBIT_UNINHIBIT_SOURCE_ID.AllowDrop = True
        Me.DSDBM_NETWORK_APCO_INHIBIT_UNINHIBIT_SOURCE_ID.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_NETWORK_APCO_INHIBIT_UNINHIBIT_SOURCE_ID.Caption = "DSDBM_NETWORK_APCO_INHIBIT_UNINHIBIT_SOURCE_ID"
        resources.ApplyResources(Me.DSDBM_NETWORK_APCO_INHIBIT_UNINHIBIT_SOURCE_ID, "DSDBM_NETWORK_APCO_INHIBIT_UNINHIBIT_SOURCE_ID")
        Me.DSDBM_NETWORK_APCO_INHIBIT_UNINHIBIT_SOURCE_ID.ID = "DSDBM_NETWORK_APCO_INHIBIT_UNINHIBIT_SOURCE_ID"
        Me.DSDBM_NETWORK_APCO_INHIBIT_UNINHIBIT_SOURCE_ID.LabelWidthFactor = 0.7!
        Me.DSDBM_NETWORK_APCO_INHIBIT_UNINHIBIT_SOURCE_ID.Name = "DSDBM_NETWORK_APCO_INHIBIT_UNINHIBIT_SOURCE_ID"
        Me.DSDBM_NETWORK_APCO_INHIBIT_UNINHIBIT_SOURCE_ID.NavigatorStream = 1
        '
        'grdRadioIDs
        '
        Me.grdRadioIDs.AllowUserToDeleteRows = True
        resources.ApplyResources(Me.grdRadioIDs, "grdRadioIDs")
        Me.grdRadioIDs.BackColor = System.Drawing.SystemColors.Control
        Me.grdRadioIDs.ButtonAdd = True
        Me.grdRadioIDs.ButtonDelete = True
        Me.grdRadioIDs.ButtonRepeat = False
        Me.grdRadioIDs.Fields = "|DSDBM_APCO_VIRTUAL_INHIBIT_SRC_ID|0     |Text|0|"
        Me.grdRadioIDs.ID = "RadioIDs"
        Me.grdRadioIDs.Name = "grdRadioIDs"
        Me.grdRadioIDs.Sortable = False
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage5.Controls.Add(Me.fldFrame18)
        Me.TabPage5.Controls.Add(Me.fldFrame15)
        Me.TabPage5.Controls.Add(Me.fldFrame14)
        Me.TabPage5.Controls.Add(Me.fldFrame13)
        resources.ApplyResources(Me.TabPage5, "TabPage5")
        Me.TabPage5.Name = "TabPage5"
        '
        'fldFrame18
        '
        Me.fldFrame18.Controls.Add(Me.DSDBM_NETWORK_APCO_VIRTUAL_USER_DATA_ENCRYPT_LABEL)
        resources.ApplyResources(Me.fldFrame18, "fldFrame18")
        Me.fldFrame18.Name = "fldFrame18"
        Me.fldFrame18.TabStop = False
        '
        'DSDBM_NETWORK_APCO_VIRTUAL_USER_DATA_ENCRYPT_LABEL
        '
        Me.DSDBM_NETWORK_APCO_VIRTUAL_USER_DATA_ENCRYPT_LABEL.AllowDrop = True
        Me.DSDBM_NETWORK_APCO_VIRTUAL_USER_DATA_ENCRYPT_LABEL.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_NETWORK_APCO_VIRTUAL_USER_DATA_ENCRYPT_LABEL.Caption = "DSDBM_NETWORK_APCO_VIRTUAL_USER_DATA_ENCRYPT_LABEL"
        resources.ApplyResources(Me.DSDBM_NETWORK_APCO_VIRTUAL_USER_DATA_ENCRYPT_LABEL, "DSDBM_NETWORK_APCO_VIRTUAL_USER_DATA_ENCRYPT_LABEL")
        Me.DSDBM_NETWORK_APCO_VIRTUAL_USER_DATA_ENCRYPT_LABEL.ID = "DSDBM_NETWORK_APCO_VIRTUAL_USER_DATA_ENCRYPT_LABEL"
        Me.DSDBM_NETWORK_APCO_VIRTUAL_USER_DATA_ENCRYPT_LABEL.LabelWidthFactor = 0.7!
        Me.DSDBM_NETWORK_APCO_VIRTUAL_USER_DATA_ENCRYPT_LABEL.Name = "DSDBM_NETWORK_APCO_VIRTUAL_USER_DATA_ENCRYPT_LABEL"
        Me.DSDBM_NETWORK_APCO_VIRTUAL_USER_DATA_ENCRYPT_LABEL.NavigatorStream = 1
        '
        'fldFrame15
        '
        Me.fldFrame15.Controls.Add(Me.DSDBM_NETWORK_APCO_VIRTUAL_INDIVIDUAL_CALL_ENCRYPT_LABEL)
        resources.ApplyResources(Me.fldFrame15, "fldFrame15")
        Me.fldFrame15.Name = "fldFrame15"
        Me.fldFrame15.TabStop = False
        '
        'DSDBM_NETWORK_APCO_VIRTUAL_INDIVIDUAL_CALL_ENCRYPT_LABEL
        '
        Me.DSDBM_NETWORK_APCO_VIRTUAL_INDIVIDUAL_CALL_ENCRYPT_LABEL.AllowDrop = True
        Me.DSDBM_NETWORK_APCO_VIRTUAL_INDIVIDUAL_CALL_ENCRYPT_LABEL.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_NETWORK_APCO_VIRTUAL_INDIVIDUAL_CALL_ENCRYPT_LABEL.Caption = "DSDBM_NETWORK_APCO_VIRTUAL_INDIVIDUAL_CALL_ENCRYPT_LABEL"
        resources.ApplyResources(Me.DSDBM_NETWORK_APCO_VIRTUAL_INDIVIDUAL_CALL_ENCRYPT_LABEL, "DSDBM_NETWORK_APCO_VIRTUAL_INDIVIDUAL_CALL_ENCRYPT_LABEL")
        Me.DSDBM_NETWORK_APCO_VIRTUAL_INDIVIDUAL_CALL_ENCRYPT_LABEL.ID = "DSDBM_NETWORK_APCO_VIRTUAL_INDIVIDUAL_CALL_ENCRYPT_LABEL"
        Me.DSDBM_NETWORK_APCO_VIRTUAL_INDIVIDUAL_CALL_ENCRYPT_LABEL.LabelWidthFactor = 0.7!
        Me.DSDBM_NETWORK_APCO_VIRTUAL_INDIVIDUAL_CALL_ENCRYPT_LABEL.Name = "DSDBM_NETWORK_APCO_VIRTUAL_INDIVIDUAL_CALL_ENCRYPT_LABEL"
        Me.DSDBM_NETWORK_APCO_VIRTUAL_INDIVIDUAL_CALL_ENCRYPT_LABEL.NavigatorStream = 1
        '
        'fldFrame14
        '
        Me.fldFrame14.Controls.Add(Me.fldIdTrackerField1)
        Me.fldFrame14.Controls.Add(Me.DSDBM_NETWORK_APCO_ENCRYPT_KEY_SELECTABLE)
        Me.fldFrame14.Controls.Add(Me.DSDBM_NETWORK_APCO_ENCRYPT_MODE)
        resources.ApplyResources(Me.fldFrame14, "fldFrame14")
        Me.fldFrame14.Name = "fldFrame14"
        Me.fldFrame14.TabStop = False
        '
        'fldIdTrackerField1
        '
        Me.fldIdTrackerField1.AllowDrop = True
        Me.fldIdTrackerField1.BackColor = System.Drawing.SystemColors.Control
        Me.fldIdTrackerField1.Caption = "DSDBM_NETWORK_APCO_VIRTUAL_ENCRYPT_LABEL"
        resources.ApplyResources(Me.fldIdTrackerField1, "fldIdTrackerField1")
        Me.fldIdTrackerField1.ID = "DSDBM_NETWORK_APCO_VIRTUAL_ENCRYPT_LABEL"
        Me.fldIdTrackerField1.LabelWidthFactor = 0.7!
        Me.fldIdTrackerField1.Name = "fldIdTrackerField1"
        Me.fldIdTrackerField1.NavigatorStream = 1
        '
        'DSDBM_NETWORK_APCO_ENCRYPT_KEY_SELECTABLE
        '
        Me.DSDBM_NETWORK_APCO_ENCRYPT_KEY_SELECTABLE.AllowDrop = True
        Me.DSDBM_NETWORK_APCO_ENCRYPT_KEY_SELECTABLE.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_NETWORK_APCO_ENCRYPT_KEY_SELECTABLE.Caption = "Encryption Key Selection Type"
        resources.ApplyResources(Me.DSDBM_NETWORK_APCO_ENCRYPT_KEY_SELECTABLE, "DSDBM_NETWORK_APCO_ENCRYPT_KEY_SELECTABLE")
        Me.DSDBM_NETWORK_APCO_ENCRYPT_KEY_SELECTABLE.ID = "DSDBM_NETWORK_APCO_ENCRYPT_KEY_SELECTABLE"
        Me.DSDBM_NETWORK_APCO_ENCRYPT_KEY_SELECTABLE.LabelWidthFactor = 0.7!
        Me.DSDBM_NETWORK_APCO_ENCRYPT_KEY_SELECTABLE.Name = "DSDBM_NETWORK_APCO_ENCRYPT_KEY_SELECTABLE"
        Me.DSDBM_NETWORK_APCO_ENCRYPT_KEY_SELECTABLE.NavigatorStream = 1
        '
        'DSDBM_NETWORK_APCO_ENCRYPT_MODE
        '
        Me.DSDBM_NETWORK_APCO_ENCRYPT_MODE.AllowDrop = True
        Me.DSDBM_NETWORK_APCO_ENCRYPT_MODE.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_NETWORK_APCO_ENCRYPT_MODE.Caption = "Encryption Mode"
        resources.ApplyResources(Me.DSDBM_NETWORK_APCO_ENCRYPT_MODE, "DSDBM_NETWORK_APCO_ENCRYPT_MODE")
        Me.DSDBM_NETWORK_APCO_ENCRYPT_MODE.ID = "DSDBM_NETWORK_APCO_ENCRYPT_MODE"
        Me.DSDBM_NETWORK_APCO_ENCRYPT_MODE.LabelWidthFactor = 0.7!
        Me.DSDBM_NETWORK_APCO_ENCRYPT_MODE.Name = "DSDBM_NETWORK_APCO_ENCRYPT_MODE"
        Me.DSDBM_NETWORK_APCO_ENCRYPT_MODE.NavigatorStream = 1
        '
        'fldFrame13
        '
        Me.fldFrame13.Controls.Add(Me.DSDBM_NETWORK_APCO_ENCRYPT_APPLY_PKD_WHEN_ENCRYPTION_OFF)
        Me.fldFrame13.Controls.Add(Me.DSDBM_NETWORK_APCO_ENCRYPT_PROPER_KEY_DETECTION)
        Me.fldFrame13.Controls.Add(Me.DSDBM_NETWORK_APCO_USE_TG_ENCRYPTION)
        resources.ApplyResources(Me.fldFrame13, "fldFrame13")
        Me.fldFrame13.Name = "fldFrame13"
        Me.fldFrame13.TabStop = False
        '
        'DSDBM_NETWORK_APCO_ENCRYPT_APPLY_PKD_WHEN_ENCRYPTION_OFF
        '
        Me.DSDBM_NETWORK_APCO_ENCRYPT_APPLY_PKD_WHEN_ENCRYPTION_OFF.AllowDrop = True
        Me.DSDBM_NETWORK_APCO_ENCRYPT_APPLY_PKD_WHEN_ENCRYPTION_OFF.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_NETWORK_APCO_ENCRYPT_APPLY_PKD_WHEN_ENCRYPTION_OFF.Caption = "DSDBM_NETWORK_APCO_ENCRYPT_APPLY_PKD_WHEN_ENCRYPTION_OFF"
        resources.ApplyResources(Me.DSDBM_NETWORK_APCO_ENCRYPT_APPLY_PKD_WHEN_ENCRYPTION_OFF, "DSDBM_NETWORK_APCO_ENCRYPT_APPLY_PKD_WHEN_ENCRYPTION_OFF")
        Me.DSDBM_NETWORK_APCO_ENCRYPT_APPLY_PKD_WHEN_ENCRYPTION_OFF.ID = "DSDBM_NETWORK_APCO_ENCRYPT_APPLY_PKD_WHEN_ENCRYPTION_OFF"
        Me.DSDBM_NETWORK_APCO_ENCRYPT_APPLY_PKD_WHEN_ENCRYPTION_OFF.LabelWidthFactor = 0.7!
        Me.DSDBM_NETWORK_APCO_ENCRYPT_APPLY_PKD_WHEN_ENCRYPTION_OFF.Name = "DSDBM_NETWORK_APCO_ENCRYPT_APPLY_PKD_WHEN_ENCRYPTION_OFF"
        Me.DSDBM_NETWORK_APCO_ENCRYPT_APPLY_PKD_WHEN_ENCRYPTION_OFF.NavigatorStream = 1
        Me.DSDBM_NETWORK_APCO_ENCRYPT_APPLY_PKD_WHEN_ENCRYPTION_OFF.Value = 0
        '
        'DSDBM_NETWORK_APCO_ENCRYPT_PROPER_KEY_DETECTION
        '
        Me.DSDBM_NETWORK_APCO_ENCRYPT_PROPER_KEY_DETECTION.AllowDrop = True
        Me.DSDBM_NETWORK_APCO_ENCRYPT_PROPER_KEY_DETECTION.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_NETWORK_APCO_ENCRYPT_PROPER_KEY_DETECTION.Caption = "DSDBM_NETWORK_APCO_ENCRYPT_PROPER_KEY_DETECTION"
        resources.ApplyResources(Me.DSDBM_NETWORK_APCO_ENCRYPT_PROPER_KEY_DETECTION, "DSDBM_NETWORK_APCO_ENCRYPT_PROPER_KEY_DETECTION")
        Me.DSDBM_NETWORK_APCO_ENCRYPT_PROPER_KEY_DETECTION.ID = "DSDBM_NETWORK_APCO_ENCRYPT_PROPER_KEY_DETECTION"
        Me.DSDBM_NETWORK_APCO_ENCRYPT_PROPER_KEY_DETECTION.LabelWidthFactor = 0.7!
        Me.DSDBM_NETWORK_APCO_ENCRYPT_PROPER_KEY_DETECTION.Name = "DSDBM_NETWORK_APCO_ENCRYPT_PROPER_KEY_DETECTION"
        Me.DSDBM_NETWORK_APCO_ENCRYPT_PROPER_KEY_DETECTION.NavigatorStream = 1
        Me.DSDBM_NETWORK_APCO_ENCRYPT_PROPER_KEY_DETECTION.Value = 0
        '
        'DSDBM_NETWORK_APCO_USE_TG_ENCRYPTION
        '
        Me.DSDBM_NETWORK_APCO_USE_TG_ENCRYPTION.AllowDrop = True
        Me.DSDBM_NETWORK_APCO_USE_TG_ENCRYPTION.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_NETWORK_APCO_USE_TG_ENCRYPTION.Caption = "DSDBM_NETWORK_APCO_USE_TG_ENCRYPTION"
        resources.ApplyResources(Me.DSDBM_NETWORK_APCO_USE_TG_ENCRYPTION, "DSDBM_NETWORK_APCO_USE_TG_ENCRYPTION")
        Me.DSDBM_NETWORK_APCO_USE_TG_ENCRYPTION.ID = "DSDBM_NETWORK_APCO_USE_TG_ENCRYPTION"
        Me.DSDBM_NETWORK_APCO_USE_TG_ENCRYPTION.LabelWidthFactor = 0.7!
        Me.DSDBM_NETWORK_APCO_USE_TG_ENCRYPTION.Name = "DSDBM_NETWORK_APCO_USE_TG_ENCRYPTION"
        Me.DSDBM_NETWORK_APCO_USE_TG_ENCRYPTION.NavigatorStream = 1
        Me.DSDBM_NETWORK_APCO_USE_TG_ENCRYPTION.Value = 0
        '
        'TabPage6
        '
        Me.TabPage6.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage6.Controls.Add(Me.fldFrame9)
        resources.ApplyResources(Me.TabPage6, "TabPage6")
        Me.TabPage6.Name = "TabPage6"
        '
        'fldFrame9
        '
        Me.fldFrame9.Controls.Add(Me.DSDBM_VIRTUAL_KMF_PROFILE_ID)
        resources.ApplyResources(Me.fldFrame9, "fldFrame9")
        Me.fldFrame9.Name = "fldFrame9"
        Me.fldFrame9.TabStop = False
        '
        'DSDBM_VIRTUAL_KMF_PROFILE_ID
        '
        Me.DSDBM_VIRTUAL_KMF_PROFILE_ID.AllowDrop = True
        Me.DSDBM_VIRTUAL_KMF_PROFILE_ID.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_VIRTUAL_KMF_PROFILE_ID.Caption = "KMF Profile ID"
        resources.ApplyResources(Me.DSDBM_VIRTUAL_KMF_PROFILE_ID, "DSDBM_VIRTUAL_KMF_PROFILE_ID")
        Me.DSDBM_VIRTUAL_KMF_PROFILE_ID.ID = "DSDBM_VIRTUAL_KMF_PROFILE_ID"
        Me.DSDBM_VIRTUAL_KMF_PROFILE_ID.LabelWidthFactor = 0.7!
        Me.DSDBM_VIRTUAL_KMF_PROFILE_ID.Name = "DSDBM_VIRTUAL_KMF_PROFILE_ID"
        Me.DSDBM_VIRTUAL_KMF_PROFILE_ID.NavigatorStream = 1
        '
        'TabPage7
        '
        Me.TabPage7.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage7.Controls.Add(Me.fldFrame16)
        resources.ApplyResources(Me.TabPage7, "TabPage7")
        Me.TabPage7.Name = "TabPage7"
        '
        'fldFrame16
        '
        Me.fldFrame16.Controls.Add(Me.DSDBM_APCO_TX_SHORT_RANDOM_RANGE)
        Me.fldFrame16.Controls.Add(Me.DSDBM_APCO_TX_RESP_RANDOM_RANGE)
        Me.fldFrame16.Controls.Add(Me.DSDBM_APCO_TX_LONG_RANDOM_RANGE)
        resources.ApplyResources(Me.fldFrame16, "fldFrame16")
        Me.fldFrame16.Name = "fldFrame16"
        Me.fldFrame16.TabStop = False
        '
        'DSDBM_APCO_TX_SHORT_RANDOM_RANGE
        '
        Me.DSDBM_APCO_TX_SHORT_RANDOM_RANGE.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_APCO_TX_SHORT_RANDOM_RANGE.Caption = "DSDBM_APCO_TX_SHORT_RANDOM_RANGE"
        resources.ApplyResources(Me.DSDBM_APCO_TX_SHORT_RANDOM_RANGE, "DSDBM_APCO_TX_SHORT_RANDOM_RANGE")
        Me.DSDBM_APCO_TX_SHORT_RANDOM_RANGE.ID = "DSDBM_APCO_TX_SHORT_RANDOM_RANGE"
        Me.DSDBM_APCO_TX_SHORT_RANDOM_RANGE.LabelWidthFactor = 0.7!
        Me.DSDBM_APCO_TX_SHORT_RANDOM_RANGE.Name = "DSDBM_APCO_TX_SHORT_RANDOM_RANGE"
        Me.DSDBM_APCO_TX_SHORT_RANDOM_RANGE.NavigatorStream = 1
        Me.DSDBM_APCO_TX_SHORT_RANDOM_RANGE.ReadOnly = False
        '
        'DSDBM_APCO_TX_RESP_RANDOM_RANGE
        '
        Me.DSDBM_APCO_TX_RESP_RANDOM_RANGE.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_APCO_TX_RESP_RANDOM_RANGE.Caption = "DSDBM_APCO_TX_RESP_RANDOM_RANGE"
        resources.ApplyResources(Me.DSDBM_APCO_TX_RESP_RANDOM_RANGE, "DSDBM_APCO_TX_RESP_RANDOM_RANGE")
        Me.DSDBM_APCO_TX_RESP_RANDOM_RANGE.ID = "DSDBM_APCO_TX_RESP_RANDOM_RANGE"
        Me.DSDBM_APCO_TX_RESP_RANDOM_RANGE.LabelWidthFactor = 0.7!
        Me.DSDBM_APCO_TX_RESP_RANDOM_RANGE.Name = "DSDBM_APCO_TX_RESP_RANDOM_RANGE"
        Me.DSDBM_APCO_TX_RESP_RANDOM_RANGE.NavigatorStream = 1
        Me.DSDBM_APCO_TX_RESP_RANDOM_RANGE.ReadOnly = False
        '
        'DSDBM_APCO_TX_LONG_RANDOM_RANGE
        '
        Me.DSDBM_APCO_TX_LONG_RANDOM_RANGE.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_APCO_TX_LONG_RANDOM_RANGE.Caption = "DSDBM_APCO_TX_LONG_RANDOM_RANGE"
        resources.ApplyResources(Me.DSDBM_APCO_TX_LONG_RANDOM_RANGE, "DSDBM_APCO_TX_LONG_RANDOM_RANGE")
        Me.DSDBM_APCO_TX_LONG_RANDOM_RANGE.ID = "DSDBM_APCO_TX_LONG_RANDOM_RANGE"
        Me.DSDBM_APCO_TX_LONG_RANDOM_RANGE.LabelWidthFactor = 0.7!
        Me.DSDBM_APCO_TX_LONG_RANDOM_RANGE.Name = "DSDBM_APCO_TX_LONG_RANDOM_RANGE"
        Me.DSDBM_APCO_TX_LONG_RANDOM_RANGE.NavigatorStream = 1
        Me.DSDBM_APCO_TX_LONG_RANDOM_RANGE.ReadOnly = False
        '
        '_dataAcqTab
        '
        Me._dataAcqTab.BackColor = System.Drawing.SystemColors.Control
        Me._dataAcqTab.Controls.Add(Me._frameDataAcqUdpIp)
        Me._dataAcqTab.Controls.Add(Me._frameDataAcqConvAddress)
        Me._dataAcqTab.Controls.Add(Me._dataAcqProfileFrame)
        resources.ApplyResources(Me._dataAcqTab, "_dataAcqTab")
        Me._dataAcqTab.Name = "_dataAcqTab"
        '
        '_frameDataAcqUdpIp
        '
        Me._frameDataAcqUdpIp.Controls.Add(DSDBM_NETWORK_DATA_ACQUISITION_UDP_IP_DEST_ADDRESS_NUM1)
        Me._frameDataAcqUdpIp.Controls.Add(Me.DSDBM_NETWORK_DATA_ACQUISITION_UDP_IP_DEST_UDP_PORT)
        Me._frameDataAcqUdpIp.Controls.Add(Me.DSDBM_NETWORK_DATA_ACQUISITION_SEND_OVER_UDP_IP)
        resources.ApplyResources(Me._frameDataAcqUdpIp, "_frameDataAcqUdpIp")
        Me._frameDataAcqUdpIp.Name = "_frameDataAcqUdpIp"
        Me._frameDataAcqUdpIp.TabStop = False
        '
        'DSDBM_NETWORK_DATA_ACQUISITION_UDP_IP_DEST_UDP_PORT
        '
        Me.DSDBM_NETWORK_DATA_ACQUISITION_UDP_IP_DEST_UDP_PORT.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_NETWORK_DATA_ACQUISITION_UDP_IP_DEST_UDP_PORT.Caption = "DSDBM_NETWORK_DATA_ACQUISITION_UDP_IP_DEST_UDP_PORT"
        resources.ApplyResources(Me.DSDBM_NETWORK_DATA_ACQUISITION_UDP_IP_DEST_UDP_PORT, "DSDBM_NETWORK_DATA_ACQUISITION_UDP_IP_DEST_UDP_PORT")
        Me.DSDBM_NETWORK_DATA_ACQUISITION_UDP_IP_DEST_UDP_PORT.ID = "DSDBM_NETWORK_DATA_ACQUISITION_UDP_IP_DEST_UDP_PORT"
        Me.DSDBM_NETWORK_DATA_ACQUISITION_UDP_IP_DEST_UDP_PORT.LabelWidthFactor = 0.6!
        Me.DSDBM_NETWORK_DATA_ACQUISITION_UDP_IP_DEST_UDP_PORT.Name = "DSDBM_NETWORK_DATA_ACQUISITION_UDP_IP_DEST_UDP_PORT"
        Me.DSDBM_NETWORK_DATA_ACQUISITION_UDP_IP_DEST_UDP_PORT.NavigatorStream = 1
        Me.DSDBM_NETWORK_DATA_ACQUISITION_UDP_IP_DEST_UDP_PORT.ReadOnly = False
        '
        'DSDBM_NETWORK_DATA_ACQUISITION_SEND_OVER_UDP_IP
        '
        Me.DSDBM_NETWORK_DATA_ACQUISITION_SEND_OVER_UDP_IP.AllowDrop = True
        Me.DSDBM_NETWORK_DATA_ACQUISITION_SEND_OVER_UDP_IP.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_NETWORK_DATA_ACQUISITION_SEND_OVER_UDP_IP.Caption = "DSDBM_NETWORK_DATA_ACQUISITION_SEND_OVER_UDP_IP"
        resources.ApplyResources(Me.DSDBM_NETWORK_DATA_ACQUISITION_SEND_OVER_UDP_IP, "DSDBM_NETWORK_DATA_ACQUISITION_SEND_OVER_UDP_IP")
        Me.DSDBM_NETWORK_DATA_ACQUISITION_SEND_OVER_UDP_IP.ID = "DSDBM_NETWORK_DATA_ACQUISITION_SEND_OVER_UDP_IP"
        Me.DSDBM_NETWORK_DATA_ACQUISITION_SEND_OVER_UDP_IP.LabelWidthFactor = 0.6!
        Me.DSDBM_NETWORK_DATA_ACQUISITION_SEND_OVER_UDP_IP.Name = "DSDBM_NETWORK_DATA_ACQUISITION_SEND_OVER_UDP_IP"
        Me.DSDBM_NETWORK_DATA_ACQUISITION_SEND_OVER_UDP_IP.NavigatorStream = 1
        Me.DSDBM_NETWORK_DATA_ACQUISITION_SEND_OVER_UDP_IP.Value = 0
        '
        '_frameDataAcqConvAddress
        '
        Me._frameDataAcqConvAddress.Controls.Add(Me.DSDBM_NETWORK_DATA_ACQUISITION_DEST_ADDRESS_HEX)
        Me._frameDataAcqConvAddress.Controls.Add(Me.DSDBM_NETWORK_DATA_ACQUISITION_DEST_ADDRESS_BROADCAST)
        Me._frameDataAcqConvAddress.Controls.Add(Me.DSDBM_NETWORK_DATA_ACQUISITION_DEST_ADDRESS)
        resources.ApplyResources(Me._frameDataAcqConvAddress, "_frameDataAcqConvAddress")
        Me._frameDataAcqConvAddress.Name = "_frameDataAcqConvAddress"
        Me._frameDataAcqConvAddress.TabStop = False
        '
        'DSDBM_NETWORK_DATA_ACQUISITION_DEST_ADDRESS_HEX
        '
        Me.DSDBM_NETWORK_DATA_ACQUISITION_DEST_ADDRESS_HEX.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_NETWORK_DATA_ACQUISITION_DEST_ADDRESS_HEX.Caption = "DSDBM_NETWORK_DATA_ACQUISITION_DEST_ADDRESS_HEX"
        resources.ApplyResources(Me.DSDBM_NETWORK_DATA_ACQUISITION_DEST_ADDRESS_HEX, "DSDBM_NETWORK_DATA_ACQUISITION_DEST_ADDRESS_HEX")
        Me.DSDBM_NETWORK_DATA_ACQUISITION_DEST_ADDRESS_HEX.ID = "DSDBM_NETWORK_DATA_ACQUISITION_DEST_ADDRESS_HEX"
        Me.DSDBM_NETWORK_DATA_ACQUISITION_DEST_ADDRESS_HEX.LabelWidthFactor = 0.6!
        Me.DSDBM_NETWORK_DATA_ACQUISITION_DEST_ADDRESS_HEX.Name = "DSDBM_NETWORK_DATA_ACQUISITION_DEST_ADDRESS_HEX"
        Me.DSDBM_NETWORK_DATA_ACQUISITION_DEST_ADDRESS_HEX.NavigatorStream = 1
        Me.DSDBM_NETWORK_DATA_ACQUISITION_DEST_ADDRESS_HEX.ReadOnly = False
        '
        'DSDBM_NETWORK_DATA_ACQUISITION_DEST_ADDRESS_BROADCAST
        '
        Me.DSDBM_NETWORK_DATA_ACQUISITION_DEST_ADDRESS_BROADCAST.AllowDrop = True
        Me.DSDBM_NETWORK_DATA_ACQUISITION_DEST_ADDRESS_BROADCAST.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_NETWORK_DATA_ACQUISITION_DEST_ADDRESS_BROADCAST.Caption = "DSDBM_NETWORK_DATA_ACQUISITION_DEST_ADDRESS_BROADCAST"
        resources.ApplyResources(Me.DSDBM_NETWORK_DATA_ACQUISITION_DEST_ADDRESS_BROADCAST, "DSDBM_NETWORK_DATA_ACQUISITION_DEST_ADDRESS_BROADCAST")
        Me.DSDBM_NETWORK_DATA_ACQUISITION_DEST_ADDRESS_BROADCAST.ID = "DSDBM_NETWORK_DATA_ACQUISITION_DEST_ADDRESS_BROADCAST"
        Me.DSDBM_NETWORK_DATA_ACQUISITION_DEST_ADDRESS_BROADCAST.LabelWidthFactor = 0.6!
        Me.DSDBM_NETWORK_DATA_ACQUISITION_DEST_ADDRESS_BROADCAST.Name = "DSDBM_NETWORK_DATA_ACQUISITION_DEST_ADDRESS_BROADCAST"
        Me.DSDBM_NETWORK_DATA_ACQUISITION_DEST_ADDRESS_BROADCAST.NavigatorStream = 1
        Me.DSDBM_NETWORK_DATA_ACQUISITION_DEST_ADDRESS_BROADCAST.Value = 0
        '
        'DSDBM_NETWORK_DATA_ACQUISITION_DEST_ADDRESS
        '
        Me.DSDBM_NETWORK_DATA_ACQUISITION_DEST_ADDRESS.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_NETWORK_DATA_ACQUISITION_DEST_ADDRESS.Caption = "DSDBM_NETWORK_DATA_ACQUISITION_DEST_ADDRESS"
        resources.ApplyResources(Me.DSDBM_NETWORK_DATA_ACQUISITION_DEST_ADDRESS, "DSDBM_NETWORK_DATA_ACQUISITION_DEST_ADDRESS")
        Me.DSDBM_NETWORK_DATA_ACQUISITION_DEST_ADDRESS.ID = "DSDBM_NETWORK_DATA_ACQUISITION_DEST_ADDRESS"
        Me.DSDBM_NETWORK_DATA_ACQUISITION_DEST_ADDRESS.LabelWidthFactor = 0.6!
        Me.DSDBM_NETWORK_DATA_ACQUISITION_DEST_ADDRESS.Name = "DSDBM_NETWORK_DATA_ACQUISITION_DEST_ADDRESS"
        Me.DSDBM_NETWORK_DATA_ACQUISITION_DEST_ADDRESS.NavigatorStream = 1
        Me.DSDBM_NETWORK_DATA_ACQUISITION_DEST_ADDRESS.ReadOnly = False
        '
        '_dataAcqProfileFrame
        '
        Me._dataAcqProfileFrame.Controls.Add(Me.DSDBM_NETWORK_DATA_ACQUISITION_PROFILE_ID)
        resources.ApplyResources(Me._dataAcqProfileFrame, "_dataAcqProfileFrame")
        Me._dataAcqProfileFrame.Name = "_dataAcqProfileFrame"
        Me._dataAcqProfileFrame.TabStop = False
        '
        'DSDBM_NETWORK_DATA_ACQUISITION_PROFILE_ID
        '
        Me.DSDBM_NETWORK_DATA_ACQUISITION_PROFILE_ID.AllowDrop = True
        Me.DSDBM_NETWORK_DATA_ACQUISITION_PROFILE_ID.BackColor = System.Drawing.SystemColors.Control
        CType(Me.DSDBM_NETWORK_DATA_ACQUISITION_PROFILE_ID, UI.fldComboField).Caption = "DSDBM_NETWORK_DATA_ACQUISITION_PROFILE_ID"
        resources.ApplyResources(Me.DSDBM_NETWORK_DATA_ACQUISITION_PROFILE_ID, "DSDBM_NETWORK_DATA_ACQUISITION_PROFILE_ID")
        Me.DSDBM_NETWORK_DATA_ACQUISITION_PROFILE_ID.ID = "DSDBM_NETWORK_DATA_ACQUISITION_PROFILE_ID"
        Me.DSDBM_NETWORK_DATA_ACQUISITION_PROFILE_ID.LabelWidthFactor = 0.6!
        Me.DSDBM_NETWORK_DATA_ACQUISITION_PROFILE_ID.Name = "DSDBM_NETWORK_DATA_ACQUISITION_PROFILE_ID"
        Me.DSDBM_NETWORK_DATA_ACQUISITION_PROFILE_ID.NavigatorStream = 1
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
        'usrctlP25CommonTriMode
        '
        Me.Controls.Add(Me.TabControl)
        Me.Controls.Add(Me.fldCPNav)
        Me.Name = "usrctlP25CommonTriMode"
        resources.ApplyResources(Me, "$this")
        Me.Controls.SetChildIndex(Me.fldCPNav, 0)
        Me.Controls.SetChildIndex(Me.TabControl, 0)
        Me.TabControl.ResumeLayout(False)
        Me.TabPage0.ResumeLayout(False)
        Me.fldFrame11.ResumeLayout(False)
        Me.fldFrame1.ResumeLayout(False)
        Me.fldFrame2.ResumeLayout(False)
        Me.fldFrame3.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me._frameIpBearer.ResumeLayout(False)
        Me.fldFrame10.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.fldFrame5.ResumeLayout(False)
        Me.fldFrame4.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.fldFrame12.ResumeLayout(False)
        Me.fldFrame6.ResumeLayout(False)
        Me.fldFrame7.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.fldFrame8.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.fldFrame18.ResumeLayout(False)
        Me.fldFrame15.ResumeLayout(False)
        Me.fldFrame14.ResumeLayout(False)
        Me.fldFrame13.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.fldFrame9.ResumeLayout(False)
        Me.TabPage7.ResumeLayout(False)
        Me.fldFrame16.ResumeLayout(False)
        Me._dataAcqTab.ResumeLayout(False)
        Me._frameDataAcqUdpIp.ResumeLayout(False)
        Me._frameDataAcqConvAddress.ResumeLayout(False)
        Me._dataAcqProfileFrame.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents DSDBM_NETWORK_APCO_ENCRYPT_APPLY_PKD_WHEN_ENCRYPTION_OFF As UI.fldCheckboxField
    Private WithEvents _frameIpBearer As UI.fldFrame
    Private WithEvents DSDBM_NETWORK_DATA_USE_UNCONFIRMED_LINK_LAYER_DELIVERY As UI.fldCheckboxField
    Private WithEvents DSDBM_NETWORK_APCO_NAT_LIST_SET_ID As UI.fldIdTrackerField
    Friend WithEvents _dataAcqTab As System.Windows.Forms.TabPage
    Private WithEvents _dataAcqProfileFrame As UI.fldFrame
    Private WithEvents DSDBM_NETWORK_DATA_ACQUISITION_PROFILE_ID As UI.fldIdTrackerField
    Private WithEvents _frameDataAcqConvAddress As UI.fldFrame
    Private WithEvents DSDBM_NETWORK_DATA_ACQUISITION_DEST_ADDRESS_HEX As UI.fldTextField
    Private WithEvents DSDBM_NETWORK_DATA_ACQUISITION_DEST_ADDRESS_BROADCAST As UI.fldCheckboxField
    Private WithEvents DSDBM_NETWORK_DATA_ACQUISITION_DEST_ADDRESS As UI.fldTextField
    Private WithEvents _frameDataAcqUdpIp As UI.fldFrame
    Private WithEvents DSDBM_NETWORK_DATA_ACQUISITION_UDP_IP_DEST_UDP_PORT As UI.fldTextField
    Private WithEvents DSDBM_NETWORK_DATA_ACQUISITION_SEND_OVER_UDP_IP As UI.fldCheckboxField
End Class
End Namespace
