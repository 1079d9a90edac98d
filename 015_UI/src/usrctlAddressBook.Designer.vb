Namespace UI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrctlAddressBook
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

    Private WithEvents _addressBookLabelNavigator As UI.fldPageNavigator

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(usrctlAddressBook))
        Me._addressBookLabelNavigator = New UI.fldPageNavigator()
        Me._addressBookLabelsGrid = New UI.fldGridField()
        Me._layoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me._importButton = New System.Windows.Forms.Button()
        Me._addressBookFrame = New UI.fldFrame()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.MPT = New System.Windows.Forms.TabPage()
        Me._mptEntriesGrid = New UI.fldGridField()
        Me.Analog = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.FldIdTrackerField7 = New UI.fldIdTrackerField()
        Me.FldIdTrackerField8 = New UI.fldIdTrackerField()
        Me.FldComboField2 = New UI.fldComboField()
        Me.P25 = New System.Windows.Forms.TabPage()
        Me.grpPhoneCallList = New System.Windows.Forms.GroupBox()
        Me.FldIdTrackerField9 = New UI.fldIdTrackerField()
        Me.FldIdTrackerField10 = New UI.fldIdTrackerField()
        Me.grpCallList = New System.Windows.Forms.GroupBox()
        Me.FldIdTrackerField1 = New UI.fldIdTrackerField()
        Me.FldIdTrackerField2 = New UI.fldIdTrackerField()
        Me.grpTalkgroup = New System.Windows.Forms.GroupBox()
        Me.FldIdTrackerField3 = New UI.fldIdTrackerField()
        Me.FldIdTrackerField4 = New UI.fldIdTrackerField()
        Me.grpChannelOrGroup = New System.Windows.Forms.GroupBox()
        Me.FldIdTrackerField5 = New UI.fldIdTrackerField()
        Me.FldIdTrackerField6 = New UI.fldIdTrackerField()
        Me.FldComboField1 = New UI.fldComboField()
        Me.DSDBM_CUSTOMER_DATA_VIRTUAL_ADDRESS_BOOK_VERSION = New UI.fldTextField()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me._layoutPanel.SuspendLayout()
        Me._addressBookFrame.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.MPT.SuspendLayout()
        Me.Analog.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.P25.SuspendLayout()
        Me.grpPhoneCallList.SuspendLayout()
        Me.grpCallList.SuspendLayout()
        Me.grpTalkgroup.SuspendLayout()
        Me.grpChannelOrGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        '_addressBookLabelNavigator
        '
        Me._addressBookLabelNavigator.BackColor = System.Drawing.SystemColors.Control
        Me._addressBookLabelNavigator.ButtonAdd = True
        Me._addressBookLabelNavigator.ButtonDelete = True
        Me._addressBookLabelNavigator.ButtonRepeat = False
        Me._layoutPanel.SetColumnSpan(Me._addressBookLabelNavigator, 3)
        Me._addressBookLabelNavigator.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me._addressBookLabelNavigator, "_addressBookLabelNavigator")
        Me._addressBookLabelNavigator.GridControl = Me._addressBookLabelsGrid
        Me._addressBookLabelNavigator.GridID = "AddressBookEntries"
        Me._addressBookLabelNavigator.GuideUIID = "DSDBM_ADDRESS_BOOK_LABEL_VIRTUAL"
        Me._addressBookLabelNavigator.NumberRecords = 0
        Me._addressBookLabelNavigator.Name = "_addressBookLabelNavigator"
        Me._addressBookLabelNavigator.NavigatorStream = 1
        Me._addressBookLabelNavigator.Position = 0
        Me._addressBookLabelNavigator.PositionStorageUIID = "DSDBM_CURRENT_ADDRESS_BOOK_ENTRY_NR"
        Me._addressBookLabelNavigator.SubNavigator = ""
        '
        '_addressBookLabelsGrid
        '
        Me._addressBookLabelsGrid.AllowUserToDeleteRows = True
        Me._addressBookLabelsGrid.BackColor = System.Drawing.SystemColors.Control
        Me._addressBookLabelsGrid.ButtonAdd = False
        Me._addressBookLabelsGrid.ButtonDelete = False
        Me._addressBookLabelsGrid.ButtonRepeat = False
        resources.ApplyResources(Me._addressBookLabelsGrid, "_addressBookLabelsGrid")
        Me._addressBookLabelsGrid.Fields = "|DSDBM_ADDRESS_BOOK_LABEL_VIRTUAL|0  |Text|0|-1" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "|DSDBM_ADDRESS_BOOK_ENTRY_ROLE_ID|1300  " & _
            "|ID Tracker|0|-1" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "|DSDBM_ADDRESS_BOOK_ENTRY_HIDDEN|600 |Combo|0|-1" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me._addressBookLabelsGrid.ID = "AddressBookEntries"
        Me._addressBookLabelsGrid.Name = "_addressBookLabelsGrid"
        Me._addressBookLabelsGrid.ShowFind = True
        '
        '_layoutPanel
        '
        resources.ApplyResources(Me._layoutPanel, "_layoutPanel")
        Me._layoutPanel.Controls.Add(Me._importButton, 0, 2)
        Me._layoutPanel.Controls.Add(Me._addressBookFrame, 0, 1)
        Me._layoutPanel.Controls.Add(Me._addressBookLabelNavigator, 0, 3)
        Me._layoutPanel.Controls.Add(Me.TabControl1, 1, 1)
        Me._layoutPanel.Controls.Add(Me.DSDBM_CUSTOMER_DATA_VIRTUAL_ADDRESS_BOOK_VERSION, 2, 2)
        Me._layoutPanel.Controls.Add(Me.Panel1, 0, 0)
        Me._layoutPanel.Name = "_layoutPanel"
        '
        '_importButton
        '
        resources.ApplyResources(Me._importButton, "_importButton")
        Me._layoutPanel.SetColumnSpan(Me._importButton, 2)
        Me._importButton.Name = "_importButton"
        Me._importButton.UseVisualStyleBackColor = True
        '
        '_addressBookFrame
        '
        Me._addressBookFrame.Controls.Add(Me._addressBookLabelsGrid)
        resources.ApplyResources(Me._addressBookFrame, "_addressBookFrame")
        Me._addressBookFrame.Name = "_addressBookFrame"
        Me._addressBookFrame.TabStop = False
        '
        'TabControl1
        '
        Me._layoutPanel.SetColumnSpan(Me.TabControl1, 2)
        Me.TabControl1.Controls.Add(Me.MPT)
        Me.TabControl1.Controls.Add(Me.Analog)
        Me.TabControl1.Controls.Add(Me.P25)
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'MPT
        '
        Me.MPT.BackColor = System.Drawing.SystemColors.Control
        Me.MPT.Controls.Add(Me._mptEntriesGrid)
        resources.ApplyResources(Me.MPT, "MPT")
        Me.MPT.Name = "MPT"
        '
        '_mptEntriesGrid
        '
        Me._mptEntriesGrid.AllowUserToDeleteRows = False
        Me._mptEntriesGrid.BackColor = System.Drawing.SystemColors.Control
        Me._mptEntriesGrid.ButtonAdd = False
        Me._mptEntriesGrid.ButtonDelete = False
        Me._mptEntriesGrid.ButtonRepeat = False
        resources.ApplyResources(Me._mptEntriesGrid, "_mptEntriesGrid")
        Me._mptEntriesGrid.Fields = resources.GetString("_mptEntriesGrid.Fields")
        Me._mptEntriesGrid.ID = "AddressBookMptEntries"
        Me._mptEntriesGrid.Name = "_mptEntriesGrid"
        Me._mptEntriesGrid.ParentGrid = Me._addressBookLabelsGrid
        '
        'Analog
        '
        Me.Analog.BackColor = System.Drawing.SystemColors.Control
        Me.Analog.Controls.Add(Me.GroupBox1)
        Me.Analog.Controls.Add(Me.FldComboField2)
        resources.ApplyResources(Me.Analog, "Analog")
        Me.Analog.Name = "Analog"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.FldIdTrackerField7)
        Me.GroupBox1.Controls.Add(Me.FldIdTrackerField8)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'FldIdTrackerField7
        '
        Me.FldIdTrackerField7.Caption = "DSDBM_GLOBAL_PRESET_CHAN_GROUP"
        Me.FldIdTrackerField7.ID = "DSDBM_GLOBAL_PRESET_CHAN_GROUP"
        Me.FldIdTrackerField7.LabelWidthFactor = 0.5R
        resources.ApplyResources(Me.FldIdTrackerField7, "FldIdTrackerField7")
        Me.FldIdTrackerField7.Name = "FldIdTrackerField7"
        Me.FldIdTrackerField7.NavigatorStream = 0
        '
        'FldIdTrackerField8
        '
        Me.FldIdTrackerField8.Caption = "DSDBM_GLOBAL_PRESET_ZONE"
        Me.FldIdTrackerField8.ID = "DSDBM_GLOBAL_PRESET_ZONE"
        Me.FldIdTrackerField8.LabelWidthFactor = 0.5R
        resources.ApplyResources(Me.FldIdTrackerField8, "FldIdTrackerField8")
        Me.FldIdTrackerField8.Name = "FldIdTrackerField8"
        Me.FldIdTrackerField8.NavigatorStream = 0
        '
        'FldComboField2
        '
        Me.FldComboField2.Caption = "DSDBM_GLOBAL_PRESET_CHANNEL_TYPE"
        Me.FldComboField2.ID = "DSDBM_GLOBAL_PRESET_CHANNEL_TYPE"
        Me.FldComboField2.LabelWidthFactor = 0.5R
        resources.ApplyResources(Me.FldComboField2, "FldComboField2")
        Me.FldComboField2.Name = "FldComboField2"
        Me.FldComboField2.NavigatorStream = 0
        '
        'P25
        '
        Me.P25.BackColor = System.Drawing.SystemColors.Control
        Me.P25.Controls.Add(Me.grpPhoneCallList)
        Me.P25.Controls.Add(Me.grpCallList)
        Me.P25.Controls.Add(Me.grpTalkgroup)
        Me.P25.Controls.Add(Me.grpChannelOrGroup)
        Me.P25.Controls.Add(Me.FldComboField1)
        resources.ApplyResources(Me.P25, "P25")
        Me.P25.Name = "P25"
        '
        'grpPhoneCallList
        '
        Me.grpPhoneCallList.Controls.Add(Me.FldIdTrackerField9)
        Me.grpPhoneCallList.Controls.Add(Me.FldIdTrackerField10)
        resources.ApplyResources(Me.grpPhoneCallList, "grpPhoneCallList")
        Me.grpPhoneCallList.Name = "grpPhoneCallList"
        Me.grpPhoneCallList.TabStop = False
        '
        'FldIdTrackerField9
        '
        Me.FldIdTrackerField9.Caption = "DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_SET_ID"
        Me.FldIdTrackerField9.ID = "DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_SET_ID"
        Me.FldIdTrackerField9.LabelWidthFactor = 0.5R
        resources.ApplyResources(Me.FldIdTrackerField9, "FldIdTrackerField9")
        Me.FldIdTrackerField9.Name = "FldIdTrackerField9"
        Me.FldIdTrackerField9.NavigatorStream = 0
        '
        'FldIdTrackerField10
        '
        Me.FldIdTrackerField10.Caption = "DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_ID"
        Me.FldIdTrackerField10.ID = "DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_ID"
        Me.FldIdTrackerField10.LabelWidthFactor = 0.5R
        resources.ApplyResources(Me.FldIdTrackerField10, "FldIdTrackerField10")
        Me.FldIdTrackerField10.Name = "FldIdTrackerField10"
        Me.FldIdTrackerField10.NavigatorStream = 0
        '
        'grpCallList
        '
        Me.grpCallList.Controls.Add(Me.FldIdTrackerField1)
        Me.grpCallList.Controls.Add(Me.FldIdTrackerField2)
        resources.ApplyResources(Me.grpCallList, "grpCallList")
        Me.grpCallList.Name = "grpCallList"
        Me.grpCallList.TabStop = False
        '
        'FldIdTrackerField1
        '
        Me.FldIdTrackerField1.Caption = "DSDBM_ADDRESS_BOOK_P25_AND_CONV_CALLID_SET_ID"
        Me.FldIdTrackerField1.ID = "DSDBM_ADDRESS_BOOK_P25_AND_CONV_CALLID_SET_ID"
        Me.FldIdTrackerField1.LabelWidthFactor = 0.5R
        resources.ApplyResources(Me.FldIdTrackerField1, "FldIdTrackerField1")
        Me.FldIdTrackerField1.Name = "FldIdTrackerField1"
        Me.FldIdTrackerField1.NavigatorStream = 0
        '
        'FldIdTrackerField2
        '
        Me.FldIdTrackerField2.Caption = "DSDBM_ADDRESS_BOOK_P25_AND_CONV_UNIT_ID"
        Me.FldIdTrackerField2.ID = "DSDBM_ADDRESS_BOOK_P25_AND_CONV_UNIT_ID"
        Me.FldIdTrackerField2.LabelWidthFactor = 0.5R
        resources.ApplyResources(Me.FldIdTrackerField2, "FldIdTrackerField2")
        Me.FldIdTrackerField2.Name = "FldIdTrackerField2"
        Me.FldIdTrackerField2.NavigatorStream = 0
        '
        'grpTalkgroup
        '
        Me.grpTalkgroup.Controls.Add(Me.FldIdTrackerField3)
        Me.grpTalkgroup.Controls.Add(Me.FldIdTrackerField4)
        resources.ApplyResources(Me.grpTalkgroup, "grpTalkgroup")
        Me.grpTalkgroup.Name = "grpTalkgroup"
        Me.grpTalkgroup.TabStop = False
        '
        'FldIdTrackerField3
        '
        Me.FldIdTrackerField3.Caption = "DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP_SET_ID"
        Me.FldIdTrackerField3.ID = "DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP_SET_ID"
        Me.FldIdTrackerField3.LabelWidthFactor = 0.5R
        resources.ApplyResources(Me.FldIdTrackerField3, "FldIdTrackerField3")
        Me.FldIdTrackerField3.Name = "FldIdTrackerField3"
        Me.FldIdTrackerField3.NavigatorStream = 0
        '
        'FldIdTrackerField4
        '
        Me.FldIdTrackerField4.Caption = "DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP"
        Me.FldIdTrackerField4.ID = "DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP"
        Me.FldIdTrackerField4.LabelWidthFactor = 0.5R
        resources.ApplyResources(Me.FldIdTrackerField4, "FldIdTrackerField4")
        Me.FldIdTrackerField4.Name = "FldIdTrackerField4"
        Me.FldIdTrackerField4.NavigatorStream = 0
        '
        'grpChannelOrGroup
        '
        Me.grpChannelOrGroup.Controls.Add(Me.FldIdTrackerField5)
        Me.grpChannelOrGroup.Controls.Add(Me.FldIdTrackerField6)
        resources.ApplyResources(Me.grpChannelOrGroup, "grpChannelOrGroup")
        Me.grpChannelOrGroup.Name = "grpChannelOrGroup"
        Me.grpChannelOrGroup.TabStop = False
        '
        'FldIdTrackerField5
        '
        Me.FldIdTrackerField5.Caption = "DSDBM_ADDRESS_BOOK_P25_AND_CONV_ZONE_ID"
        Me.FldIdTrackerField5.ID = "DSDBM_ADDRESS_BOOK_P25_AND_CONV_ZONE_ID"
        Me.FldIdTrackerField5.LabelWidthFactor = 0.5R
        resources.ApplyResources(Me.FldIdTrackerField5, "FldIdTrackerField5")
        Me.FldIdTrackerField5.Name = "FldIdTrackerField5"
        Me.FldIdTrackerField5.NavigatorStream = 0
        '
        'FldIdTrackerField6
        '
        Me.FldIdTrackerField6.Caption = "DSDBM_ADDRESS_BOOK_P25_AND_CONV_CHANNEL_GROUP"
        Me.FldIdTrackerField6.ID = "DSDBM_ADDRESS_BOOK_P25_AND_CONV_CHANNEL_GROUP"
        Me.FldIdTrackerField6.LabelWidthFactor = 0.5R
        resources.ApplyResources(Me.FldIdTrackerField6, "FldIdTrackerField6")
        Me.FldIdTrackerField6.Name = "FldIdTrackerField6"
        Me.FldIdTrackerField6.NavigatorStream = 0
        '
        'FldComboField1
        '
        Me.FldComboField1.Caption = "DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_TYPE"
        Me.FldComboField1.ID = "DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_TYPE"
        Me.FldComboField1.LabelWidthFactor = 0.5R
        resources.ApplyResources(Me.FldComboField1, "FldComboField1")
        Me.FldComboField1.Name = "FldComboField1"
        Me.FldComboField1.NavigatorStream = 0
        '
        'DSDBM_CUSTOMER_DATA_VIRTUAL_ADDRESS_BOOK_VERSION
        '
        resources.ApplyResources(Me.DSDBM_CUSTOMER_DATA_VIRTUAL_ADDRESS_BOOK_VERSION, "DSDBM_CUSTOMER_DATA_VIRTUAL_ADDRESS_BOOK_VERSION")
        Me.DSDBM_CUSTOMER_DATA_VIRTUAL_ADDRESS_BOOK_VERSION.Caption = "DSDBM_CUSTOMER_DATA_VIRTUAL_ADDRESS_BOOK_VERSION"
        Me.DSDBM_CUSTOMER_DATA_VIRTUAL_ADDRESS_BOOK_VERSION.Filter = Nothing
        Me.DSDBM_CUSTOMER_DATA_VIRTUAL_ADDRESS_BOOK_VERSION.ID = "DSDBM_CUSTOMER_DATA_VIRTUAL_ADDRESS_BOOK_VERSION"
        Me.DSDBM_CUSTOMER_DATA_VIRTUAL_ADDRESS_BOOK_VERSION.LabelWidthFactor = 0.5R
        Me.DSDBM_CUSTOMER_DATA_VIRTUAL_ADDRESS_BOOK_VERSION.Name = "DSDBM_CUSTOMER_DATA_VIRTUAL_ADDRESS_BOOK_VERSION"
        Me.DSDBM_CUSTOMER_DATA_VIRTUAL_ADDRESS_BOOK_VERSION.NavigatorStream = 0
        Me.DSDBM_CUSTOMER_DATA_VIRTUAL_ADDRESS_BOOK_VERSION.ReadOnly = False
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'usrctlAddressBook
        '
        Me.Controls.Add(Me._layoutPanel)
        Me.Name = "usrctlAddressBook"
        resources.ApplyResources(Me, "$this")
        Me.Controls.SetChildIndex(Me._layoutPanel, 0)
        Me._layoutPanel.ResumeLayout(False)
        Me._addressBookFrame.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.MPT.ResumeLayout(False)
        Me.Analog.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.P25.ResumeLayout(False)
        Me.grpPhoneCallList.ResumeLayout(False)
        Me.grpCallList.ResumeLayout(False)
        Me.grpTalkgroup.ResumeLayout(False)
        Me.grpChannelOrGroup.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents _layoutPanel As System.Windows.Forms.TableLayoutPanel
    Private WithEvents _addressBookFrame As UI.fldFrame
    Private WithEvents _addressBookLabelsGrid As UI.fldGridField
    Friend WithEvents DSDBM_CUSTOMER_DATA_VIRTUAL_ADDRESS_BOOK_VERSION As UI.fldTextField
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents MPT As System.Windows.Forms.TabPage
    Private WithEvents _mptEntriesGrid As UI.fldGridField
    Friend WithEvents P25 As System.Windows.Forms.TabPage
    Friend WithEvents grpCallList As System.Windows.Forms.GroupBox
    Friend WithEvents FldIdTrackerField1 As UI.fldIdTrackerField
    Friend WithEvents FldIdTrackerField2 As UI.fldIdTrackerField
    Friend WithEvents grpTalkgroup As System.Windows.Forms.GroupBox
    Friend WithEvents FldIdTrackerField3 As UI.fldIdTrackerField
    Friend WithEvents FldIdTrackerField4 As UI.fldIdTrackerField
    Friend WithEvents grpChannelOrGroup As System.Windows.Forms.GroupBox
    Friend WithEvents FldIdTrackerField5 As UI.fldIdTrackerField
    Friend WithEvents FldIdTrackerField6 As UI.fldIdTrackerField
    Friend WithEvents FldComboField1 As UI.fldComboField
    Friend WithEvents Analog As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents FldIdTrackerField7 As UI.fldIdTrackerField
    Friend WithEvents FldIdTrackerField8 As UI.fldIdTrackerField
    Friend WithEvents FldComboField2 As UI.fldComboField
    Friend WithEvents grpPhoneCallList As System.Windows.Forms.GroupBox
    Friend WithEvents FldIdTrackerField9 As UI.fldIdTrackerField
    Friend WithEvents FldIdTrackerField10 As UI.fldIdTrackerField
    Private WithEvents _importButton As System.Windows.Forms.Button

End Class
End Namespace
