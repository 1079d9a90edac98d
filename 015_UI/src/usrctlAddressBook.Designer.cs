using System;
using System.Windows.Forms;
using Transformer;
namespace UI
{
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    class usrctlAddressBook : global::UI.XPAUserControlBase
    {
        private System.ComponentModel.IContainer components;
        private global::UI.fldPageNavigator withEventsField__addressBookLabelNavigator;

        private global::UI.fldPageNavigator _addressBookLabelNavigator
        {
            get { return this.withEventsField__addressBookLabelNavigator; }
            set
            {
                this.withEventsField__addressBookLabelNavigator = value;
            }
        }

        internal System.Windows.Forms.TableLayoutPanel _layoutPanel;
        private global::UI.fldFrame withEventsField__addressBookFrame;

        private global::UI.fldFrame _addressBookFrame
        {
            get { return this.withEventsField__addressBookFrame; }
            set
            {
                this.withEventsField__addressBookFrame = value;
            }
        }

        private global::UI.fldGridField withEventsField__addressBookLabelsGrid;

        private global::UI.fldGridField _addressBookLabelsGrid
        {
            get { return this.withEventsField__addressBookLabelsGrid; }
            set
            {
                this.withEventsField__addressBookLabelsGrid = value;
            }
        }

        internal global::UI.fldTextField DSDBM_CUSTOMER_DATA_VIRTUAL_ADDRESS_BOOK_VERSION;
        internal System.Windows.Forms.Panel Panel1;
        internal System.Windows.Forms.TabControl TabControl1;
        internal System.Windows.Forms.TabPage MPT;
        private global::UI.fldGridField withEventsField__mptEntriesGrid;

        private global::UI.fldGridField _mptEntriesGrid
        {
            get { return this.withEventsField__mptEntriesGrid; }
            set
            {
                this.withEventsField__mptEntriesGrid = value;
            }
        }

        internal System.Windows.Forms.TabPage P25;
        internal System.Windows.Forms.GroupBox grpCallList;
        internal global::UI.fldIdTrackerField FldIdTrackerField1;
        internal global::UI.fldIdTrackerField FldIdTrackerField2;
        internal System.Windows.Forms.GroupBox grpTalkgroup;
        internal global::UI.fldIdTrackerField FldIdTrackerField3;
        internal global::UI.fldIdTrackerField FldIdTrackerField4;
        internal System.Windows.Forms.GroupBox grpChannelOrGroup;
        internal global::UI.fldIdTrackerField FldIdTrackerField5;
        internal global::UI.fldIdTrackerField FldIdTrackerField6;
        internal global::UI.fldComboField FldComboField1;
        internal System.Windows.Forms.TabPage Analog;
        internal System.Windows.Forms.GroupBox GroupBox1;
        internal global::UI.fldIdTrackerField FldIdTrackerField7;
        internal global::UI.fldIdTrackerField FldIdTrackerField8;
        internal global::UI.fldComboField FldComboField2;
        internal System.Windows.Forms.GroupBox grpPhoneCallList;
        internal global::UI.fldIdTrackerField FldIdTrackerField9;
        internal global::UI.fldIdTrackerField FldIdTrackerField10;
        private System.Windows.Forms.Button withEventsField__importButton;

        private System.Windows.Forms.Button _importButton
        {
            get { return this.withEventsField__importButton; }
            set
            {
                if (this.withEventsField__importButton != null)
                {
                    this.withEventsField__importButton.Click -= ImportButtonClick;
                }
                this.withEventsField__importButton = value;
                if (this.withEventsField__importButton != null)
                {
                    this.withEventsField__importButton.Click += ImportButtonClick;
                }
            }
        }

        private void usrctlAddressBook_Load(object sender, System.EventArgs e)
        {
            this.SuspendLayout();
            grpTalkgroup.Location = grpChannelOrGroup.Location;
            grpCallList.Location = grpChannelOrGroup.Location;
            grpPhoneCallList.Location = grpChannelOrGroup.Location;
            LayoutCorrectGroupBox();
            this.ResumeLayout();
        }

        private void LayoutCorrectGroupBox()
        {
            Garteno.DataSchema.dsdbm_p25AddressBookEntry_t selectedValue;
            selectedValue = (Garteno.DataSchema.dsdbm_p25AddressBookEntry_t)Convert.ToInt32(FldComboField1.GetValue());
            this.SuspendLayout();
            grpChannelOrGroup.Visible = selectedValue == Garteno.DataSchema.dsdbm_p25AddressBookEntry_t.dsdbm_AddressBook_P25_CONV_ENTRY_Individual_c | selectedValue == Garteno.DataSchema.dsdbm_p25AddressBookEntry_t.dsdbm_AddressBook_P25_CONV_ENTRY_Group_c;
            grpTalkgroup.Visible = selectedValue == Garteno.DataSchema.dsdbm_p25AddressBookEntry_t.dsdbm_AddressBook_P25_CONV_ENTRY_Talkgroup_c;
            grpCallList.Visible = selectedValue == Garteno.DataSchema.dsdbm_p25AddressBookEntry_t.dsdbm_AddressBook_P25_CONV_ENTRY_Call_List_c;
            grpPhoneCallList.Visible = selectedValue == Garteno.DataSchema.dsdbm_p25AddressBookEntry_t.dsdbm_AddressBook_P25_CONV_ENTRY_Phone_Call_List_c;
            this.ResumeLayout();
        }

        private void FldComboField1_Change(object sender, System.EventArgs e)
        {
            LayoutCorrectGroupBox();
        }
        
        private void ImportButtonClick(object sender, System.EventArgs e)
        {
            OpenFileDialog dialog = new OpenFileDialog();
            dialog.Filter = global::TerminalSupportSoftwareResources.Properties.Resources.ExtFilterForXmlFiles;
            if (dialog.ShowDialog() != DialogResult.OK)
            {
                return;
            }
            modProjectGlobals.TransformerInterface.SetValueByUIID("DSDBM_ADDRESS_BOOK_IMPORT_FILENAME", dialog.FileName, 1, true, false, true);
            modProjectGlobals.TransformerInterface.BeginExecuteTrigger("DSDBM_ADDRESS_BOOK_IMPORT", 1, new object[0]);
        }

        #region "Windows Form Designer generated code"

        [global::System.Diagnostics.DebuggerNonUserCode()]
        public usrctlAddressBook() : base()
        {
            Load += usrctlAddressBook_Load;
            InitializeComponent();
        }

        //UserControl overrides dispose to clean up the component list.
        [global::System.Diagnostics.DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            try
            {
                if (disposing && components != null)
                {
                    components.Dispose();
                }
            }
            finally
            {
                base.Dispose(disposing);
            }
        }

        //Required by the Windows Form Designer
        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        [global::System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            var resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlAddressBook));
            _addressBookLabelNavigator = new global::UI.fldPageNavigator();
            _addressBookLabelsGrid = new global::UI.fldGridField();
            _layoutPanel = new System.Windows.Forms.TableLayoutPanel();
            _importButton = new System.Windows.Forms.Button();
            _addressBookFrame = new global::UI.fldFrame();
            TabControl1 = new System.Windows.Forms.TabControl();
            MPT = new System.Windows.Forms.TabPage();
            _mptEntriesGrid = new global::UI.fldGridField();
            Analog = new System.Windows.Forms.TabPage();
            GroupBox1 = new System.Windows.Forms.GroupBox();
            FldIdTrackerField7 = new global::UI.fldIdTrackerField();
            FldIdTrackerField8 = new global::UI.fldIdTrackerField();
            FldComboField2 = new global::UI.fldComboField();
            P25 = new System.Windows.Forms.TabPage();
            grpPhoneCallList = new System.Windows.Forms.GroupBox();
            FldIdTrackerField9 = new global::UI.fldIdTrackerField();
            FldIdTrackerField10 = new global::UI.fldIdTrackerField();
            grpCallList = new System.Windows.Forms.GroupBox();
            FldIdTrackerField1 = new global::UI.fldIdTrackerField();
            FldIdTrackerField2 = new global::UI.fldIdTrackerField();
            grpTalkgroup = new System.Windows.Forms.GroupBox();
            FldIdTrackerField3 = new global::UI.fldIdTrackerField();
            FldIdTrackerField4 = new global::UI.fldIdTrackerField();
            grpChannelOrGroup = new System.Windows.Forms.GroupBox();
            FldIdTrackerField5 = new global::UI.fldIdTrackerField();
            FldIdTrackerField6 = new global::UI.fldIdTrackerField();
            FldComboField1 = new global::UI.fldComboField();
            DSDBM_CUSTOMER_DATA_VIRTUAL_ADDRESS_BOOK_VERSION = new global::UI.fldTextField();
            Panel1 = new System.Windows.Forms.Panel();
            _layoutPanel.SuspendLayout();
            _addressBookFrame.SuspendLayout();
            TabControl1.SuspendLayout();
            MPT.SuspendLayout();
            Analog.SuspendLayout();
            GroupBox1.SuspendLayout();
            P25.SuspendLayout();
            grpPhoneCallList.SuspendLayout();
            grpCallList.SuspendLayout();
            grpTalkgroup.SuspendLayout();
            grpChannelOrGroup.SuspendLayout();
            SuspendLayout();
            // 
            // _addressBookLabelNavigator
            // 
            _addressBookLabelNavigator.BackColor = System.Drawing.SystemColors.Control;
            _addressBookLabelNavigator.ButtonAdd = true;
            _addressBookLabelNavigator.ButtonDelete = true;
            _addressBookLabelNavigator.ButtonRepeat = false;
            _layoutPanel.SetColumnSpan(_addressBookLabelNavigator, 3);
            _addressBookLabelNavigator.Cursor = System.Windows.Forms.Cursors.Default;
            resources.ApplyResources(_addressBookLabelNavigator, "_addressBookLabelNavigator");
            _addressBookLabelNavigator.GridControl = _addressBookLabelsGrid;
            _addressBookLabelNavigator.GridID = "AddressBookEntries";
            _addressBookLabelNavigator.GuideUIID = "DSDBM_ADDRESS_BOOK_LABEL_VIRTUAL";
            _addressBookLabelNavigator.NumberRecords = 0;
            _addressBookLabelNavigator.Name = "_addressBookLabelNavigator";
            _addressBookLabelNavigator.NavigatorStream = 1;
            _addressBookLabelNavigator.Position = 0;
            _addressBookLabelNavigator.PositionStorageUIID = "DSDBM_CURRENT_ADDRESS_BOOK_ENTRY_NR";
            _addressBookLabelNavigator.SubNavigator = "";
            // 
            // _addressBookLabelsGrid
            // 
            _addressBookLabelsGrid.AllowUserToDeleteRows = true;
            _addressBookLabelsGrid.BackColor = System.Drawing.SystemColors.Control;
            _addressBookLabelsGrid.ButtonAdd = false;
            _addressBookLabelsGrid.ButtonDelete = false;
            _addressBookLabelsGrid.ButtonRepeat = false;
            resources.ApplyResources(_addressBookLabelsGrid, "_addressBookLabelsGrid");
            _addressBookLabelsGrid.Fields = "|DSDBM_ADDRESS_BOOK_LABEL_VIRTUAL|0  |Text|0|-1" + '\r' + '\n' + "|DSDBM_ADDRESS_BOOK_ENTRY_R" + "OLE_ID|1300  |ID Tracker|0|-1" + '\r' + '\n' + "|DSDBM_ADDRESS_BOOK_ENTRY_HIDDEN|60" + "0 |Combo|0|-1";
            _addressBookLabelsGrid.ID = "AddressBookEntries";
            _addressBookLabelsGrid.Name = "_addressBookLabelsGrid";
            _addressBookLabelsGrid.ShowFind = true;
            // 
            // _layoutPanel
            // 
            resources.ApplyResources(_layoutPanel, "_layoutPanel");
            _layoutPanel.Controls.Add(_importButton, 0, 2);
            _layoutPanel.Controls.Add(_addressBookFrame, 0, 1);
            _layoutPanel.Controls.Add(_addressBookLabelNavigator, 0, 3);
            _layoutPanel.Controls.Add(TabControl1, 1, 1);
            _layoutPanel.Controls.Add(DSDBM_CUSTOMER_DATA_VIRTUAL_ADDRESS_BOOK_VERSION, 2, 2);
            _layoutPanel.Controls.Add(Panel1, 0, 0);
            _layoutPanel.Name = "_layoutPanel";
            // 
            // _importButton
            // 
            resources.ApplyResources(_importButton, "_importButton");
            _layoutPanel.SetColumnSpan(_importButton, 2);
            _importButton.Name = "_importButton";
            _importButton.UseVisualStyleBackColor = true;
            // 
            // _addressBookFrame
            // 
            _addressBookFrame.Controls.Add(_addressBookLabelsGrid);
            resources.ApplyResources(_addressBookFrame, "_addressBookFrame");
            _addressBookFrame.Name = "_addressBookFrame";
            _addressBookFrame.TabStop = false;
            // 
            // TabControl1
            // 
            _layoutPanel.SetColumnSpan(TabControl1, 2);
            TabControl1.Controls.Add(MPT);
            TabControl1.Controls.Add(Analog);
            TabControl1.Controls.Add(P25);
            resources.ApplyResources(TabControl1, "TabControl1");
            TabControl1.Name = "TabControl1";
            TabControl1.SelectedIndex = 0;
            // 
            // MPT
            // 
            MPT.BackColor = System.Drawing.SystemColors.Control;
            MPT.Controls.Add(_mptEntriesGrid);
            resources.ApplyResources(MPT, "MPT");
            MPT.Name = "MPT";
            // 
            // _mptEntriesGrid
            // 
            _mptEntriesGrid.AllowUserToDeleteRows = false;
            _mptEntriesGrid.BackColor = System.Drawing.SystemColors.Control;
            _mptEntriesGrid.ButtonAdd = false;
            _mptEntriesGrid.ButtonDelete = false;
            _mptEntriesGrid.ButtonRepeat = false;
            resources.ApplyResources(_mptEntriesGrid, "_mptEntriesGrid");
            _mptEntriesGrid.Fields = resources.GetString("_mptEntriesGrid.Fields");
            _mptEntriesGrid.ID = "AddressBookMptEntries";
            _mptEntriesGrid.Name = "_mptEntriesGrid";
            _mptEntriesGrid.ParentGrid = _addressBookLabelsGrid;
            // 
            // Analog
            // 
            Analog.BackColor = System.Drawing.SystemColors.Control;
            Analog.Controls.Add(GroupBox1);
            Analog.Controls.Add(FldComboField2);
            resources.ApplyResources(Analog, "Analog");
            Analog.Name = "Analog";
            // 
            // GroupBox1
            // 
            GroupBox1.Controls.Add(FldIdTrackerField7);
            GroupBox1.Controls.Add(FldIdTrackerField8);
            resources.ApplyResources(GroupBox1, "GroupBox1");
            GroupBox1.Name = "GroupBox1";
            GroupBox1.TabStop = false;
            // 
            // FldIdTrackerField7
            // 
            FldIdTrackerField7.Caption = "DSDBM_GLOBAL_PRESET_CHAN_GROUP";
            FldIdTrackerField7.ID = "DSDBM_GLOBAL_PRESET_CHAN_GROUP";
            FldIdTrackerField7.LabelWidthFactor = 0.5d;
            resources.ApplyResources(FldIdTrackerField7, "FldIdTrackerField7");
            FldIdTrackerField7.Name = "FldIdTrackerField7";
            FldIdTrackerField7.NavigatorStream = 0;
            // 
            // FldIdTrackerField8
            // 
            FldIdTrackerField8.Caption = "DSDBM_GLOBAL_PRESET_ZONE";
            FldIdTrackerField8.ID = "DSDBM_GLOBAL_PRESET_ZONE";
            FldIdTrackerField8.LabelWidthFactor = 0.5d;
            resources.ApplyResources(FldIdTrackerField8, "FldIdTrackerField8");
            FldIdTrackerField8.Name = "FldIdTrackerField8";
            FldIdTrackerField8.NavigatorStream = 0;
            // 
            // FldComboField2
            // 
            FldComboField2.Caption = "DSDBM_GLOBAL_PRESET_CHANNEL_TYPE";
            FldComboField2.ID = "DSDBM_GLOBAL_PRESET_CHANNEL_TYPE";
            FldComboField2.LabelWidthFactor = 0.5d;
            resources.ApplyResources(FldComboField2, "FldComboField2");
            FldComboField2.Name = "FldComboField2";
            FldComboField2.NavigatorStream = 0;
            // 
            // P25
            // 
            P25.BackColor = System.Drawing.SystemColors.Control;
            P25.Controls.Add(grpPhoneCallList);
            P25.Controls.Add(grpCallList);
            P25.Controls.Add(grpTalkgroup);
            P25.Controls.Add(grpChannelOrGroup);
            P25.Controls.Add(FldComboField1);
            resources.ApplyResources(P25, "P25");
            P25.Name = "P25";
            // 
            // grpPhoneCallList
            // 
            grpPhoneCallList.Controls.Add(FldIdTrackerField9);
            grpPhoneCallList.Controls.Add(FldIdTrackerField10);
            resources.ApplyResources(grpPhoneCallList, "grpPhoneCallList");
            grpPhoneCallList.Name = "grpPhoneCallList";
            grpPhoneCallList.TabStop = false;
            // 
            // FldIdTrackerField9
            // 
            FldIdTrackerField9.Caption = "DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_SET_ID";
            FldIdTrackerField9.ID = "DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_SET_ID";
            FldIdTrackerField9.LabelWidthFactor = 0.5d;
            resources.ApplyResources(FldIdTrackerField9, "FldIdTrackerField9");
            FldIdTrackerField9.Name = "FldIdTrackerField9";
            FldIdTrackerField9.NavigatorStream = 0;
            // 
            // FldIdTrackerField10
            // 
            FldIdTrackerField10.Caption = "DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_ID";
            FldIdTrackerField10.ID = "DSDBM_ADDRESS_BOOK_P25_AND_CONV_PHONE_CALL_ID";
            FldIdTrackerField10.LabelWidthFactor = 0.5d;
            resources.ApplyResources(FldIdTrackerField10, "FldIdTrackerField10");
            FldIdTrackerField10.Name = "FldIdTrackerField10";
            FldIdTrackerField10.NavigatorStream = 0;
            // 
            // grpCallList
            // 
            grpCallList.Controls.Add(FldIdTrackerField1);
            grpCallList.Controls.Add(FldIdTrackerField2);
            resources.ApplyResources(grpCallList, "grpCallList");
            grpCallList.Name = "grpCallList";
            grpCallList.TabStop = false;
            // 
            // FldIdTrackerField1
            // 
            FldIdTrackerField1.Caption = "DSDBM_ADDRESS_BOOK_P25_AND_CONV_CALLID_SET_ID";
            FldIdTrackerField1.ID = "DSDBM_ADDRESS_BOOK_P25_AND_CONV_CALLID_SET_ID";
            FldIdTrackerField1.LabelWidthFactor = 0.5d;
            resources.ApplyResources(FldIdTrackerField1, "FldIdTrackerField1");
            FldIdTrackerField1.Name = "FldIdTrackerField1";
            FldIdTrackerField1.NavigatorStream = 0;
            // 
            // FldIdTrackerField2
            // 
            FldIdTrackerField2.Caption = "DSDBM_ADDRESS_BOOK_P25_AND_CONV_UNIT_ID";
            FldIdTrackerField2.ID = "DSDBM_ADDRESS_BOOK_P25_AND_CONV_UNIT_ID";
            FldIdTrackerField2.LabelWidthFactor = 0.5d;
            resources.ApplyResources(FldIdTrackerField2, "FldIdTrackerField2");
            FldIdTrackerField2.Name = "FldIdTrackerField2";
            FldIdTrackerField2.NavigatorStream = 0;
            // 
            // grpTalkgroup
            // 
            grpTalkgroup.Controls.Add(FldIdTrackerField3);
            grpTalkgroup.Controls.Add(FldIdTrackerField4);
            resources.ApplyResources(grpTalkgroup, "grpTalkgroup");
            grpTalkgroup.Name = "grpTalkgroup";
            grpTalkgroup.TabStop = false;
            // 
            // FldIdTrackerField3
            // 
            FldIdTrackerField3.Caption = "DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP_SET_ID";
            FldIdTrackerField3.ID = "DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP_SET_ID";
            FldIdTrackerField3.LabelWidthFactor = 0.5d;
            resources.ApplyResources(FldIdTrackerField3, "FldIdTrackerField3");
            FldIdTrackerField3.Name = "FldIdTrackerField3";
            FldIdTrackerField3.NavigatorStream = 0;
            // 
            // FldIdTrackerField4
            // 
            FldIdTrackerField4.Caption = "DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP";
            FldIdTrackerField4.ID = "DSDBM_ADDRESS_BOOK_P25_AND_CONV_TALKGROUP";
            FldIdTrackerField4.LabelWidthFactor = 0.5d;
            resources.ApplyResources(FldIdTrackerField4, "FldIdTrackerField4");
            FldIdTrackerField4.Name = "FldIdTrackerField4";
            FldIdTrackerField4.NavigatorStream = 0;
            // 
            // grpChannelOrGroup
            // 
            grpChannelOrGroup.Controls.Add(FldIdTrackerField5);
            grpChannelOrGroup.Controls.Add(FldIdTrackerField6);
            resources.ApplyResources(grpChannelOrGroup, "grpChannelOrGroup");
            grpChannelOrGroup.Name = "grpChannelOrGroup";
            grpChannelOrGroup.TabStop = false;
            // 
            // FldIdTrackerField5
            // 
            FldIdTrackerField5.Caption = "DSDBM_ADDRESS_BOOK_P25_AND_CONV_ZONE_ID";
            FldIdTrackerField5.ID = "DSDBM_ADDRESS_BOOK_P25_AND_CONV_ZONE_ID";
            FldIdTrackerField5.LabelWidthFactor = 0.5d;
            resources.ApplyResources(FldIdTrackerField5, "FldIdTrackerField5");
            FldIdTrackerField5.Name = "FldIdTrackerField5";
            FldIdTrackerField5.NavigatorStream = 0;
            // 
            // FldIdTrackerField6
            // 
            FldIdTrackerField6.Caption = "DSDBM_ADDRESS_BOOK_P25_AND_CONV_CHANNEL_GROUP";
            FldIdTrackerField6.ID = "DSDBM_ADDRESS_BOOK_P25_AND_CONV_CHANNEL_GROUP";
            FldIdTrackerField6.LabelWidthFactor = 0.5d;
            resources.ApplyResources(FldIdTrackerField6, "FldIdTrackerField6");
            FldIdTrackerField6.Name = "FldIdTrackerField6";
            FldIdTrackerField6.NavigatorStream = 0;
            // 
            // FldComboField1
            // 
            FldComboField1.Caption = "DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_TYPE";
            FldComboField1.ID = "DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_TYPE";
            FldComboField1.LabelWidthFactor = 0.5d;
            resources.ApplyResources(FldComboField1, "FldComboField1");
            FldComboField1.Name = "FldComboField1";
            FldComboField1.NavigatorStream = 0;
            FldComboField1.Change += FldComboField1_Change;
            // 
            // DSDBM_CUSTOMER_DATA_VIRTUAL_ADDRESS_BOOK_VERSION
            // 
            resources.ApplyResources(DSDBM_CUSTOMER_DATA_VIRTUAL_ADDRESS_BOOK_VERSION, "DSDBM_CUSTOMER_DATA_VIRTUAL_ADDRESS_BOOK_VERSION");
            DSDBM_CUSTOMER_DATA_VIRTUAL_ADDRESS_BOOK_VERSION.Caption = "DSDBM_CUSTOMER_DATA_VIRTUAL_ADDRESS_BOOK_VERSION";
            DSDBM_CUSTOMER_DATA_VIRTUAL_ADDRESS_BOOK_VERSION.Filter = null;
            DSDBM_CUSTOMER_DATA_VIRTUAL_ADDRESS_BOOK_VERSION.ID = "DSDBM_CUSTOMER_DATA_VIRTUAL_ADDRESS_BOOK_VERSION";
            DSDBM_CUSTOMER_DATA_VIRTUAL_ADDRESS_BOOK_VERSION.LabelWidthFactor = 0.5d;
            DSDBM_CUSTOMER_DATA_VIRTUAL_ADDRESS_BOOK_VERSION.Name = "DSDBM_CUSTOMER_DATA_VIRTUAL_ADDRESS_BOOK_VERSION";
            DSDBM_CUSTOMER_DATA_VIRTUAL_ADDRESS_BOOK_VERSION.NavigatorStream = 0;
            DSDBM_CUSTOMER_DATA_VIRTUAL_ADDRESS_BOOK_VERSION.ReadOnly = false;
            // 
            // Panel1
            // 
            resources.ApplyResources(Panel1, "Panel1");
            Panel1.Name = "Panel1";
            // 
            // usrctlAddressBook
            // 
            Controls.Add(_layoutPanel);
            Name = "usrctlAddressBook";
            resources.ApplyResources(this, "$this");
            Controls.SetChildIndex(_layoutPanel, 0);
            _layoutPanel.ResumeLayout(false);
            _addressBookFrame.ResumeLayout(false);
            TabControl1.ResumeLayout(false);
            MPT.ResumeLayout(false);
            Analog.ResumeLayout(false);
            GroupBox1.ResumeLayout(false);
            P25.ResumeLayout(false);
            grpPhoneCallList.ResumeLayout(false);
            grpCallList.ResumeLayout(false);
            grpTalkgroup.ResumeLayout(false);
            grpChannelOrGroup.ResumeLayout(false);
            ResumeLayout(false);
        }

        #endregion
    }
}
