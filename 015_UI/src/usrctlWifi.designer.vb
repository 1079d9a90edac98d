Namespace UI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class usrctlWifi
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    <CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(usrctlWifi))
        Me.fldPageNavigatorProfiles = New UI.fldPageNavigator()
        Me.TabControlWifi = New System.Windows.Forms.TabControl()
        Me._tabPageCommon = New System.Windows.Forms.TabPage()
        Me._generalFrame = New UI.fldFrame()
        Me.DSDBM_WIFI_REGION_COUNTRY = New UI.fldComboField()
        Me.DSDBM_WIFI_OPERATION_MODE = New UI.fldComboField()
        Me.DSDBM_WIFI_SSID = New UI.fldTextField()
        Me._securityFrame = New UI.fldFrame()
        Me.DSDBM_WIFI_PRE_SHARED_KEY = New UI.fldTextField()
        Me.DSDBM_WIFI_SECURITY_MODE = New UI.fldComboField()
        Me._tabPageStation = New System.Windows.Forms.TabPage()
        Me._scanningFrame = New UI.fldFrame()
        Me.DSDBM_WIFI_CHANNEL_SCAN_METHOD = New UI.fldComboField()
        Me._addressesFrame = New UI.fldFrame()
        Me.DSDBM_WIFI_DHCP = New UI.fldCheckboxField()
        Me.DSDBM_VIRTUAL_WIFI_SUBNET_MASK = New UI.fldIpAddressField()
        Me.DSDBM_VIRUTAL_WIFI_DNS_IP_ADDRESS = New UI.fldIpAddressField()
        Me.DSDBM_VIRUTAL_WIFI_GATEWAY_IP_ADDRESS = New UI.fldIpAddressField()
        Me.DSDBM_VIRUTAL_WIFI_IP_ADDRESS = New UI.fldIpAddressField()
        Me._tabPageAccessPoint = New System.Windows.Forms.TabPage()
        Me._channelFrame = New UI.fldFrame()
        Me.DSDBM_WIFI_CHANNEL = New UI.fldTextField()
        Me.DSDBM_WIFI_BROADCAST_SSID = New UI.fldCheckboxField()
        Me.DSDBM_WIFI_CHANNEL_MODE = New UI.fldComboField()
        Me._accessPointSecurityFrame = New UI.fldFrame()
        Me.DSDBM_WIFI_RADIUS_SERVER_PORT = New UI.fldTextField()
        Me.DSDBM_VIRTUAL_WIFI_RADIUS_SERVER_IP_ADDRESS = New UI.fldIpAddressField()
        Me.TabControlWifi.SuspendLayout()
        Me._tabPageCommon.SuspendLayout()
        Me._generalFrame.SuspendLayout()
        Me._securityFrame.SuspendLayout()
        Me._tabPageStation.SuspendLayout()
        Me._scanningFrame.SuspendLayout()
        Me._addressesFrame.SuspendLayout()
        Me._tabPageAccessPoint.SuspendLayout()
        Me._channelFrame.SuspendLayout()
        Me._accessPointSecurityFrame.SuspendLayout()
        Me.SuspendLayout()
        '
        'fldPageNavigatorProfiles
        '
        resources.ApplyResources(Me.fldPageNavigatorProfiles, "fldPageNavigatorProfiles")
        Me.fldPageNavigatorProfiles.BackColor = System.Drawing.SystemColors.Control
        Me.fldPageNavigatorProfiles.ButtonAdd = True
        Me.fldPageNavigatorProfiles.ButtonDelete = True
        Me.fldPageNavigatorProfiles.ButtonRepeat = True
        Me.fldPageNavigatorProfiles.Cursor = System.Windows.Forms.Cursors.Default
        Me.fldPageNavigatorProfiles.GridControl = Nothing
        Me.fldPageNavigatorProfiles.GridID = "WifiProfiles"
        Me.fldPageNavigatorProfiles.GuideUIID = "DSDBM_WIFI_SSID"
        Me.fldPageNavigatorProfiles.NumberRecords = 0
        Me.fldPageNavigatorProfiles.Name = "fldPageNavigatorProfiles"
        Me.fldPageNavigatorProfiles.NavigatorStream = 1
        Me.fldPageNavigatorProfiles.Position = 0
        Me.fldPageNavigatorProfiles.PositionStorageUIID = "DSDBM_CURRENT_WIFI_PROFILE_ID"
        Me.fldPageNavigatorProfiles.SubNavigator = ""
        '
        'TabControlWifi
        '
        resources.ApplyResources(Me.TabControlWifi, "TabControlWifi")
        Me.TabControlWifi.Controls.Add(Me._tabPageCommon)
        Me.TabControlWifi.Controls.Add(Me._tabPageStation)
        Me.TabControlWifi.Controls.Add(Me._tabPageAccessPoint)
        Me.TabControlWifi.Name = "TabControlWifi"
        Me.TabControlWifi.SelectedIndex = 0
        '
        '_tabPageCommon
        '
        Me._tabPageCommon.BackColor = System.Drawing.SystemColors.Control
        Me._tabPageCommon.Controls.Add(Me._generalFrame)
        Me._tabPageCommon.Controls.Add(Me._securityFrame)
        resources.ApplyResources(Me._tabPageCommon, "_tabPageCommon")
        Me._tabPageCommon.Name = "_tabPageCommon"
        '
        '_generalFrame
        '
        Me._generalFrame.Controls.Add(Me.DSDBM_WIFI_REGION_COUNTRY)
        Me._generalFrame.Controls.Add(Me.DSDBM_WIFI_OPERATION_MODE)
        Me._generalFrame.Controls.Add(Me.DSDBM_WIFI_SSID)
        resources.ApplyResources(Me._generalFrame, "_generalFrame")
        Me._generalFrame.Name = "_generalFrame"
        Me._generalFrame.TabStop = False
        '
        'DSDBM_WIFI_REGION_COUNTRY
        '
        Me.DSDBM_WIFI_REGION_COUNTRY.AllowDrop = True
        Me.DSDBM_WIFI_REGION_COUNTRY.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_WIFI_REGION_COUNTRY.Caption = "DSDBM_WIFI_REGION_COUNTRY"
        resources.ApplyResources(Me.DSDBM_WIFI_REGION_COUNTRY, "DSDBM_WIFI_REGION_COUNTRY")
        Me.DSDBM_WIFI_REGION_COUNTRY.ID = "DSDBM_WIFI_REGION_COUNTRY"
        Me.DSDBM_WIFI_REGION_COUNTRY.LabelWidthFactor = 0.5R
        Me.DSDBM_WIFI_REGION_COUNTRY.Name = "DSDBM_WIFI_REGION_COUNTRY"
        Me.DSDBM_WIFI_REGION_COUNTRY.NavigatorStream = 1
        '
        'DSDBM_WIFI_OPERATION_MODE
        '
        Me.DSDBM_WIFI_OPERATION_MODE.AllowDrop = True
        Me.DSDBM_WIFI_OPERATION_MODE.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_WIFI_OPERATION_MODE.Caption = "DSDBM_WIFI_OPERATION_MODE"
        resources.ApplyResources(Me.DSDBM_WIFI_OPERATION_MODE, "DSDBM_WIFI_OPERATION_MODE")
        Me.DSDBM_WIFI_OPERATION_MODE.ID = "DSDBM_WIFI_OPERATION_MODE"
        Me.DSDBM_WIFI_OPERATION_MODE.LabelWidthFactor = 0.5R
        Me.DSDBM_WIFI_OPERATION_MODE.Name = "DSDBM_WIFI_OPERATION_MODE"
        Me.DSDBM_WIFI_OPERATION_MODE.NavigatorStream = 1
        '
        'DSDBM_WIFI_SSID
        '
        Me.DSDBM_WIFI_SSID.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_WIFI_SSID.Caption = "DSDBM_WIFI_SSID"
        resources.ApplyResources(Me.DSDBM_WIFI_SSID, "DSDBM_WIFI_SSID")
        Me.DSDBM_WIFI_SSID.ID = "DSDBM_WIFI_SSID"
        Me.DSDBM_WIFI_SSID.LabelWidthFactor = 0.5R
        Me.DSDBM_WIFI_SSID.Name = "DSDBM_WIFI_SSID"
        Me.DSDBM_WIFI_SSID.NavigatorStream = 1
        Me.DSDBM_WIFI_SSID.ReadOnly = False
        '
        '_securityFrame
        '
        Me._securityFrame.Controls.Add(Me.DSDBM_WIFI_PRE_SHARED_KEY)
        Me._securityFrame.Controls.Add(Me.DSDBM_WIFI_SECURITY_MODE)
        resources.ApplyResources(Me._securityFrame, "_securityFrame")
        Me._securityFrame.Name = "_securityFrame"
        Me._securityFrame.TabStop = False
        '
        'DSDBM_WIFI_PRE_SHARED_KEY
        '
        Me.DSDBM_WIFI_PRE_SHARED_KEY.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_WIFI_PRE_SHARED_KEY.Caption = "DSDBM_WIFI_PRE_SHARED_KEY"
        resources.ApplyResources(Me.DSDBM_WIFI_PRE_SHARED_KEY, "DSDBM_WIFI_PRE_SHARED_KEY")
        Me.DSDBM_WIFI_PRE_SHARED_KEY.ID = "DSDBM_WIFI_PRE_SHARED_KEY"
        Me.DSDBM_WIFI_PRE_SHARED_KEY.LabelWidthFactor = 0.5R
        Me.DSDBM_WIFI_PRE_SHARED_KEY.Name = "DSDBM_WIFI_PRE_SHARED_KEY"
        Me.DSDBM_WIFI_PRE_SHARED_KEY.NavigatorStream = 1
        Me.DSDBM_WIFI_PRE_SHARED_KEY.ReadOnly = False
        '
        'DSDBM_WIFI_SECURITY_MODE
        '
        Me.DSDBM_WIFI_SECURITY_MODE.AllowDrop = True
        Me.DSDBM_WIFI_SECURITY_MODE.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_WIFI_SECURITY_MODE.Caption = "DSDBM_WIFI_SECURITY_MODE"
        resources.ApplyResources(Me.DSDBM_WIFI_SECURITY_MODE, "DSDBM_WIFI_SECURITY_MODE")
        Me.DSDBM_WIFI_SECURITY_MODE.ID = "DSDBM_WIFI_SECURITY_MODE"
        Me.DSDBM_WIFI_SECURITY_MODE.LabelWidthFactor = 0.5R
        Me.DSDBM_WIFI_SECURITY_MODE.Name = "DSDBM_WIFI_SECURITY_MODE"
        Me.DSDBM_WIFI_SECURITY_MODE.NavigatorStream = 1
        '
        '_tabPageStation
        '
        Me._tabPageStation.BackColor = System.Drawing.SystemColors.Control
        Me._tabPageStation.Controls.Add(Me._scanningFrame)
        Me._tabPageStation.Controls.Add(Me._addressesFrame)
        resources.ApplyResources(Me._tabPageStation, "_tabPageStation")
        Me._tabPageStation.Name = "_tabPageStation"
        '
        '_scanningFrame
        '
        Me._scanningFrame.Controls.Add(Me.DSDBM_WIFI_CHANNEL_SCAN_METHOD)
        resources.ApplyResources(Me._scanningFrame, "_scanningFrame")
        Me._scanningFrame.Name = "_scanningFrame"
        Me._scanningFrame.TabStop = False
        '
        'DSDBM_WIFI_CHANNEL_SCAN_METHOD
        '
        Me.DSDBM_WIFI_CHANNEL_SCAN_METHOD.AllowDrop = True
        Me.DSDBM_WIFI_CHANNEL_SCAN_METHOD.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_WIFI_CHANNEL_SCAN_METHOD.Caption = "DSDBM_WIFI_CHANNEL_SCAN_METHOD"
        resources.ApplyResources(Me.DSDBM_WIFI_CHANNEL_SCAN_METHOD, "DSDBM_WIFI_CHANNEL_SCAN_METHOD")
        Me.DSDBM_WIFI_CHANNEL_SCAN_METHOD.ID = "DSDBM_WIFI_CHANNEL_SCAN_METHOD"
        Me.DSDBM_WIFI_CHANNEL_SCAN_METHOD.LabelWidthFactor = 0.5R
        Me.DSDBM_WIFI_CHANNEL_SCAN_METHOD.Name = "DSDBM_WIFI_CHANNEL_SCAN_METHOD"
        Me.DSDBM_WIFI_CHANNEL_SCAN_METHOD.NavigatorStream = 1
        '
        '_addressesFrame
        '
        Me._addressesFrame.Controls.Add(Me.DSDBM_WIFI_DHCP)
        Me._addressesFrame.Controls.Add(Me.DSDBM_VIRTUAL_WIFI_SUBNET_MASK)
        Me._addressesFrame.Controls.Add(Me.DSDBM_VIRUTAL_WIFI_DNS_IP_ADDRESS)
        Me._addressesFrame.Controls.Add(Me.DSDBM_VIRUTAL_WIFI_GATEWAY_IP_ADDRESS)
        Me._addressesFrame.Controls.Add(Me.DSDBM_VIRUTAL_WIFI_IP_ADDRESS)
        resources.ApplyResources(Me._addressesFrame, "_addressesFrame")
        Me._addressesFrame.Name = "_addressesFrame"
        Me._addressesFrame.TabStop = False
        '
        'DSDBM_WIFI_DHCP
        '
        Me.DSDBM_WIFI_DHCP.AllowDrop = True
        Me.DSDBM_WIFI_DHCP.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_WIFI_DHCP.Caption = "DSDBM_WIFI_DHCP"
        Me.DSDBM_WIFI_DHCP.ID = "DSDBM_WIFI_DHCP"
        Me.DSDBM_WIFI_DHCP.LabelWidthFactor = 0.5R
        resources.ApplyResources(Me.DSDBM_WIFI_DHCP, "DSDBM_WIFI_DHCP")
        Me.DSDBM_WIFI_DHCP.Name = "DSDBM_WIFI_DHCP"
        Me.DSDBM_WIFI_DHCP.NavigatorStream = 1
        Me.DSDBM_WIFI_DHCP.Value = 0
        '
        'DSDBM_VIRTUAL_WIFI_SUBNET_MASK
        '
        Me.DSDBM_VIRTUAL_WIFI_SUBNET_MASK.Caption = "DSDBM_VIRUTAL_WIFI_SUBNET_MASK_NUM1"
        resources.ApplyResources(Me.DSDBM_VIRTUAL_WIFI_SUBNET_MASK, "DSDBM_VIRTUAL_WIFI_SUBNET_MASK")
        Me.DSDBM_VIRTUAL_WIFI_SUBNET_MASK.ID = "DSDBM_VIRUTAL_WIFI_SUBNET_MASK_NUM1|DSDBM_VIRUTAL_WIFI_SUBNET_MASK_NUM2|DSDBM_" & _
    "VIRUTAL_WIFI_SUBNET_MASK_NUM3|DSDBM_VIRUTAL_WIFI_SUBNET_MASK_NUM4"
        Me.DSDBM_VIRTUAL_WIFI_SUBNET_MASK.LabelWidthFactor = 0.5R
        Me.DSDBM_VIRTUAL_WIFI_SUBNET_MASK.Name = "DSDBM_VIRTUAL_WIFI_SUBNET_MASK"
        Me.DSDBM_VIRTUAL_WIFI_SUBNET_MASK.NavigatorStream = 1
        '
        'DSDBM_VIRUTAL_WIFI_DNS_IP_ADDRESS
        '
        Me.DSDBM_VIRUTAL_WIFI_DNS_IP_ADDRESS.Caption = "DSDBM_VIRUTAL_WIFI_DNS_IP_ADDRESS_NUM1"
        resources.ApplyResources(Me.DSDBM_VIRUTAL_WIFI_DNS_IP_ADDRESS, "DSDBM_VIRUTAL_WIFI_DNS_IP_ADDRESS")
        Me.DSDBM_VIRUTAL_WIFI_DNS_IP_ADDRESS.ID = "DSDBM_VIRUTAL_WIFI_DNS_IP_ADDRESS_NUM1|DSDBM_VIRUTAL_WIFI_DNS_IP_ADDRESS_NUM2" & _
    "|DSDBM_VIRUTAL_WIFI_DNS_IP_ADDRESS_NUM3|DSDBM_VIRUTAL_WIFI_DNS_IP_ADDRESS_NUM4"
        Me.DSDBM_VIRUTAL_WIFI_DNS_IP_ADDRESS.LabelWidthFactor = 0.5R
        Me.DSDBM_VIRUTAL_WIFI_DNS_IP_ADDRESS.Name = "DSDBM_VIRUTAL_WIFI_DNS_IP_ADDRESS"
        Me.DSDBM_VIRUTAL_WIFI_DNS_IP_ADDRESS.NavigatorStream = 1
        '
        'DSDBM_VIRUTAL_WIFI_GATEWAY_IP_ADDRESS
        '
        Me.DSDBM_VIRUTAL_WIFI_GATEWAY_IP_ADDRESS.Caption = "DSDBM_VIRUTAL_WIFI_GATEWAY_IP_ADDRESS_NUM1"
        resources.ApplyResources(Me.DSDBM_VIRUTAL_WIFI_GATEWAY_IP_ADDRESS, "DSDBM_VIRUTAL_WIFI_GATEWAY_IP_ADDRESS")
        Me.DSDBM_VIRUTAL_WIFI_GATEWAY_IP_ADDRESS.ID = "DSDBM_VIRUTAL_WIFI_GATEWAY_IP_ADDRESS_NUM1|DSDBM_VIRUTAL_WIFI_GATEWAY_IP_" & _
    "ADDRESS_NUM2|DSDBM_VIRUTAL_WIFI_GATEWAY_IP_ADDRESS_NUM3|DSDBM_VIRUTAL_WIFI_GATEWA" & _
    "Y_IP_ADDRESS_NUM4"
        Me.DSDBM_VIRUTAL_WIFI_GATEWAY_IP_ADDRESS.LabelWidthFactor = 0.5R
        Me.DSDBM_VIRUTAL_WIFI_GATEWAY_IP_ADDRESS.Name = "DSDBM_VIRUTAL_WIFI_GATEWAY_IP_ADDRESS"
        Me.DSDBM_VIRUTAL_WIFI_GATEWAY_IP_ADDRESS.NavigatorStream = 1
        '
        'DSDBM_VIRUTAL_WIFI_IP_ADDRESS
        '
        Me.DSDBM_VIRUTAL_WIFI_IP_ADDRESS.Caption = "DSDBM_VIRUTAL_WIFI_IP_ADDRESS_NUM1"
        resources.ApplyResources(Me.DSDBM_VIRUTAL_WIFI_IP_ADDRESS, "DSDBM_VIRUTAL_WIFI_IP_ADDRESS")
        Me.DSDBM_VIRUTAL_WIFI_IP_ADDRESS.ID = "DSDBM_VIRUTAL_WIFI_IP_ADDRESS_NUM1|DSDBM_VIRUTAL_WIFI_IP_ADDRESS_NUM2|DSDBM_VIRUT" & _
    "AL_WIFI_IP_ADDRESS_NUM3|DSDBM_VIRUTAL_WIFI_IP_ADDRESS_NUM4"
        Me.DSDBM_VIRUTAL_WIFI_IP_ADDRESS.LabelWidthFactor = 0.5R
        Me.DSDBM_VIRUTAL_WIFI_IP_ADDRESS.Name = "DSDBM_VIRUTAL_WIFI_IP_ADDRESS"
        Me.DSDBM_VIRUTAL_WIFI_IP_ADDRESS.NavigatorStream = 1
        '
        '_tabPageAccessPoint
        '
        Me._tabPageAccessPoint.BackColor = System.Drawing.SystemColors.Control
        Me._tabPageAccessPoint.Controls.Add(Me._channelFrame)
        Me._tabPageAccessPoint.Controls.Add(Me._accessPointSecurityFrame)
        resources.ApplyResources(Me._tabPageAccessPoint, "_tabPageAccessPoint")
        Me._tabPageAccessPoint.Name = "_tabPageAccessPoint"
        '
        '_channelFrame
        '
        Me._channelFrame.Controls.Add(Me.DSDBM_WIFI_CHANNEL)
        Me._channelFrame.Controls.Add(Me.DSDBM_WIFI_BROADCAST_SSID)
        Me._channelFrame.Controls.Add(Me.DSDBM_WIFI_CHANNEL_MODE)
        resources.ApplyResources(Me._channelFrame, "_channelFrame")
        Me._channelFrame.Name = "_channelFrame"
        Me._channelFrame.TabStop = False
        '
        'DSDBM_WIFI_CHANNEL
        '
        Me.DSDBM_WIFI_CHANNEL.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_WIFI_CHANNEL.Caption = "DSDBM_WIFI_CHANNEL"
        resources.ApplyResources(Me.DSDBM_WIFI_CHANNEL, "DSDBM_WIFI_CHANNEL")
        Me.DSDBM_WIFI_CHANNEL.ID = "DSDBM_WIFI_CHANNEL"
        Me.DSDBM_WIFI_CHANNEL.LabelWidthFactor = 0.5R
        Me.DSDBM_WIFI_CHANNEL.Name = "DSDBM_WIFI_CHANNEL"
        Me.DSDBM_WIFI_CHANNEL.NavigatorStream = 1
        Me.DSDBM_WIFI_CHANNEL.ReadOnly = False
        '
        'DSDBM_WIFI_BROADCAST_SSID
        '
        Me.DSDBM_WIFI_BROADCAST_SSID.AllowDrop = True
        Me.DSDBM_WIFI_BROADCAST_SSID.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_WIFI_BROADCAST_SSID.Caption = "DSDBM_WIFI_BROADCAST_SSID"
        Me.DSDBM_WIFI_BROADCAST_SSID.ID = "DSDBM_WIFI_BROADCAST_SSID"
        Me.DSDBM_WIFI_BROADCAST_SSID.LabelWidthFactor = 0.5R
        resources.ApplyResources(Me.DSDBM_WIFI_BROADCAST_SSID, "DSDBM_WIFI_BROADCAST_SSID")
        Me.DSDBM_WIFI_BROADCAST_SSID.Name = "DSDBM_WIFI_BROADCAST_SSID"
        Me.DSDBM_WIFI_BROADCAST_SSID.NavigatorStream = 1
        Me.DSDBM_WIFI_BROADCAST_SSID.Value = 0
        '
        'DSDBM_WIFI_CHANNEL_MODE
        '
        Me.DSDBM_WIFI_CHANNEL_MODE.AllowDrop = True
        Me.DSDBM_WIFI_CHANNEL_MODE.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_WIFI_CHANNEL_MODE.Caption = "DSDBM_WIFI_CHANNEL_MODE"
        resources.ApplyResources(Me.DSDBM_WIFI_CHANNEL_MODE, "DSDBM_WIFI_CHANNEL_MODE")
        Me.DSDBM_WIFI_CHANNEL_MODE.ID = "DSDBM_WIFI_CHANNEL_MODE"
        Me.DSDBM_WIFI_CHANNEL_MODE.LabelWidthFactor = 0.5R
        Me.DSDBM_WIFI_CHANNEL_MODE.Name = "DSDBM_WIFI_CHANNEL_MODE"
        Me.DSDBM_WIFI_CHANNEL_MODE.NavigatorStream = 1
        '
        '_accessPointSecurityFrame
        '
        Me._accessPointSecurityFrame.Controls.Add(Me.DSDBM_WIFI_RADIUS_SERVER_PORT)
        Me._accessPointSecurityFrame.Controls.Add(Me.DSDBM_VIRTUAL_WIFI_RADIUS_SERVER_IP_ADDRESS)
        resources.ApplyResources(Me._accessPointSecurityFrame, "_accessPointSecurityFrame")
        Me._accessPointSecurityFrame.Name = "_accessPointSecurityFrame"
        Me._accessPointSecurityFrame.TabStop = False
        '
        'DSDBM_WIFI_RADIUS_SERVER_PORT
        '
        Me.DSDBM_WIFI_RADIUS_SERVER_PORT.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_WIFI_RADIUS_SERVER_PORT.Caption = "DSDBM_WIFI_RADIUS_SERVER_PORT"
        resources.ApplyResources(Me.DSDBM_WIFI_RADIUS_SERVER_PORT, "DSDBM_WIFI_RADIUS_SERVER_PORT")
        Me.DSDBM_WIFI_RADIUS_SERVER_PORT.ID = "DSDBM_WIFI_RADIUS_SERVER_PORT"
        Me.DSDBM_WIFI_RADIUS_SERVER_PORT.LabelWidthFactor = 0.5R
        Me.DSDBM_WIFI_RADIUS_SERVER_PORT.Name = "DSDBM_WIFI_RADIUS_SERVER_PORT"
        Me.DSDBM_WIFI_RADIUS_SERVER_PORT.NavigatorStream = 1
        Me.DSDBM_WIFI_RADIUS_SERVER_PORT.ReadOnly = False
        '
        'DSDBM_VIRTUAL_WIFI_RADIUS_SERVER_IP_ADDRESS
        '
        Me.DSDBM_VIRTUAL_WIFI_RADIUS_SERVER_IP_ADDRESS.Caption = "DSDBM_VIRTUAL_WIFI_RADIUS_SERVER_IP_ADDRESS_NUM1"
        resources.ApplyResources(Me.DSDBM_VIRTUAL_WIFI_RADIUS_SERVER_IP_ADDRESS, "DSDBM_VIRTUAL_WIFI_RADIUS_SERVER_IP_ADDRESS")
        Me.DSDBM_VIRTUAL_WIFI_RADIUS_SERVER_IP_ADDRESS.ID = "DSDBM_VIRTUAL_WIFI_RADIUS_SERVER_IP_ADDRESS_NUM1|DSDBM_VIRTUAL_WIFI_R" & _
    "ADIUS_SERVER_IP_ADDRESS_NUM2|DSDBM_VIRTUAL_WIFI_RADIUS_SERVER_IP_ADDRESS_NUM3|DS" & _
    "DBM_VIRTUAL_WIFI_RADIUS_SERVER_IP_ADDRESS_NUM4"
        Me.DSDBM_VIRTUAL_WIFI_RADIUS_SERVER_IP_ADDRESS.LabelWidthFactor = 0.5R
        Me.DSDBM_VIRTUAL_WIFI_RADIUS_SERVER_IP_ADDRESS.Name = "DSDBM_VIRTUAL_WIFI_RADIUS_SERVER_IP_ADDRESS"
        Me.DSDBM_VIRTUAL_WIFI_RADIUS_SERVER_IP_ADDRESS.NavigatorStream = 1
        '
        'usrctlWifi
        '
        Me.Controls.Add(Me.TabControlWifi)
        Me.Controls.Add(Me.fldPageNavigatorProfiles)
        Me.Name = "usrctlWifi"
        resources.ApplyResources(Me, "$this")
        Me.Controls.SetChildIndex(Me.fldPageNavigatorProfiles, 0)
        Me.Controls.SetChildIndex(Me.TabControlWifi, 0)
        Me.TabControlWifi.ResumeLayout(False)
        Me._tabPageCommon.ResumeLayout(False)
        Me._generalFrame.ResumeLayout(False)
        Me._securityFrame.ResumeLayout(False)
        Me._tabPageStation.ResumeLayout(False)
        Me._scanningFrame.ResumeLayout(False)
        Me._addressesFrame.ResumeLayout(False)
        Me._tabPageAccessPoint.ResumeLayout(False)
        Me._channelFrame.ResumeLayout(False)
        Me._accessPointSecurityFrame.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents fldPageNavigatorProfiles As UI.fldPageNavigator
    Friend WithEvents TabControlWifi As System.Windows.Forms.TabControl
    Friend WithEvents _tabPageCommon As System.Windows.Forms.TabPage
    Friend WithEvents _securityFrame As UI.fldFrame
    Friend WithEvents DSDBM_WIFI_SECURITY_MODE As UI.fldComboField
    Friend WithEvents _tabPageStation As System.Windows.Forms.TabPage
    Friend WithEvents _tabPageAccessPoint As System.Windows.Forms.TabPage
    Friend WithEvents _accessPointSecurityFrame As UI.fldFrame
    Private WithEvents DSDBM_WIFI_PRE_SHARED_KEY As UI.fldTextField
    Friend WithEvents _scanningFrame As UI.fldFrame
    Friend WithEvents _addressesFrame As UI.fldFrame
    Friend WithEvents DSDBM_WIFI_DHCP As UI.fldCheckboxField
    Friend WithEvents DSDBM_VIRTUAL_WIFI_SUBNET_MASK As UI.fldIpAddressField
    Friend WithEvents DSDBM_VIRUTAL_WIFI_DNS_IP_ADDRESS As UI.fldIpAddressField
    Friend WithEvents DSDBM_VIRUTAL_WIFI_GATEWAY_IP_ADDRESS As UI.fldIpAddressField
    Friend WithEvents DSDBM_VIRUTAL_WIFI_IP_ADDRESS As UI.fldIpAddressField
    Friend WithEvents DSDBM_WIFI_CHANNEL_SCAN_METHOD As UI.fldComboField
    Friend WithEvents _generalFrame As UI.fldFrame
    Friend WithEvents DSDBM_WIFI_OPERATION_MODE As UI.fldComboField
    Private WithEvents DSDBM_WIFI_SSID As UI.fldTextField
    Friend WithEvents DSDBM_VIRTUAL_WIFI_RADIUS_SERVER_IP_ADDRESS As UI.fldIpAddressField
    Friend WithEvents DSDBM_WIFI_RADIUS_SERVER_PORT As UI.fldTextField
    Friend WithEvents _channelFrame As UI.fldFrame
    Friend WithEvents DSDBM_WIFI_BROADCAST_SSID As UI.fldCheckboxField
    Private WithEvents DSDBM_WIFI_CHANNEL_MODE As UI.fldComboField
    Friend WithEvents DSDBM_WIFI_CHANNEL As UI.fldTextField
    Friend WithEvents DSDBM_WIFI_REGION_COUNTRY As UI.fldComboField

End Class
End Namespace
