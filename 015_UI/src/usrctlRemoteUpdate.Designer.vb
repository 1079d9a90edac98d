Namespace UI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrctlRemoteUpdate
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(usrctlRemoteUpdate))
        Me.TabControl = New System.Windows.Forms.TabControl()
        Me._tabPageGlobal = New System.Windows.Forms.TabPage()
        Me.DSDBM_TRU_GROUP_ENTITY_ID = New UI.fldTextField()
        Me.DSDBM_TRU_ENTITY_ID = New UI.fldTextField()
        Me.DSDBM_TRU_ENABLED = New UI.fldCheckboxField()
        Me._tabPageProfiles = New System.Windows.Forms.TabPage()
        Me._frameTransfer = New UI.fldFrame()
        Me.DSDBM_TRU_PUTFILE_REPEAT_INTERVAL = New UI.fldTextField()
        Me.DSDBM_TRU_DOWNLINK_USAGE = New UI.fldTextField()
        Me.DSDBM_TRU_UPLINK_USAGE = New UI.fldTextField()
        Me.DSDBM_TRU_TRANSFER_TIMEOUT = New UI.fldTextField()
        Me._frameServerDetails = New UI.fldFrame()
        Me.DSDBM_TRU_SERVER_MULTICAST_PORT = New UI.fldTextField()
        Me.DSDBM_TRU_SERVER_PORT = New UI.fldTextField()
        Me.DSDBM_VIRUTAL_TRU_SERVER_MULTICAST_IP_ADDRESS = New UI.fldIpAddressField()
        Me.DSDBM_VIRTUAL_TRU_SERVER_IP_ADDRESS = New UI.fldIpAddressField()
        Me._frameGeneral = New UI.fldFrame()
        Me.DSDBM_TRU_PROFILE_TYPE = New UI.fldComboField()
        Me.DSDBM_TRU_PROFILE_NAME = New UI.fldTextField()
        Me.fldPageNavigatorProfiles = New UI.fldPageNavigator()
        Me.TabControl.SuspendLayout()
        Me._tabPageGlobal.SuspendLayout()
        Me._tabPageProfiles.SuspendLayout()
        Me._frameTransfer.SuspendLayout()
        Me._frameServerDetails.SuspendLayout()
        Me._frameGeneral.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl
        '
        resources.ApplyResources(Me.TabControl, "TabControl")
        Me.TabControl.Controls.Add(Me._tabPageGlobal)
        Me.TabControl.Controls.Add(Me._tabPageProfiles)
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedIndex = 0
        '
        '_tabPageGlobal
        '
        Me._tabPageGlobal.BackColor = System.Drawing.SystemColors.Control
        Me._tabPageGlobal.Controls.Add(Me.DSDBM_TRU_GROUP_ENTITY_ID)
        Me._tabPageGlobal.Controls.Add(Me.DSDBM_TRU_ENTITY_ID)
        Me._tabPageGlobal.Controls.Add(Me.DSDBM_TRU_ENABLED)
        resources.ApplyResources(Me._tabPageGlobal, "_tabPageGlobal")
        Me._tabPageGlobal.Name = "_tabPageGlobal"
        '
        'DSDBM_TRU_GROUP_ENTITY_ID
        '
        Me.DSDBM_TRU_GROUP_ENTITY_ID.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_TRU_GROUP_ENTITY_ID.Caption = "DSDBM_TRU_GROUP_ENTITY_ID"
        Me.DSDBM_TRU_GROUP_ENTITY_ID.ID = "DSDBM_TRU_GROUP_ENTITY_ID"
        Me.DSDBM_TRU_GROUP_ENTITY_ID.LabelWidthFactor = 0.5R
        resources.ApplyResources(Me.DSDBM_TRU_GROUP_ENTITY_ID, "DSDBM_TRU_GROUP_ENTITY_ID")
        Me.DSDBM_TRU_GROUP_ENTITY_ID.Name = "DSDBM_TRU_GROUP_ENTITY_ID"
        Me.DSDBM_TRU_GROUP_ENTITY_ID.NavigatorStream = 0
        Me.DSDBM_TRU_GROUP_ENTITY_ID.ReadOnly = False
        '
        'DSDBM_TRU_ENTITY_ID
        '
        Me.DSDBM_TRU_ENTITY_ID.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_TRU_ENTITY_ID.Caption = "DSDBM_TRU_ENTITY_ID"
        Me.DSDBM_TRU_ENTITY_ID.ID = "DSDBM_TRU_ENTITY_ID"
        Me.DSDBM_TRU_ENTITY_ID.LabelWidthFactor = 0.5R
        resources.ApplyResources(Me.DSDBM_TRU_ENTITY_ID, "DSDBM_TRU_ENTITY_ID")
        Me.DSDBM_TRU_ENTITY_ID.Name = "DSDBM_TRU_ENTITY_ID"
        Me.DSDBM_TRU_ENTITY_ID.NavigatorStream = 0
        Me.DSDBM_TRU_ENTITY_ID.ReadOnly = False
        '
        'DSDBM_TRU_ENABLED
        '
        Me.DSDBM_TRU_ENABLED.AllowDrop = True
        Me.DSDBM_TRU_ENABLED.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_TRU_ENABLED.Caption = "DSDBM_TRU_ENABLED"
        Me.DSDBM_TRU_ENABLED.ID = "DSDBM_TRU_ENABLED"
        Me.DSDBM_TRU_ENABLED.LabelWidthFactor = 0.5R
        resources.ApplyResources(Me.DSDBM_TRU_ENABLED, "DSDBM_TRU_ENABLED")
        Me.DSDBM_TRU_ENABLED.Name = "DSDBM_TRU_ENABLED"
        Me.DSDBM_TRU_ENABLED.NavigatorStream = 0
        Me.DSDBM_TRU_ENABLED.Value = 0
        '
        '_tabPageProfiles
        '
        Me._tabPageProfiles.BackColor = System.Drawing.SystemColors.Control
        Me._tabPageProfiles.Controls.Add(Me._frameTransfer)
        Me._tabPageProfiles.Controls.Add(Me._frameServerDetails)
        Me._tabPageProfiles.Controls.Add(Me._frameGeneral)
        Me._tabPageProfiles.Controls.Add(Me.fldPageNavigatorProfiles)
        resources.ApplyResources(Me._tabPageProfiles, "_tabPageProfiles")
        Me._tabPageProfiles.Name = "_tabPageProfiles"
        '
        '_frameTransfer
        '
        Me._frameTransfer.Controls.Add(Me.DSDBM_TRU_PUTFILE_REPEAT_INTERVAL)
        Me._frameTransfer.Controls.Add(Me.DSDBM_TRU_DOWNLINK_USAGE)
        Me._frameTransfer.Controls.Add(Me.DSDBM_TRU_UPLINK_USAGE)
        Me._frameTransfer.Controls.Add(Me.DSDBM_TRU_TRANSFER_TIMEOUT)
        resources.ApplyResources(Me._frameTransfer, "_frameTransfer")
        Me._frameTransfer.Name = "_frameTransfer"
        Me._frameTransfer.TabStop = False
        '
        'DSDBM_TRU_PUTFILE_REPEAT_INTERVAL
        '
        Me.DSDBM_TRU_PUTFILE_REPEAT_INTERVAL.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_TRU_PUTFILE_REPEAT_INTERVAL.Caption = "DSDBM_TRU_PUTFILE_REPEAT_INTERVAL"
        Me.DSDBM_TRU_PUTFILE_REPEAT_INTERVAL.ID = "DSDBM_TRU_PUTFILE_REPEAT_INTERVAL"
        Me.DSDBM_TRU_PUTFILE_REPEAT_INTERVAL.LabelWidthFactor = 0.7R
        resources.ApplyResources(Me.DSDBM_TRU_PUTFILE_REPEAT_INTERVAL, "DSDBM_TRU_PUTFILE_REPEAT_INTERVAL")
        Me.DSDBM_TRU_PUTFILE_REPEAT_INTERVAL.Name = "DSDBM_TRU_PUTFILE_REPEAT_INTERVAL"
        Me.DSDBM_TRU_PUTFILE_REPEAT_INTERVAL.NavigatorStream = 1
        Me.DSDBM_TRU_PUTFILE_REPEAT_INTERVAL.ReadOnly = False
        '
        'DSDBM_TRU_DOWNLINK_USAGE
        '
        Me.DSDBM_TRU_DOWNLINK_USAGE.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_TRU_DOWNLINK_USAGE.Caption = "DSDBM_TRU_DOWNLINK_USAGE"
        Me.DSDBM_TRU_DOWNLINK_USAGE.ID = "DSDBM_TRU_DOWNLINK_USAGE"
        Me.DSDBM_TRU_DOWNLINK_USAGE.LabelWidthFactor = 0.7R
        resources.ApplyResources(Me.DSDBM_TRU_DOWNLINK_USAGE, "DSDBM_TRU_DOWNLINK_USAGE")
        Me.DSDBM_TRU_DOWNLINK_USAGE.Name = "DSDBM_TRU_DOWNLINK_USAGE"
        Me.DSDBM_TRU_DOWNLINK_USAGE.NavigatorStream = 1
        Me.DSDBM_TRU_DOWNLINK_USAGE.ReadOnly = False
        '
        'DSDBM_TRU_UPLINK_USAGE
        '
        Me.DSDBM_TRU_UPLINK_USAGE.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_TRU_UPLINK_USAGE.Caption = "DSDBM_TRU_UPLINK_USAGE"
        Me.DSDBM_TRU_UPLINK_USAGE.ID = "DSDBM_TRU_UPLINK_USAGE"
        Me.DSDBM_TRU_UPLINK_USAGE.LabelWidthFactor = 0.7R
        resources.ApplyResources(Me.DSDBM_TRU_UPLINK_USAGE, "DSDBM_TRU_UPLINK_USAGE")
        Me.DSDBM_TRU_UPLINK_USAGE.Name = "DSDBM_TRU_UPLINK_USAGE"
        Me.DSDBM_TRU_UPLINK_USAGE.NavigatorStream = 1
        Me.DSDBM_TRU_UPLINK_USAGE.ReadOnly = False
        '
        'DSDBM_TRU_TRANSFER_TIMEOUT
        '
        Me.DSDBM_TRU_TRANSFER_TIMEOUT.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_TRU_TRANSFER_TIMEOUT.Caption = "DSDBM_TRU_TRANSFER_TIMEOUT"
        Me.DSDBM_TRU_TRANSFER_TIMEOUT.ID = "DSDBM_TRU_TRANSFER_TIMEOUT"
        Me.DSDBM_TRU_TRANSFER_TIMEOUT.LabelWidthFactor = 0.7R
        resources.ApplyResources(Me.DSDBM_TRU_TRANSFER_TIMEOUT, "DSDBM_TRU_TRANSFER_TIMEOUT")
        Me.DSDBM_TRU_TRANSFER_TIMEOUT.Name = "DSDBM_TRU_TRANSFER_TIMEOUT"
        Me.DSDBM_TRU_TRANSFER_TIMEOUT.NavigatorStream = 1
        Me.DSDBM_TRU_TRANSFER_TIMEOUT.ReadOnly = False
        '
        '_frameServerDetails
        '
        Me._frameServerDetails.Controls.Add(Me.DSDBM_TRU_SERVER_MULTICAST_PORT)
        Me._frameServerDetails.Controls.Add(Me.DSDBM_TRU_SERVER_PORT)
        Me._frameServerDetails.Controls.Add(Me.DSDBM_VIRUTAL_TRU_SERVER_MULTICAST_IP_ADDRESS)
        Me._frameServerDetails.Controls.Add(Me.DSDBM_VIRTUAL_TRU_SERVER_IP_ADDRESS)
        resources.ApplyResources(Me._frameServerDetails, "_frameServerDetails")
        Me._frameServerDetails.Name = "_frameServerDetails"
        Me._frameServerDetails.TabStop = False
        '
        'DSDBM_TRU_SERVER_MULTICAST_PORT
        '
        Me.DSDBM_TRU_SERVER_MULTICAST_PORT.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_TRU_SERVER_MULTICAST_PORT.Caption = "DSDBM_TRU_SERVER_MULTICAST_PORT"
        Me.DSDBM_TRU_SERVER_MULTICAST_PORT.ID = "DSDBM_TRU_SERVER_MULTICAST_PORT"
        Me.DSDBM_TRU_SERVER_MULTICAST_PORT.LabelWidthFactor = 0.7R
        resources.ApplyResources(Me.DSDBM_TRU_SERVER_MULTICAST_PORT, "DSDBM_TRU_SERVER_MULTICAST_PORT")
        Me.DSDBM_TRU_SERVER_MULTICAST_PORT.Name = "DSDBM_TRU_SERVER_MULTICAST_PORT"
        Me.DSDBM_TRU_SERVER_MULTICAST_PORT.NavigatorStream = 1
        Me.DSDBM_TRU_SERVER_MULTICAST_PORT.ReadOnly = False
        '
        'DSDBM_TRU_SERVER_PORT
        '
        Me.DSDBM_TRU_SERVER_PORT.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_TRU_SERVER_PORT.Caption = "DSDBM_TRU_SERVER_PORT"
        Me.DSDBM_TRU_SERVER_PORT.ID = "DSDBM_TRU_SERVER_PORT"
        Me.DSDBM_TRU_SERVER_PORT.LabelWidthFactor = 0.7R
        resources.ApplyResources(Me.DSDBM_TRU_SERVER_PORT, "DSDBM_TRU_SERVER_PORT")
        Me.DSDBM_TRU_SERVER_PORT.Name = "DSDBM_TRU_SERVER_PORT"
        Me.DSDBM_TRU_SERVER_PORT.NavigatorStream = 1
        Me.DSDBM_TRU_SERVER_PORT.ReadOnly = False
        '
        'DSDBM_VIRUTAL_TRU_SERVER_MULTICAST_IP_ADDRESS
        '
        Me.DSDBM_VIRUTAL_TRU_SERVER_MULTICAST_IP_ADDRESS.Caption = "DSDBM_VIRUTAL_TRU_SERVER_MULTICAST_IP_ADDRESS_NUM1"
        resources.ApplyResources(Me.DSDBM_VIRUTAL_TRU_SERVER_MULTICAST_IP_ADDRESS, "DSDBM_VIRUTAL_TRU_SERVER_MULTICAST_IP_ADDRESS")
        Me.DSDBM_VIRUTAL_TRU_SERVER_MULTICAST_IP_ADDRESS.ID = resources.GetString("DSDBM_VIRUTAL_TRU_SERVER_MULTICAST_IP_ADDRESS.ID")
        Me.DSDBM_VIRUTAL_TRU_SERVER_MULTICAST_IP_ADDRESS.LabelWidthFactor = 0.5R
        Me.DSDBM_VIRUTAL_TRU_SERVER_MULTICAST_IP_ADDRESS.Name = "DSDBM_VIRUTAL_TRU_SERVER_MULTICAST_IP_ADDRESS"
        Me.DSDBM_VIRUTAL_TRU_SERVER_MULTICAST_IP_ADDRESS.NavigatorStream = 1
        '
        'DSDBM_VIRTUAL_TRU_SERVER_IP_ADDRESS
        '
        Me.DSDBM_VIRTUAL_TRU_SERVER_IP_ADDRESS.Caption = "DSDBM_VIRUTAL_TRU_SERVER_IP_ADDRESS_NUM1"
        resources.ApplyResources(Me.DSDBM_VIRTUAL_TRU_SERVER_IP_ADDRESS, "DSDBM_VIRTUAL_TRU_SERVER_IP_ADDRESS")
        Me.DSDBM_VIRTUAL_TRU_SERVER_IP_ADDRESS.ID = "DSDBM_VIRUTAL_TRU_SERVER_IP_ADDRESS_NUM1|DSDBM_VIRUTAL_TRU_SERVER_IP_ADDRESS_NUM2|DSD" & _
    "BM_VIRUTAL_TRU_SERVER_IP_ADDRESS_NUM3|DSDBM_VIRUTAL_TRU_SERVER_IP_ADDRESS_NUM4"
        Me.DSDBM_VIRTUAL_TRU_SERVER_IP_ADDRESS.LabelWidthFactor = 0.5R
        Me.DSDBM_VIRTUAL_TRU_SERVER_IP_ADDRESS.Name = "DSDBM_VIRTUAL_TRU_SERVER_IP_ADDRESS"
        Me.DSDBM_VIRTUAL_TRU_SERVER_IP_ADDRESS.NavigatorStream = 1
        '
        '_frameGeneral
        '
        Me._frameGeneral.Controls.Add(Me.DSDBM_TRU_PROFILE_TYPE)
        Me._frameGeneral.Controls.Add(Me.DSDBM_TRU_PROFILE_NAME)
        resources.ApplyResources(Me._frameGeneral, "_frameGeneral")
        Me._frameGeneral.Name = "_frameGeneral"
        Me._frameGeneral.TabStop = False
        '
        'DSDBM_TRU_PROFILE_TYPE
        '
        Me.DSDBM_TRU_PROFILE_TYPE.AllowDrop = True
        Me.DSDBM_TRU_PROFILE_TYPE.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_TRU_PROFILE_TYPE.Caption = "DSDBM_TRU_PROFILE_TYPE"
        Me.DSDBM_TRU_PROFILE_TYPE.ID = "DSDBM_TRU_PROFILE_TYPE"
        Me.DSDBM_TRU_PROFILE_TYPE.LabelWidthFactor = 0.5R
        resources.ApplyResources(Me.DSDBM_TRU_PROFILE_TYPE, "DSDBM_TRU_PROFILE_TYPE")
        Me.DSDBM_TRU_PROFILE_TYPE.Name = "DSDBM_TRU_PROFILE_TYPE"
        Me.DSDBM_TRU_PROFILE_TYPE.NavigatorStream = 1
        '
        'DSDBM_TRU_PROFILE_NAME
        '
        Me.DSDBM_TRU_PROFILE_NAME.BackColor = System.Drawing.SystemColors.Control
        Me.DSDBM_TRU_PROFILE_NAME.Caption = "DSDBM_TRU_PROFILE_NAME"
        Me.DSDBM_TRU_PROFILE_NAME.ID = "DSDBM_TRU_PROFILE_NAME"
        Me.DSDBM_TRU_PROFILE_NAME.LabelWidthFactor = 0.5R
        resources.ApplyResources(Me.DSDBM_TRU_PROFILE_NAME, "DSDBM_TRU_PROFILE_NAME")
        Me.DSDBM_TRU_PROFILE_NAME.Name = "DSDBM_TRU_PROFILE_NAME"
        Me.DSDBM_TRU_PROFILE_NAME.NavigatorStream = 1
        Me.DSDBM_TRU_PROFILE_NAME.ReadOnly = False
        '
        'fldPageNavigatorProfiles
        '
        resources.ApplyResources(Me.fldPageNavigatorProfiles, "fldPageNavigatorProfiles")
        Me.fldPageNavigatorProfiles.BackColor = System.Drawing.SystemColors.Control
        Me.fldPageNavigatorProfiles.ButtonAdd = True
        Me.fldPageNavigatorProfiles.ButtonDelete = True
        Me.fldPageNavigatorProfiles.ButtonRepeat = False
        Me.fldPageNavigatorProfiles.Cursor = System.Windows.Forms.Cursors.Default
        Me.fldPageNavigatorProfiles.GridControl = Nothing
        Me.fldPageNavigatorProfiles.GridID = "RemoteUpdateProfiles"
        Me.fldPageNavigatorProfiles.GuideUIID = "DSDBM_TRU_PROFILE_NAME"
        Me.fldPageNavigatorProfiles.NumberRecords = 0
        Me.fldPageNavigatorProfiles.Name = "fldPageNavigatorProfiles"
        Me.fldPageNavigatorProfiles.NavigatorStream = 1
        Me.fldPageNavigatorProfiles.Position = 0
        Me.fldPageNavigatorProfiles.PositionStorageUIID = "DSDBM_CURRENT_TRU_PROFILE_ID"
        Me.fldPageNavigatorProfiles.SubNavigator = ""
        '
        'usrctlRemoteUpdate
        '
        Me.Controls.Add(Me.TabControl)
        Me.Name = "usrctlRemoteUpdate"
        resources.ApplyResources(Me, "$this")
        Me.Controls.SetChildIndex(Me.TabControl, 0)
        Me.TabControl.ResumeLayout(False)
        Me._tabPageGlobal.ResumeLayout(False)
        Me._tabPageProfiles.ResumeLayout(False)
        Me._frameTransfer.ResumeLayout(False)
        Me._frameServerDetails.ResumeLayout(False)
        Me._frameGeneral.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl As System.Windows.Forms.TabControl
    Friend WithEvents _tabPageGlobal As System.Windows.Forms.TabPage
    Friend WithEvents _tabPageProfiles As System.Windows.Forms.TabPage
    Friend WithEvents DSDBM_TRU_ENABLED As fldCheckboxField
    Friend WithEvents DSDBM_TRU_ENTITY_ID As fldTextField
    Friend WithEvents DSDBM_TRU_GROUP_ENTITY_ID As fldTextField
    Friend WithEvents _frameServerDetails As fldFrame
    Friend WithEvents _frameGeneral As fldFrame
    Friend WithEvents DSDBM_TRU_PROFILE_TYPE As fldComboField
    Friend WithEvents DSDBM_TRU_PROFILE_NAME As fldTextField
    Friend WithEvents _frameTransfer As UI.fldFrame
    Friend WithEvents DSDBM_TRU_PUTFILE_REPEAT_INTERVAL As UI.fldTextField
    Friend WithEvents DSDBM_TRU_DOWNLINK_USAGE As UI.fldTextField
    Friend WithEvents DSDBM_TRU_UPLINK_USAGE As UI.fldTextField
    Friend WithEvents DSDBM_TRU_TRANSFER_TIMEOUT As UI.fldTextField
    Friend WithEvents DSDBM_VIRUTAL_TRU_SERVER_MULTICAST_IP_ADDRESS As UI.fldIpAddressField
    Friend WithEvents DSDBM_VIRTUAL_TRU_SERVER_IP_ADDRESS As UI.fldIpAddressField
    Friend WithEvents DSDBM_TRU_SERVER_MULTICAST_PORT As UI.fldTextField
    Friend WithEvents DSDBM_TRU_SERVER_PORT As UI.fldTextField
    Friend WithEvents fldPageNavigatorProfiles As UI.fldPageNavigator

End Class
End Namespace
