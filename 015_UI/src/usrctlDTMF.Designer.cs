namespace UI
{
    using Microsoft.VisualBasic;
    using Microsoft.VisualBasic.CompilerServices;
    using System;
    using System.ComponentModel;
    using System.Diagnostics;
    using System.Diagnostics.CodeAnalysis;
    using System.Drawing;
    using System.Resources;
    using System.Windows.Forms;

    [DesignerGenerated]
    internal class usrctlDTMF : XPAUserControlBase
    {
        private IContainer components;
        private TabControl TabControl;
        private TabPage TabPage0;
        private fldFrame fldFrame2;
        private fldTextField DTMFFirstTonePeriodMultiplier;
        private fldTextField DTMFLeadOutDelay;
        private fldTextField DTMFLeadInDelay;
        private fldTextField DTMFIntertoneGap;
        private fldTextField DTMFSpecialTonePeriod;
        private fldTextField DTMFStandardTonePeriod;
        private fldFrame fraCallDialling;
        private fldTextField fldTextField1;
        private fldComboField fldComboField1;
        private fldCheckboxField fldCheckboxField1;
        private TabPage TabPage1;
        private fldGridField DTMFPresets;
        private TabPage TabPage2;
        private fldGridField fldGridField3;
        private TabPage TabPage3;
        private fldGridField fldGridField1;
        private TabPage TabPage4;
        private fldGridField fldGridField2;
        private fldPageNavigator fldPageNavigator1;

        [DebuggerNonUserCode]
        public usrctlDTMF()
        {
            this.InitializeComponent();
        }

        [DebuggerNonUserCode]
        protected override void Dispose(bool disposing)
        {
            try
            {
                if (disposing && (this.components != null))
                {
                    this.components.Dispose();
                }
            }
            finally
            {
                base.Dispose(disposing);
            }
        }

        [SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode"), DebuggerStepThrough]
        private void InitializeComponent()
        {
            ComponentResourceManager resources = new ComponentResourceManager(typeof(usrctlDTMF));
            this.TabControl = new TabControl();
            this.TabPage0 = new TabPage();
            this.fldFrame2 = new fldFrame();
            this.DTMFFirstTonePeriodMultiplier = new fldTextField();
            this.DTMFLeadOutDelay = new fldTextField();
            this.DTMFLeadInDelay = new fldTextField();
            this.DTMFIntertoneGap = new fldTextField();
            this.DTMFSpecialTonePeriod = new fldTextField();
            this.DTMFStandardTonePeriod = new fldTextField();
            this.fraCallDialling = new fldFrame();
            this.fldTextField1 = new fldTextField();
            this.fldComboField1 = new fldComboField();
            this.fldCheckboxField1 = new fldCheckboxField();
            this.TabPage1 = new TabPage();
            this.DTMFPresets = new fldGridField();
            this.TabPage2 = new TabPage();
            this.fldGridField3 = new fldGridField();
            this.TabPage3 = new TabPage();
            this.fldGridField1 = new fldGridField();
            this.TabPage4 = new TabPage();
            this.fldGridField2 = new fldGridField();
            this.fldPageNavigator1 = new fldPageNavigator();
            this.TabControl.SuspendLayout();
            this.TabPage0.SuspendLayout();
            this.fldFrame2.SuspendLayout();
            this.fraCallDialling.SuspendLayout();
            this.TabPage1.SuspendLayout();
            this.TabPage2.SuspendLayout();
            this.TabPage3.SuspendLayout();
            this.TabPage4.SuspendLayout();
            base.SuspendLayout();
            resources.ApplyResources(this.TabControl, "TabControl");
            this.TabControl.Controls.Add(this.TabPage0);
            this.TabControl.Controls.Add(this.TabPage1);
            this.TabControl.Controls.Add(this.TabPage2);
            this.TabControl.Controls.Add(this.TabPage3);
            this.TabControl.Controls.Add(this.TabPage4);
            this.TabControl.Multiline = true;
            this.TabControl.Name = "TabControl";
            this.TabControl.SelectedIndex = 0;
            this.TabControl.SizeMode = TabSizeMode.FillToRight;
            this.TabPage0.BackColor = SystemColors.Control;
            this.TabPage0.Controls.Add(this.fldFrame2);
            this.TabPage0.Controls.Add(this.fraCallDialling);
            resources.ApplyResources(this.TabPage0, "TabPage0");
            this.TabPage0.Name = "TabPage0";
            this.fldFrame2.Controls.Add(this.DTMFFirstTonePeriodMultiplier);
            this.fldFrame2.Controls.Add(this.DTMFLeadOutDelay);
            this.fldFrame2.Controls.Add(this.DTMFLeadInDelay);
            this.fldFrame2.Controls.Add(this.DTMFIntertoneGap);
            this.fldFrame2.Controls.Add(this.DTMFSpecialTonePeriod);
            this.fldFrame2.Controls.Add(this.DTMFStandardTonePeriod);
            resources.ApplyResources(this.fldFrame2, "fldFrame2");
            this.fldFrame2.Name = "fldFrame2";
            this.fldFrame2.TabStop = false;
            this.DTMFFirstTonePeriodMultiplier.BackColor = SystemColors.Control;
            this.DTMFFirstTonePeriodMultiplier.Caption = "DTMFFirstTonePeriodMultiplier";
            resources.ApplyResources(this.DTMFFirstTonePeriodMultiplier, "DTMFFirstTonePeriodMultiplier");
            this.DTMFFirstTonePeriodMultiplier.ID = "DTMFFirstTonePeriodMultiplier";
            this.DTMFFirstTonePeriodMultiplier.LabelWidthFactor = 0.5;
            this.DTMFFirstTonePeriodMultiplier.Name = "DTMFFirstTonePeriodMultiplier";
            this.DTMFFirstTonePeriodMultiplier.NavigatorStream = 1;
            this.DTMFFirstTonePeriodMultiplier.ReadOnly = false;
            this.DTMFLeadOutDelay.BackColor = SystemColors.Control;
            this.DTMFLeadOutDelay.Caption = "DTMFLeadOutDelay";
            resources.ApplyResources(this.DTMFLeadOutDelay, "DTMFLeadOutDelay");
            this.DTMFLeadOutDelay.ID = "DTMFLeadOutDelay";
            this.DTMFLeadOutDelay.LabelWidthFactor = 0.5;
            this.DTMFLeadOutDelay.Name = "DTMFLeadOutDelay";
            this.DTMFLeadOutDelay.NavigatorStream = 1;
            this.DTMFLeadOutDelay.ReadOnly = false;
            this.DTMFLeadInDelay.BackColor = SystemColors.Control;
            this.DTMFLeadInDelay.Caption = "DTMFLeadInDelay";
            resources.ApplyResources(this.DTMFLeadInDelay, "DTMFLeadInDelay");
            this.DTMFLeadInDelay.ID = "DTMFLeadInDelay";
            this.DTMFLeadInDelay.LabelWidthFactor = 0.5;
            this.DTMFLeadInDelay.Name = "DTMFLeadInDelay";
            this.DTMFLeadInDelay.NavigatorStream = 1;
            this.DTMFLeadInDelay.ReadOnly = false;
            this.DTMFIntertoneGap.BackColor = SystemColors.Control;
            this.DTMFIntertoneGap.Caption = "DTMFIntertoneGap";
            resources.ApplyResources(this.DTMFIntertoneGap, "DTMFIntertoneGap");
            this.DTMFIntertoneGap.ID = "DTMFIntertoneGap";
            this.DTMFIntertoneGap.LabelWidthFactor = 0.675;
            this.DTMFIntertoneGap.Name = "DTMFIntertoneGap";
            this.DTMFIntertoneGap.NavigatorStream = 1;
            this.DTMFIntertoneGap.ReadOnly = false;
            this.DTMFSpecialTonePeriod.BackColor = SystemColors.Control;
            this.DTMFSpecialTonePeriod.Caption = "DTMFSpecialTonePeriod";
            resources.ApplyResources(this.DTMFSpecialTonePeriod, "DTMFSpecialTonePeriod");
            this.DTMFSpecialTonePeriod.ID = "DTMFSpecialTonePeriod";
            this.DTMFSpecialTonePeriod.LabelWidthFactor = 0.675;
            this.DTMFSpecialTonePeriod.Name = "DTMFSpecialTonePeriod";
            this.DTMFSpecialTonePeriod.NavigatorStream = 1;
            this.DTMFSpecialTonePeriod.ReadOnly = false;
            this.DTMFStandardTonePeriod.BackColor = SystemColors.Control;
            this.DTMFStandardTonePeriod.Caption = "DTMFStandardTonePeriod";
            resources.ApplyResources(this.DTMFStandardTonePeriod, "DTMFStandardTonePeriod");
            this.DTMFStandardTonePeriod.ID = "DTMFStandardTonePeriod";
            this.DTMFStandardTonePeriod.LabelWidthFactor = 0.675;
            this.DTMFStandardTonePeriod.Name = "DTMFStandardTonePeriod";
            this.DTMFStandardTonePeriod.NavigatorStream = 1;
            this.DTMFStandardTonePeriod.ReadOnly = false;
            this.fraCallDialling.Controls.Add(this.fldTextField1);
            this.fraCallDialling.Controls.Add(this.fldComboField1);
            this.fraCallDialling.Controls.Add(this.fldCheckboxField1);
            resources.ApplyResources(this.fraCallDialling, "fraCallDialling");
            this.fraCallDialling.Name = "fraCallDialling";
            this.fraCallDialling.TabStop = false;
            this.fldTextField1.BackColor = SystemColors.Control;
            this.fldTextField1.Caption = "DSDBM_DTMF_NETWORK_INTERTONE_TX_HOLD_TIME";
            resources.ApplyResources(this.fldTextField1, "fldTextField1");
            this.fldTextField1.ID = "DSDBM_DTMF_NETWORK_INTERTONE_TX_HOLD_TIME";
            this.fldTextField1.LabelWidthFactor = 0.675;
            this.fldTextField1.Name = "fldTextField1";
            this.fldTextField1.NavigatorStream = 1;
            this.fldTextField1.ReadOnly = false;
            this.fldComboField1.AllowDrop = true;
            this.fldComboField1.BackColor = SystemColors.Control;
            this.fldComboField1.Caption = "DSDBM_DTMF_NETWORK_CALL_DIALLING_TYPE";
            resources.ApplyResources(this.fldComboField1, "fldComboField1");
            this.fldComboField1.ID = "DSDBM_DTMF_NETWORK_CALL_DIALLING_TYPE";
            this.fldComboField1.LabelWidthFactor = 0.675;
            this.fldComboField1.Name = "fldComboField1";
            this.fldComboField1.NavigatorStream = 1;
            this.fldCheckboxField1.AllowDrop = true;
            this.fldCheckboxField1.BackColor = SystemColors.Control;
            this.fldCheckboxField1.Caption = "DSDBM_DTMF_NETWORK_CALL_DIALLING_ENABLED";
            resources.ApplyResources(this.fldCheckboxField1, "fldCheckboxField1");
            this.fldCheckboxField1.ID = "DSDBM_DTMF_NETWORK_CALL_DIALLING_ENABLED";
            this.fldCheckboxField1.LabelWidthFactor = 0.675;
            this.fldCheckboxField1.Name = "fldCheckboxField1";
            this.fldCheckboxField1.NavigatorStream = 1;
            this.fldCheckboxField1.Value = Convert.ToInt16(0);
            this.TabPage1.BackColor = SystemColors.Control;
            this.TabPage1.Controls.Add(this.DTMFPresets);
            resources.ApplyResources(this.TabPage1, "TabPage1");
            this.TabPage1.Name = "TabPage1";
            this.DTMFPresets.AllowUserToDeleteRows = true;
            resources.ApplyResources(this.DTMFPresets, "DTMFPresets");
            this.DTMFPresets.BackColor = SystemColors.Control;
            this.DTMFPresets.ButtonAdd = true;
            this.DTMFPresets.ButtonDelete = true;
            this.DTMFPresets.ButtonRepeat = false;
            this.DTMFPresets.Fields = "|DTMFPresetSequence|0     |Text|0|";
            this.DTMFPresets.ID = "DTMFPresets";
            this.DTMFPresets.Name = "DTMFPresets";
            this.TabPage2.BackColor = SystemColors.Control;
            this.TabPage2.Controls.Add(this.fldGridField3);
            resources.ApplyResources(this.TabPage2, "TabPage2");
            this.TabPage2.Name = "TabPage2";
            this.fldGridField3.AllowUserToDeleteRows = true;
            resources.ApplyResources(this.fldGridField3, "fldGridField3");
            this.fldGridField3.BackColor = SystemColors.Control;
            this.fldGridField3.ButtonAdd = true;
            this.fldGridField3.ButtonDelete = true;
            this.fldGridField3.ButtonRepeat = false;
            this.fldGridField3.Fields = "|DSDBM_DTMF_NETWORK_CALL_ID|600|ID Tracker|0|0" + Strings.ChrW(13) + Strings.ChrW(10) + "|DSDBM_DTMF_NETWORK_PRESET_CALL_LABEL|1800|Text|0|0" + Strings.ChrW(13) + Strings.ChrW(10) + "|DTMFNetworkPresetCallSequence|0|Text|0|0";
            this.fldGridField3.ID = "DTMFNetworkPresets";
            this.fldGridField3.Name = "fldGridField3";
            this.TabPage3.BackColor = SystemColors.Control;
            this.TabPage3.Controls.Add(this.fldGridField1);
            resources.ApplyResources(this.TabPage3, "TabPage3");
            this.TabPage3.Name = "TabPage3";
            this.fldGridField1.AllowUserToDeleteRows = true;
            resources.ApplyResources(this.fldGridField1, "fldGridField1");
            this.fldGridField1.BackColor = SystemColors.Control;
            this.fldGridField1.ButtonAdd = true;
            this.fldGridField1.ButtonDelete = true;
            this.fldGridField1.ButtonRepeat = false;
            this.fldGridField1.Fields = "|DSDBM_DTMF_ANI_ID|400   |ID Tracker|0||DTMFAniSequence8200|0|Text|0|";
            this.fldGridField1.ID = "DTMFAniSequences";
            this.fldGridField1.Name = "fldGridField1";
            this.TabPage4.BackColor = SystemColors.Control;
            this.TabPage4.Controls.Add(this.fldGridField2);
            resources.ApplyResources(this.TabPage4, "TabPage4");
            this.TabPage4.Name = "TabPage4";
            this.fldGridField2.AllowUserToDeleteRows = true;
            resources.ApplyResources(this.fldGridField2, "fldGridField2");
            this.fldGridField2.BackColor = SystemColors.Control;
            this.fldGridField2.ButtonAdd = true;
            this.fldGridField2.ButtonDelete = true;
            this.fldGridField2.ButtonRepeat = false;
            this.fldGridField2.Fields = "|DSDBM_DTMF_EMERGENCY_ID|400   |ID Tracker|0||DTMFEmergencySequence|0|Text|0|";
            this.fldGridField2.ID = "DTMFEmergencySequences";
            this.fldGridField2.Name = "fldGridField2";
            resources.ApplyResources(this.fldPageNavigator1, "fldPageNavigator1");
            this.fldPageNavigator1.BackColor = SystemColors.Control;
            this.fldPageNavigator1.ButtonAdd = true;
            this.fldPageNavigator1.ButtonDelete = true;
            this.fldPageNavigator1.ButtonRepeat = false;
            this.fldPageNavigator1.Cursor = Cursors.Default;
            this.fldPageNavigator1.GridControl = null;
            this.fldPageNavigator1.GridID = "DTMF";
            this.fldPageNavigator1.GuideUIID = "DTMFNetworkSigSystemID";
            this.fldPageNavigator1.NumberRecords = 0;
            this.fldPageNavigator1.Name = "fldPageNavigator1";
            this.fldPageNavigator1.NavigatorStream = 1;
            this.fldPageNavigator1.Position = 0;
            this.fldPageNavigator1.PositionStorageUIID = "CurrentDTMFNr";
            this.fldPageNavigator1.SubNavigator = "";
            this.Controls.Add(this.TabControl);
            this.Controls.Add(this.fldPageNavigator1);
            this.Name = "usrctlDTMF";
            resources.ApplyResources(this, "$this");
            base.Controls.SetChildIndex(this.fldPageNavigator1, 0);
            base.Controls.SetChildIndex(this.TabControl, 0);
            this.TabControl.ResumeLayout(false);
            this.TabPage0.ResumeLayout(false);
            this.fldFrame2.ResumeLayout(false);
            this.fraCallDialling.ResumeLayout(false);
            this.TabPage1.ResumeLayout(false);
            this.TabPage2.ResumeLayout(false);
            this.TabPage3.ResumeLayout(false);
            this.TabPage4.ResumeLayout(false);
            base.ResumeLayout(false);
        }
    }
}
