using System.Windows.Forms;
using XpaCore;
namespace UI
{
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    partial class usrctlDTMFPatch : XPAUserControlBase
    {
        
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
        [System.Diagnostics.DebuggerStepThrough(), System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlDTMFPatch));
            this.TabControl = new TabControl();
            this._tabToneSettings = new TabPage();
            this.fraToneSettings = new fldFrame();
            this.DTMFPatchTonesSpecialTonePeriod = new fldTextField();
            this.DTMFPatchTonesIntertoneGapPeriod = new fldTextField();
            this.DTMFPatchTonesLeadInDelay = new fldTextField();
            this.DTMFPatchTonesFirstTonePeriodMultiplier = new fldTextField();
            this.DTMFPatchTonesLeadOutDelay = new fldTextField();
            this.DTMFPatchAudibleSideTones = new fldCheckboxField();
            this.DTMFPatchTonesStandardTonePeriod = new fldTextField();
            this.fraCallDialling = new fldFrame();
            this.fldTextField3 = new fldTextField();
            this.fldTextField2 = new fldTextField();
            this.fldTextField1 = new fldTextField();
            this.fldComboField1 = new fldComboField();
            this.fldCheckboxField1 = new fldCheckboxField();
            this._tabPhonePatch = new TabPage();
            this.fldGridField1 = new fldGridField();
            this.fldPageNavigator1 = new fldPageNavigator();
            this.TabControl.SuspendLayout();
            this._tabToneSettings.SuspendLayout();
            this.fraToneSettings.SuspendLayout();
            this.fraCallDialling.SuspendLayout();
            this._tabPhonePatch.SuspendLayout();
            this.SuspendLayout();
            // 
            // TabControl
            // 
            resources.ApplyResources(this.TabControl, "TabControl");
            this.TabControl.Controls.Add(this._tabToneSettings);
            this.TabControl.Controls.Add(this._tabPhonePatch);
            this.TabControl.Multiline = true;
            this.TabControl.Name = "TabControl";
            this.TabControl.SelectedIndex = 0;
            this.TabControl.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight;
            // 
            // _tabToneSettings
            // 
            this._tabToneSettings.BackColor = System.Drawing.SystemColors.Control;
            this._tabToneSettings.Controls.Add(this.fraToneSettings);
            this._tabToneSettings.Controls.Add(this.fraCallDialling);
            resources.ApplyResources(this._tabToneSettings, "_tabToneSettings");
            this._tabToneSettings.Name = "_tabToneSettings";
            // 
            // fraToneSettings
            // 
            this.fraToneSettings.Controls.Add(this.DTMFPatchTonesSpecialTonePeriod);
            this.fraToneSettings.Controls.Add(this.DTMFPatchTonesIntertoneGapPeriod);
            this.fraToneSettings.Controls.Add(this.DTMFPatchTonesLeadInDelay);
            this.fraToneSettings.Controls.Add(this.DTMFPatchTonesFirstTonePeriodMultiplier);
            this.fraToneSettings.Controls.Add(this.DTMFPatchTonesLeadOutDelay);
            this.fraToneSettings.Controls.Add(this.DTMFPatchAudibleSideTones);
            this.fraToneSettings.Controls.Add(this.DTMFPatchTonesStandardTonePeriod);
            resources.ApplyResources(this.fraToneSettings, "fraToneSettings");
            this.fraToneSettings.Name = "fraToneSettings";
            this.fraToneSettings.TabStop = false;
            // 
            // DTMFPatchTonesSpecialTonePeriod
            // 
            this.DTMFPatchTonesSpecialTonePeriod.BackColor = System.Drawing.SystemColors.Control;
            this.DTMFPatchTonesSpecialTonePeriod.Caption = "DTMFPatchTonesSpecialTonePeriod";
            resources.ApplyResources(this.DTMFPatchTonesSpecialTonePeriod, "DTMFPatchTonesSpecialTonePeriod");
            this.DTMFPatchTonesSpecialTonePeriod.ID = "DTMFPatchTonesSpecialTonePeriod";
            this.DTMFPatchTonesSpecialTonePeriod.LabelWidthFactor = 0.675;
            this.DTMFPatchTonesSpecialTonePeriod.Name = "DTMFPatchTonesSpecialTonePeriod";
            this.DTMFPatchTonesSpecialTonePeriod.NavigatorStream = 1;
            this.DTMFPatchTonesSpecialTonePeriod.ReadOnly = false;
            // 
            // DTMFPatchTonesIntertoneGapPeriod
            // 
            this.DTMFPatchTonesIntertoneGapPeriod.BackColor = System.Drawing.SystemColors.Control;
            this.DTMFPatchTonesIntertoneGapPeriod.Caption = "DTMFPatchTonesIntertoneGapPeriod";
            resources.ApplyResources(this.DTMFPatchTonesIntertoneGapPeriod, "DTMFPatchTonesIntertoneGapPeriod");
            this.DTMFPatchTonesIntertoneGapPeriod.ID = "DTMFPatchTonesIntertoneGapPeriod";
            this.DTMFPatchTonesIntertoneGapPeriod.LabelWidthFactor = 0.675;
            this.DTMFPatchTonesIntertoneGapPeriod.Name = "DTMFPatchTonesIntertoneGapPeriod";
            this.DTMFPatchTonesIntertoneGapPeriod.NavigatorStream = 1;
            this.DTMFPatchTonesIntertoneGapPeriod.ReadOnly = false;
            // 
            // DTMFPatchTonesLeadInDelay
            // 
            this.DTMFPatchTonesLeadInDelay.BackColor = System.Drawing.SystemColors.Control;
            this.DTMFPatchTonesLeadInDelay.Caption = "DTMFPatchTonesLeadInDelay";
            resources.ApplyResources(this.DTMFPatchTonesLeadInDelay, "DTMFPatchTonesLeadInDelay");
            this.DTMFPatchTonesLeadInDelay.ID = "DTMFPatchTonesLeadInDelay";
            this.DTMFPatchTonesLeadInDelay.LabelWidthFactor = 0.5;
            this.DTMFPatchTonesLeadInDelay.Name = "DTMFPatchTonesLeadInDelay";
            this.DTMFPatchTonesLeadInDelay.NavigatorStream = 1;
            this.DTMFPatchTonesLeadInDelay.ReadOnly = false;
            // 
            // DTMFPatchTonesFirstTonePeriodMultiplier
            // 
            this.DTMFPatchTonesFirstTonePeriodMultiplier.BackColor = System.Drawing.SystemColors.Control;
            this.DTMFPatchTonesFirstTonePeriodMultiplier.Caption = "DTMFPatchTonesFirstTonePeriodMultiplier";
            resources.ApplyResources(this.DTMFPatchTonesFirstTonePeriodMultiplier, "DTMFPatchTonesFirstTonePeriodMultiplier");
            this.DTMFPatchTonesFirstTonePeriodMultiplier.ID = "DTMFPatchTonesFirstTonePeriodMultiplier";
            this.DTMFPatchTonesFirstTonePeriodMultiplier.LabelWidthFactor = 0.5;
            this.DTMFPatchTonesFirstTonePeriodMultiplier.Name = "DTMFPatchTonesFirstTonePeriodMultiplier";
            this.DTMFPatchTonesFirstTonePeriodMultiplier.NavigatorStream = 1;
            this.DTMFPatchTonesFirstTonePeriodMultiplier.ReadOnly = false;
            // 
            // DTMFPatchTonesLeadOutDelay
            // 
            this.DTMFPatchTonesLeadOutDelay.BackColor = System.Drawing.SystemColors.Control;
            this.DTMFPatchTonesLeadOutDelay.Caption = "DTMFPatchTonesLeadOutDelay";
            resources.ApplyResources(this.DTMFPatchTonesLeadOutDelay, "DTMFPatchTonesLeadOutDelay");
            this.DTMFPatchTonesLeadOutDelay.ID = "DTMFPatchTonesLeadOutDelay";
            this.DTMFPatchTonesLeadOutDelay.LabelWidthFactor = 0.5;
            this.DTMFPatchTonesLeadOutDelay.Name = "DTMFPatchTonesLeadOutDelay";
            this.DTMFPatchTonesLeadOutDelay.NavigatorStream = 1;
            this.DTMFPatchTonesLeadOutDelay.ReadOnly = false;
            // 
            // DTMFPatchAudibleSideTones
            // 
            this.DTMFPatchAudibleSideTones.AllowDrop = true;
            this.DTMFPatchAudibleSideTones.BackColor = System.Drawing.SystemColors.Control;
            this.DTMFPatchAudibleSideTones.Caption = "DTMFPatchAudibleSideTones";
            resources.ApplyResources(this.DTMFPatchAudibleSideTones, "DTMFPatchAudibleSideTones");
            this.DTMFPatchAudibleSideTones.ID = "DTMFPatchAudibleSideTones";
            this.DTMFPatchAudibleSideTones.LabelWidthFactor = 0.675;
            this.DTMFPatchAudibleSideTones.Name = "DTMFPatchAudibleSideTones";
            this.DTMFPatchAudibleSideTones.NavigatorStream = 1;
            this.DTMFPatchAudibleSideTones.Value = System.Convert.ToInt16(0);
            // 
            // DTMFPatchTonesStandardTonePeriod
            // 
            this.DTMFPatchTonesStandardTonePeriod.BackColor = System.Drawing.SystemColors.Control;
            this.DTMFPatchTonesStandardTonePeriod.Caption = "DTMFPatchTonesStandardTonePeriod";
            resources.ApplyResources(this.DTMFPatchTonesStandardTonePeriod, "DTMFPatchTonesStandardTonePeriod");
            this.DTMFPatchTonesStandardTonePeriod.ID = "DTMFPatchTonesStandardTonePeriod";
            this.DTMFPatchTonesStandardTonePeriod.LabelWidthFactor = 0.675;
            this.DTMFPatchTonesStandardTonePeriod.Name = "DTMFPatchTonesStandardTonePeriod";
            this.DTMFPatchTonesStandardTonePeriod.NavigatorStream = 1;
            this.DTMFPatchTonesStandardTonePeriod.ReadOnly = false;
            // 
            // fraCallDialling
            // 
            this.fraCallDialling.Controls.Add(this.fldTextField3);
            this.fraCallDialling.Controls.Add(this.fldTextField2);
            this.fraCallDialling.Controls.Add(this.fldTextField1);
            this.fraCallDialling.Controls.Add(this.fldComboField1);
            this.fraCallDialling.Controls.Add(this.fldCheckboxField1);
            resources.ApplyResources(this.fraCallDialling, "fraCallDialling");
            this.fraCallDialling.Name = "fraCallDialling";
            this.fraCallDialling.TabStop = false;
            // 
            // fldTextField3
            // 
            this.fldTextField3.BackColor = System.Drawing.SystemColors.Control;
            this.fldTextField3.Caption = "DSDBM_PATCH_DIAL_LINE_RELEASE_SEQUENCE";
            resources.ApplyResources(this.fldTextField3, "fldTextField3");
            this.fldTextField3.ID = "DSDBM_PATCH_DIAL_LINE_RELEASE_SEQUENCE";
            this.fldTextField3.LabelWidthFactor = 0.5;
            this.fldTextField3.Name = "fldTextField3";
            this.fldTextField3.NavigatorStream = 1;
            this.fldTextField3.ReadOnly = false;
            // 
            // fldTextField2
            // 
            this.fldTextField2.BackColor = System.Drawing.SystemColors.Control;
            this.fldTextField2.Caption = "DSDBM_PATCH_DIAL_LINE_CAPTURE_SEQUENCE";
            resources.ApplyResources(this.fldTextField2, "fldTextField2");
            this.fldTextField2.ID = "DSDBM_PATCH_DIAL_LINE_CAPTURE_SEQUENCE";
            this.fldTextField2.LabelWidthFactor = 0.5;
            this.fldTextField2.Name = "fldTextField2";
            this.fldTextField2.NavigatorStream = 1;
            this.fldTextField2.ReadOnly = false;
            // 
            // fldTextField1
            // 
            this.fldTextField1.BackColor = System.Drawing.SystemColors.Control;
            this.fldTextField1.Caption = "DSDBM_DTMF_PATCH_INTERTONE_TX_HOLD_TIME";
            resources.ApplyResources(this.fldTextField1, "fldTextField1");
            this.fldTextField1.ID = "DSDBM_DTMF_PATCH_INTERTONE_TX_HOLD_TIME";
            this.fldTextField1.LabelWidthFactor = 0.675;
            this.fldTextField1.Name = "fldTextField1";
            this.fldTextField1.NavigatorStream = 1;
            this.fldTextField1.ReadOnly = false;
            // 
            // fldComboField1
            // 
            this.fldComboField1.AllowDrop = true;
            this.fldComboField1.BackColor = System.Drawing.SystemColors.Control;
            this.fldComboField1.Caption = "DSDBM_DTMF_PATCH_CALL_DIALLING_TYPE";
            resources.ApplyResources(this.fldComboField1, "fldComboField1");
            this.fldComboField1.ID = "DSDBM_DTMF_PATCH_CALL_DIALLING_TYPE";
            this.fldComboField1.LabelWidthFactor = 0.675;
            this.fldComboField1.Name = "fldComboField1";
            this.fldComboField1.NavigatorStream = 1;
            // 
            // fldCheckboxField1
            // 
            this.fldCheckboxField1.AllowDrop = true;
            this.fldCheckboxField1.BackColor = System.Drawing.SystemColors.Control;
            this.fldCheckboxField1.Caption = "DSDBM_DTMF_PATCH_CALL_DIALLING_ENABLED";
            resources.ApplyResources(this.fldCheckboxField1, "fldCheckboxField1");
            this.fldCheckboxField1.ID = "DSDBM_DTMF_PATCH_CALL_DIALLING_ENABLED";
            this.fldCheckboxField1.LabelWidthFactor = 0.675;
            this.fldCheckboxField1.Name = "fldCheckboxField1";
            this.fldCheckboxField1.NavigatorStream = 1;
            this.fldCheckboxField1.Value = System.Convert.ToInt16(0);
            // 
            // _tabPhonePatch
            // 
            this._tabPhonePatch.BackColor = System.Drawing.SystemColors.Control;
            this._tabPhonePatch.Controls.Add(this.fldGridField1);
            resources.ApplyResources(this._tabPhonePatch, "_tabPhonePatch");
            this._tabPhonePatch.Name = "_tabPhonePatch";
            // 
            // fldGridField1
            // 
            this.fldGridField1.AllowUserToDeleteRows = true;
            resources.ApplyResources(this.fldGridField1, "fldGridField1");
            this.fldGridField1.BackColor = System.Drawing.SystemColors.Control;
            this.fldGridField1.ButtonAdd = true;
            this.fldGridField1.ButtonDelete = true;
            this.fldGridField1.ButtonRepeat = false;
            this.fldGridField1.Fields = resources.GetString("fldGridField1.Fields");
            this.fldGridField1.ID = "NetworkPatchCalls";
            this.fldGridField1.Name = "fldGridField1";
            // 
            // fldPageNavigator1
            // 
            resources.ApplyResources(this.fldPageNavigator1, "fldPageNavigator1");
            this.fldPageNavigator1.BackColor = System.Drawing.SystemColors.Control;
            this.fldPageNavigator1.ButtonAdd = false;
            this.fldPageNavigator1.ButtonDelete = false;
            this.fldPageNavigator1.ButtonRepeat = false;
            this.fldPageNavigator1.Cursor = System.Windows.Forms.Cursors.Default;
            this.fldPageNavigator1.GridControl = null;
            this.fldPageNavigator1.GridID = null;
            this.fldPageNavigator1.GuideUIID = "DSDBM_NETWORK_NAME_FOR_SERVICE_KIT_NAVIGATOR_VALUE";
            this.fldPageNavigator1.NumberRecords = 0;
            this.fldPageNavigator1.Name = "fldPageNavigator1";
            this.fldPageNavigator1.NavigatorStream = 1;
            this.fldPageNavigator1.Position = 0;
            this.fldPageNavigator1.PositionStorageUIID = "CurrentNetworkNr";
            this.fldPageNavigator1.SubNavigator = "";
            // 
            // usrctlDTMFPatch
            // 
            this.Controls.Add(this.TabControl);
            this.Controls.Add(this.fldPageNavigator1);
            this.Name = "usrctlDTMFPatch";
            resources.ApplyResources(this, "$this");
            this.Controls.SetChildIndex(this.fldPageNavigator1, 0);
            this.Controls.SetChildIndex(this.TabControl, 0);
            this.TabControl.ResumeLayout(false);
            this._tabToneSettings.ResumeLayout(false);
            this.fraToneSettings.ResumeLayout(false);
            this.fraCallDialling.ResumeLayout(false);
            this._tabPhonePatch.ResumeLayout(false);
            this.ResumeLayout(false);

        }
        private TabControl TabControl;
        private TabPage _tabToneSettings;
        private fldFrame fraToneSettings;
        private fldTextField DTMFPatchTonesSpecialTonePeriod;
        private fldTextField DTMFPatchTonesIntertoneGapPeriod;
        private fldTextField DTMFPatchTonesLeadInDelay;
        private fldTextField DTMFPatchTonesFirstTonePeriodMultiplier;
        private fldTextField DTMFPatchTonesLeadOutDelay;
        private fldCheckboxField DTMFPatchAudibleSideTones;
        private fldTextField DTMFPatchTonesStandardTonePeriod;
        private fldFrame fraCallDialling;
        private fldTextField fldTextField3;
        private fldTextField fldTextField2;
        private fldTextField fldTextField1;
        private fldComboField fldComboField1;
        private fldCheckboxField fldCheckboxField1;
        private TabPage _tabPhonePatch;
        private fldGridField fldGridField1;
        private fldPageNavigator fldPageNavigator1;
    }
}
