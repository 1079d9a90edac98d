#pragma warning disable 1591

namespace UI
{
    [Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    internal class usrctlAlertsAPCO : XPAUserControlBase
    {
        [System.Diagnostics.DebuggerNonUserCode()]
        public usrctlAlertsAPCO()
        {
            InitializeComponent();
        }

        //UserControl overrides dispose to clean up the component list.
        [System.Diagnostics.DebuggerNonUserCode()]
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
        private System.ComponentModel.IContainer components;

        //NOTE: The following procedure is required by the Windows Form Designer
        //It can be modified using the Windows Form Designer.  
        //Do not modify it using the code editor.
        [System.Diagnostics.DebuggerStepThrough()]
        [System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlAlertsAPCO));
            TabControl = new System.Windows.Forms.TabControl();
            TabPage0 = new System.Windows.Forms.TabPage();
            RxDecodeGlobalSettings = new fldFrame();
            fldComboField7 = new fldComboField();
            fldComboField3 = new fldComboField();
            fldTextField3 = new fldTextField();
            fldTextField5 = new fldTextField();
            cboSequence1AlertType = new fldComboField();
            RxSeqOneMonitorOn = new fldCheckboxField();
            TabPage1 = new System.Windows.Forms.TabPage();
            GroupCallDecode = new fldFrame();
            fldComboField6 = new fldComboField();
            cboGroupCallAlertType = new fldComboField();
            fldTextField1 = new fldTextField();
            fldTextField6 = new fldTextField();
            fldComboField9 = new fldComboField();
            TabPage2 = new System.Windows.Forms.TabPage();
            fldFrame1 = new fldFrame();
            fldTextField2 = new fldTextField();
            AlertRingPatternAll = new fldTextField();
            AllCallAlertType = new fldComboField();
            DSDBM_EXTERNAL_ALERT_1_PRIORITY_ALL = new fldComboField();
            DSDBM_EXTERNAL_ALERT_2_PRIORITY_ALL = new fldComboField();
            TabPage3 = new System.Windows.Forms.TabPage();
            ExternalAlertSettings = new fldFrame();
            fldFrame3 = new fldFrame();
            DSDBM_EXTN_ALERT_IS_PERSISTENT = new fldCheckboxField();
            DSDBM_EXTN_ALERT_ACTIVE_ON_STARTUP = new fldCheckboxField();
            fldGridField1 = new fldGridField();
            Alert2 = new fldFrame();
            txtExternalAlertDelay2 = new fldTextField();
            txtExternalAlertDuration2 = new fldTextField();
            Alert1 = new fldFrame();
            txtExternalAlertDelay1 = new fldTextField();
            txtExternalAlertDuration1 = new fldTextField();
            fldCPNav = new fldPageNavigator();
            TabControl.SuspendLayout();
            TabPage0.SuspendLayout();
            RxDecodeGlobalSettings.SuspendLayout();
            TabPage1.SuspendLayout();
            GroupCallDecode.SuspendLayout();
            TabPage2.SuspendLayout();
            fldFrame1.SuspendLayout();
            TabPage3.SuspendLayout();
            ExternalAlertSettings.SuspendLayout();
            fldFrame3.SuspendLayout();
            Alert2.SuspendLayout();
            Alert1.SuspendLayout();
            SuspendLayout();
            // 
            // TabControl
            // 
            resources.ApplyResources(TabControl, "TabControl");
            TabControl.Controls.Add(TabPage0);
            TabControl.Controls.Add(TabPage1);
            TabControl.Controls.Add(TabPage2);
            TabControl.Controls.Add(TabPage3);
            TabControl.Multiline = true;
            TabControl.Name = "TabControl";
            TabControl.SelectedIndex = 0;
            TabControl.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight;
            // 
            // TabPage0
            // 
            TabPage0.BackColor = System.Drawing.SystemColors.Control;
            TabPage0.Controls.Add(RxDecodeGlobalSettings);
            resources.ApplyResources(TabPage0, "TabPage0");
            TabPage0.Name = "TabPage0";
            // 
            // RxDecodeGlobalSettings
            // 
            RxDecodeGlobalSettings.Controls.Add(fldComboField7);
            RxDecodeGlobalSettings.Controls.Add(fldComboField3);
            RxDecodeGlobalSettings.Controls.Add(fldTextField3);
            RxDecodeGlobalSettings.Controls.Add(fldTextField5);
            RxDecodeGlobalSettings.Controls.Add(cboSequence1AlertType);
            RxDecodeGlobalSettings.Controls.Add(RxSeqOneMonitorOn);
            resources.ApplyResources(RxDecodeGlobalSettings, "RxDecodeGlobalSettings");
            RxDecodeGlobalSettings.Name = "RxDecodeGlobalSettings";
            RxDecodeGlobalSettings.TabStop = false;
            // 
            // fldComboField7
            // 
            fldComboField7.AllowDrop = true;
            fldComboField7.BackColor = System.Drawing.SystemColors.Control;
            fldComboField7.Caption = "DSDBM_EXTERNAL_ALERT_2_PRIORITY_DECODE_1";
            resources.ApplyResources(fldComboField7, "fldComboField7");
            fldComboField7.ID = "DSDBM_EXTERNAL_ALERT_2_PRIORITY_DECODE_1";
            fldComboField7.LabelWidthFactor = 0.7D;
            fldComboField7.Name = "fldComboField7";
            fldComboField7.NavigatorStream = 1;
            // 
            // fldComboField3
            // 
            fldComboField3.AllowDrop = true;
            fldComboField3.BackColor = System.Drawing.SystemColors.Control;
            fldComboField3.Caption = "DSDBM_EXTERNAL_ALERT_1_PRIORITY_DECODE_1";
            resources.ApplyResources(fldComboField3, "fldComboField3");
            fldComboField3.ID = "DSDBM_EXTERNAL_ALERT_1_PRIORITY_DECODE_1";
            fldComboField3.LabelWidthFactor = 0.7D;
            fldComboField3.Name = "fldComboField3";
            fldComboField3.NavigatorStream = 1;
            // 
            // fldTextField3
            // 
            fldTextField3.BackColor = System.Drawing.SystemColors.Control;
            fldTextField3.Caption = "AlertDuration1";
            resources.ApplyResources(fldTextField3, "fldTextField3");
            fldTextField3.ID = "AlertDuration1";
            fldTextField3.LabelWidthFactor = 0.7D;
            fldTextField3.Name = "fldTextField3";
            fldTextField3.NavigatorStream = 1;
            fldTextField3.ReadOnly = false;
            // 
            // fldTextField5
            // 
            fldTextField5.BackColor = System.Drawing.SystemColors.Control;
            fldTextField5.Caption = "AlertRingPattern1";
            resources.ApplyResources(fldTextField5, "fldTextField5");
            fldTextField5.ID = "AlertRingPattern1";
            fldTextField5.LabelWidthFactor = 0.7D;
            fldTextField5.Name = "fldTextField5";
            fldTextField5.NavigatorStream = 0;
            fldTextField5.ReadOnly = false;
            // 
            // cboSequence1AlertType
            // 
            cboSequence1AlertType.AllowDrop = true;
            cboSequence1AlertType.BackColor = System.Drawing.SystemColors.Control;
            cboSequence1AlertType.Caption = "Sequence1AlertType";
            resources.ApplyResources(cboSequence1AlertType, "cboSequence1AlertType");
            cboSequence1AlertType.ID = "Sequence1AlertType";
            cboSequence1AlertType.LabelWidthFactor = 0.7D;
            cboSequence1AlertType.Name = "cboSequence1AlertType";
            cboSequence1AlertType.NavigatorStream = 1;
            // 
            // RxSeqOneMonitorOn
            // 
            RxSeqOneMonitorOn.AllowDrop = true;
            RxSeqOneMonitorOn.BackColor = System.Drawing.SystemColors.Control;
            RxSeqOneMonitorOn.Caption = "RxSeqOneMonitorOn";
            resources.ApplyResources(RxSeqOneMonitorOn, "RxSeqOneMonitorOn");
            RxSeqOneMonitorOn.ID = "RxSeqOneMonitorOn";
            RxSeqOneMonitorOn.LabelWidthFactor = 0.7D;
            RxSeqOneMonitorOn.Name = "RxSeqOneMonitorOn";
            RxSeqOneMonitorOn.NavigatorStream = 1;
            RxSeqOneMonitorOn.Value = System.Convert.ToInt16(0);
            // 
            // TabPage1
            // 
            TabPage1.BackColor = System.Drawing.SystemColors.Control;
            TabPage1.Controls.Add(GroupCallDecode);
            resources.ApplyResources(TabPage1, "TabPage1");
            TabPage1.Name = "TabPage1";
            // 
            // GroupCallDecode
            // 
            GroupCallDecode.Controls.Add(fldComboField6);
            GroupCallDecode.Controls.Add(cboGroupCallAlertType);
            GroupCallDecode.Controls.Add(fldTextField1);
            GroupCallDecode.Controls.Add(fldTextField6);
            GroupCallDecode.Controls.Add(fldComboField9);
            resources.ApplyResources(GroupCallDecode, "GroupCallDecode");
            GroupCallDecode.Name = "GroupCallDecode";
            GroupCallDecode.TabStop = false;
            // 
            // fldComboField6
            // 
            fldComboField6.AllowDrop = true;
            fldComboField6.BackColor = System.Drawing.SystemColors.Control;
            fldComboField6.Caption = "DSDBM_EXTERNAL_ALERT_1_PRIORITY_GROUP";
            resources.ApplyResources(fldComboField6, "fldComboField6");
            fldComboField6.ID = "DSDBM_EXTERNAL_ALERT_1_PRIORITY_GROUP";
            fldComboField6.LabelWidthFactor = 0.7D;
            fldComboField6.Name = "fldComboField6";
            fldComboField6.NavigatorStream = 1;
            // 
            // cboGroupCallAlertType
            // 
            cboGroupCallAlertType.AllowDrop = true;
            cboGroupCallAlertType.BackColor = System.Drawing.SystemColors.Control;
            cboGroupCallAlertType.Caption = "GroupCallAlertType";
            resources.ApplyResources(cboGroupCallAlertType, "cboGroupCallAlertType");
            cboGroupCallAlertType.ID = "GroupCallAlertType";
            cboGroupCallAlertType.LabelWidthFactor = 0.7D;
            cboGroupCallAlertType.Name = "cboGroupCallAlertType";
            cboGroupCallAlertType.NavigatorStream = 1;
            // 
            // fldTextField1
            // 
            fldTextField1.BackColor = System.Drawing.SystemColors.Control;
            fldTextField1.Caption = "AlertRingPatternGroup";
            resources.ApplyResources(fldTextField1, "fldTextField1");
            fldTextField1.ID = "AlertRingPatternGroup";
            fldTextField1.LabelWidthFactor = 0.7D;
            fldTextField1.Name = "fldTextField1";
            fldTextField1.NavigatorStream = 0;
            fldTextField1.ReadOnly = false;
            // 
            // fldTextField6
            // 
            fldTextField6.BackColor = System.Drawing.SystemColors.Control;
            fldTextField6.Caption = "AlertDurationGroup";
            resources.ApplyResources(fldTextField6, "fldTextField6");
            fldTextField6.ID = "AlertDurationGroup";
            fldTextField6.LabelWidthFactor = 0.7D;
            fldTextField6.Name = "fldTextField6";
            fldTextField6.NavigatorStream = 1;
            fldTextField6.ReadOnly = false;
            // 
            // fldComboField9
            // 
            fldComboField9.AllowDrop = true;
            fldComboField9.BackColor = System.Drawing.SystemColors.Control;
            fldComboField9.Caption = "DSDBM_EXTERNAL_ALERT_2_PRIORITY_GROUP";
            resources.ApplyResources(fldComboField9, "fldComboField9");
            fldComboField9.ID = "DSDBM_EXTERNAL_ALERT_2_PRIORITY_GROUP";
            fldComboField9.LabelWidthFactor = 0.7D;
            fldComboField9.Name = "fldComboField9";
            fldComboField9.NavigatorStream = 1;
            // 
            // TabPage2
            // 
            TabPage2.BackColor = System.Drawing.SystemColors.Control;
            TabPage2.Controls.Add(fldFrame1);
            resources.ApplyResources(TabPage2, "TabPage2");
            TabPage2.Name = "TabPage2";
            // 
            // fldFrame1
            // 
            fldFrame1.Controls.Add(fldTextField2);
            fldFrame1.Controls.Add(AlertRingPatternAll);
            fldFrame1.Controls.Add(AllCallAlertType);
            fldFrame1.Controls.Add(DSDBM_EXTERNAL_ALERT_1_PRIORITY_ALL);
            fldFrame1.Controls.Add(DSDBM_EXTERNAL_ALERT_2_PRIORITY_ALL);
            resources.ApplyResources(fldFrame1, "fldFrame1");
            fldFrame1.Name = "fldFrame1";
            fldFrame1.TabStop = false;
            // 
            // fldTextField2
            // 
            fldTextField2.BackColor = System.Drawing.SystemColors.Control;
            fldTextField2.Caption = "AlertDurationSuperGroup";
            resources.ApplyResources(fldTextField2, "fldTextField2");
            fldTextField2.ID = "AlertDurationSuperGroup";
            fldTextField2.LabelWidthFactor = 0.7D;
            fldTextField2.Name = "fldTextField2";
            fldTextField2.NavigatorStream = 1;
            fldTextField2.ReadOnly = false;
            // 
            // AlertRingPatternAll
            // 
            AlertRingPatternAll.BackColor = System.Drawing.SystemColors.Control;
            AlertRingPatternAll.Caption = "AlertRingPatternAll";
            resources.ApplyResources(AlertRingPatternAll, "AlertRingPatternAll");
            AlertRingPatternAll.ID = "AlertRingPatternAll";
            AlertRingPatternAll.LabelWidthFactor = 0.7D;
            AlertRingPatternAll.Name = "AlertRingPatternAll";
            AlertRingPatternAll.NavigatorStream = 0;
            AlertRingPatternAll.ReadOnly = false;
            // 
            // AllCallAlertType
            // 
            AllCallAlertType.AllowDrop = true;
            AllCallAlertType.BackColor = System.Drawing.SystemColors.Control;
            AllCallAlertType.Caption = "AllCallAlertType";
            resources.ApplyResources(AllCallAlertType, "AllCallAlertType");
            AllCallAlertType.ID = "AllCallAlertType";
            AllCallAlertType.LabelWidthFactor = 0.7D;
            AllCallAlertType.Name = "AllCallAlertType";
            AllCallAlertType.NavigatorStream = 1;
            // 
            // DSDBM_EXTERNAL_ALERT_1_PRIORITY_ALL
            // 
            DSDBM_EXTERNAL_ALERT_1_PRIORITY_ALL.AllowDrop = true;
            DSDBM_EXTERNAL_ALERT_1_PRIORITY_ALL.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_EXTERNAL_ALERT_1_PRIORITY_ALL.Caption = "DSDBM_EXTERNAL_ALERT_1_PRIORITY_ALL";
            resources.ApplyResources(DSDBM_EXTERNAL_ALERT_1_PRIORITY_ALL, "DSDBM_EXTERNAL_ALERT_1_PRIORITY_ALL");
            DSDBM_EXTERNAL_ALERT_1_PRIORITY_ALL.ID = "DSDBM_EXTERNAL_ALERT_1_PRIORITY_ALL";
            DSDBM_EXTERNAL_ALERT_1_PRIORITY_ALL.LabelWidthFactor = 0.7D;
            DSDBM_EXTERNAL_ALERT_1_PRIORITY_ALL.Name = "DSDBM_EXTERNAL_ALERT_1_PRIORITY_ALL";
            DSDBM_EXTERNAL_ALERT_1_PRIORITY_ALL.NavigatorStream = 1;
            // 
            // DSDBM_EXTERNAL_ALERT_2_PRIORITY_ALL
            // 
            DSDBM_EXTERNAL_ALERT_2_PRIORITY_ALL.AllowDrop = true;
            DSDBM_EXTERNAL_ALERT_2_PRIORITY_ALL.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_EXTERNAL_ALERT_2_PRIORITY_ALL.Caption = "DSDBM_EXTERNAL_ALERT_2_PRIORITY_ALL";
            resources.ApplyResources(DSDBM_EXTERNAL_ALERT_2_PRIORITY_ALL, "DSDBM_EXTERNAL_ALERT_2_PRIORITY_ALL");
            DSDBM_EXTERNAL_ALERT_2_PRIORITY_ALL.ID = "DSDBM_EXTERNAL_ALERT_2_PRIORITY_ALL";
            DSDBM_EXTERNAL_ALERT_2_PRIORITY_ALL.LabelWidthFactor = 0.7D;
            DSDBM_EXTERNAL_ALERT_2_PRIORITY_ALL.Name = "DSDBM_EXTERNAL_ALERT_2_PRIORITY_ALL";
            DSDBM_EXTERNAL_ALERT_2_PRIORITY_ALL.NavigatorStream = 1;
            // 
            // TabPage3
            // 
            TabPage3.BackColor = System.Drawing.SystemColors.Control;
            TabPage3.Controls.Add(ExternalAlertSettings);
            resources.ApplyResources(TabPage3, "TabPage3");
            TabPage3.Name = "TabPage3";
            // 
            // ExternalAlertSettings
            // 
            resources.ApplyResources(ExternalAlertSettings, "ExternalAlertSettings");
            ExternalAlertSettings.Controls.Add(fldFrame3);
            ExternalAlertSettings.Controls.Add(fldGridField1);
            ExternalAlertSettings.Controls.Add(Alert2);
            ExternalAlertSettings.Controls.Add(Alert1);
            ExternalAlertSettings.Name = "ExternalAlertSettings";
            ExternalAlertSettings.TabStop = false;
            // 
            // fldFrame3
            // 
            resources.ApplyResources(fldFrame3, "fldFrame3");
            fldFrame3.Controls.Add(DSDBM_EXTN_ALERT_IS_PERSISTENT);
            fldFrame3.Controls.Add(DSDBM_EXTN_ALERT_ACTIVE_ON_STARTUP);
            fldFrame3.Name = "fldFrame3";
            fldFrame3.TabStop = false;
            // 
            // DSDBM_EXTN_ALERT_IS_PERSISTENT
            // 
            DSDBM_EXTN_ALERT_IS_PERSISTENT.AllowDrop = true;
            DSDBM_EXTN_ALERT_IS_PERSISTENT.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_EXTN_ALERT_IS_PERSISTENT.Caption = "DSDBM_EXTN_ALERT_IS_PERSISTENT";
            resources.ApplyResources(DSDBM_EXTN_ALERT_IS_PERSISTENT, "DSDBM_EXTN_ALERT_IS_PERSISTENT");
            DSDBM_EXTN_ALERT_IS_PERSISTENT.ID = "DSDBM_EXTN_ALERT_IS_PERSISTENT";
            DSDBM_EXTN_ALERT_IS_PERSISTENT.LabelWidthFactor = 0.8D;
            DSDBM_EXTN_ALERT_IS_PERSISTENT.Name = "DSDBM_EXTN_ALERT_IS_PERSISTENT";
            DSDBM_EXTN_ALERT_IS_PERSISTENT.NavigatorStream = 0;
            DSDBM_EXTN_ALERT_IS_PERSISTENT.Value = System.Convert.ToInt16(0);
            // 
            // DSDBM_EXTN_ALERT_ACTIVE_ON_STARTUP
            // 
            DSDBM_EXTN_ALERT_ACTIVE_ON_STARTUP.AllowDrop = true;
            DSDBM_EXTN_ALERT_ACTIVE_ON_STARTUP.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_EXTN_ALERT_ACTIVE_ON_STARTUP.Caption = "DSDBM_EXTN_ALERT_ACTIVE_ON_STARTUP";
            resources.ApplyResources(DSDBM_EXTN_ALERT_ACTIVE_ON_STARTUP, "DSDBM_EXTN_ALERT_ACTIVE_ON_STARTUP");
            DSDBM_EXTN_ALERT_ACTIVE_ON_STARTUP.ID = "DSDBM_EXTN_ALERT_ACTIVE_ON_STARTUP";
            DSDBM_EXTN_ALERT_ACTIVE_ON_STARTUP.LabelWidthFactor = 0.8D;
            DSDBM_EXTN_ALERT_ACTIVE_ON_STARTUP.Name = "DSDBM_EXTN_ALERT_ACTIVE_ON_STARTUP";
            DSDBM_EXTN_ALERT_ACTIVE_ON_STARTUP.NavigatorStream = 0;
            DSDBM_EXTN_ALERT_ACTIVE_ON_STARTUP.Value = System.Convert.ToInt16(0);
            // 
            // fldGridField1
            // 
            fldGridField1.AllowUserToDeleteRows = false;
            resources.ApplyResources(fldGridField1, "fldGridField1");
            fldGridField1.BackColor = System.Drawing.SystemColors.Control;
            fldGridField1.ButtonAdd = false;
            fldGridField1.ButtonDelete = false;
            fldGridField1.ButtonRepeat = false;
            fldGridField1.Fields = resources.GetString("fldGridField1.Fields");
            fldGridField1.ID = "ExternalAlertCadences";
            fldGridField1.Name = "fldGridField1";
            fldGridField1.Sortable = false;
            // 
            // Alert2
            // 
            Alert2.Controls.Add(txtExternalAlertDelay2);
            Alert2.Controls.Add(txtExternalAlertDuration2);
            resources.ApplyResources(Alert2, "Alert2");
            Alert2.Name = "Alert2";
            Alert2.TabStop = false;
            // 
            // txtExternalAlertDelay2
            // 
            txtExternalAlertDelay2.BackColor = System.Drawing.SystemColors.Control;
            txtExternalAlertDelay2.Caption = "ExternalAlertDelay2_t9k";
            resources.ApplyResources(txtExternalAlertDelay2, "txtExternalAlertDelay2");
            txtExternalAlertDelay2.ID = "ExternalAlertDelay2_t9k";
            txtExternalAlertDelay2.LabelWidthFactor = 0.01D;
            txtExternalAlertDelay2.Name = "txtExternalAlertDelay2";
            txtExternalAlertDelay2.NavigatorStream = 0;
            txtExternalAlertDelay2.ReadOnly = false;
            // 
            // txtExternalAlertDuration2
            // 
            txtExternalAlertDuration2.BackColor = System.Drawing.SystemColors.Control;
            txtExternalAlertDuration2.Caption = "ExternalAlertDuration2_t9k";
            resources.ApplyResources(txtExternalAlertDuration2, "txtExternalAlertDuration2");
            txtExternalAlertDuration2.ID = "ExternalAlertDuration2_t9k";
            txtExternalAlertDuration2.LabelWidthFactor = 0.01D;
            txtExternalAlertDuration2.Name = "txtExternalAlertDuration2";
            txtExternalAlertDuration2.NavigatorStream = 0;
            txtExternalAlertDuration2.ReadOnly = false;
            // 
            // Alert1
            // 
            Alert1.Controls.Add(txtExternalAlertDelay1);
            Alert1.Controls.Add(txtExternalAlertDuration1);
            resources.ApplyResources(Alert1, "Alert1");
            Alert1.Name = "Alert1";
            Alert1.TabStop = false;
            // 
            // txtExternalAlertDelay1
            // 
            txtExternalAlertDelay1.BackColor = System.Drawing.SystemColors.Control;
            txtExternalAlertDelay1.Caption = "ExternalAlertDelay1_t9k";
            resources.ApplyResources(txtExternalAlertDelay1, "txtExternalAlertDelay1");
            txtExternalAlertDelay1.ID = "ExternalAlertDelay1_t9k";
            txtExternalAlertDelay1.LabelWidthFactor = 0.4D;
            txtExternalAlertDelay1.Name = "txtExternalAlertDelay1";
            txtExternalAlertDelay1.NavigatorStream = 0;
            txtExternalAlertDelay1.ReadOnly = false;
            // 
            // txtExternalAlertDuration1
            // 
            txtExternalAlertDuration1.BackColor = System.Drawing.SystemColors.Control;
            txtExternalAlertDuration1.Caption = "ExternalAlertDuration1_t9k";
            resources.ApplyResources(txtExternalAlertDuration1, "txtExternalAlertDuration1");
            txtExternalAlertDuration1.ID = "ExternalAlertDuration1_t9k";
            txtExternalAlertDuration1.LabelWidthFactor = 0.4D;
            txtExternalAlertDuration1.Name = "txtExternalAlertDuration1";
            txtExternalAlertDuration1.NavigatorStream = 0;
            txtExternalAlertDuration1.ReadOnly = false;
            // 
            // fldCPNav
            // 
            resources.ApplyResources(fldCPNav, "fldCPNav");
            fldCPNav.BackColor = System.Drawing.SystemColors.Control;
            fldCPNav.ButtonAdd = false;
            fldCPNav.ButtonDelete = false;
            fldCPNav.ButtonRepeat = false;
            fldCPNav.Cursor = System.Windows.Forms.Cursors.Default;
            fldCPNav.GridControl = null;
            fldCPNav.GridID = "Network";
            fldCPNav.GuideUIID = "DSDBM_NETWORK_NAME_FOR_SERVICE_KIT";
            fldCPNav.NumberRecords = 0;
            fldCPNav.Name = "fldCPNav";
            fldCPNav.NavigatorStream = 1;
            fldCPNav.Position = 0;
            fldCPNav.PositionStorageUIID = "CurrentNetworkNr";
            fldCPNav.SubNavigator = "";
            // 
            // usrctlAlertsAPCO
            // 
            Controls.Add(TabControl);
            Controls.Add(fldCPNav);
            Name = "usrctlAlertsAPCO";
            resources.ApplyResources(this, "$this");
            Controls.SetChildIndex(fldCPNav, 0);
            Controls.SetChildIndex(TabControl, 0);
            TabControl.ResumeLayout(false);
            TabPage0.ResumeLayout(false);
            RxDecodeGlobalSettings.ResumeLayout(false);
            TabPage1.ResumeLayout(false);
            GroupCallDecode.ResumeLayout(false);
            TabPage2.ResumeLayout(false);
            fldFrame1.ResumeLayout(false);
            TabPage3.ResumeLayout(false);
            ExternalAlertSettings.ResumeLayout(false);
            fldFrame3.ResumeLayout(false);
            Alert2.ResumeLayout(false);
            Alert1.ResumeLayout(false);
            ResumeLayout(false);

        }
        private System.Windows.Forms.TabControl TabControl;
        private System.Windows.Forms.TabPage TabPage0;
        private fldFrame RxDecodeGlobalSettings;
        private fldComboField fldComboField7;
        private fldComboField fldComboField3;
        private fldTextField fldTextField3;
        private fldTextField fldTextField5;
        private fldComboField cboSequence1AlertType;
        private fldCheckboxField RxSeqOneMonitorOn;
        private System.Windows.Forms.TabPage TabPage1;
        private fldFrame GroupCallDecode;
        private fldComboField fldComboField6;
        private fldComboField cboGroupCallAlertType;
        private fldTextField fldTextField1;
        private fldTextField fldTextField6;
        private fldComboField fldComboField9;
        private System.Windows.Forms.TabPage TabPage2;
        private fldFrame fldFrame1;
        private fldTextField fldTextField2;
        private fldTextField AlertRingPatternAll;
        private fldComboField AllCallAlertType;
        private fldComboField DSDBM_EXTERNAL_ALERT_1_PRIORITY_ALL;
        private fldComboField DSDBM_EXTERNAL_ALERT_2_PRIORITY_ALL;
        private System.Windows.Forms.TabPage TabPage3;
        private fldFrame ExternalAlertSettings;
        private fldFrame fldFrame3;
        private fldCheckboxField DSDBM_EXTN_ALERT_IS_PERSISTENT;
        private fldCheckboxField DSDBM_EXTN_ALERT_ACTIVE_ON_STARTUP;
        private fldGridField fldGridField1;
        private fldFrame Alert2;
        private fldTextField txtExternalAlertDelay2;
        private fldTextField txtExternalAlertDuration2;
        private fldFrame Alert1;
        private fldTextField txtExternalAlertDelay1;
        private fldTextField txtExternalAlertDuration1;
        private fldPageNavigator fldCPNav;
    }
}
