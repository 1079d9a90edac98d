using Microsoft.VisualBasic.CompilerServices;

namespace UI
{
    [DesignerGenerated()]
    class usrctlPhonePatchTriMode : XPAUserControlBase
    {

        // Required by the Windows Form Designer
        private System.ComponentModel.IContainer components;

        [System.Diagnostics.DebuggerNonUserCode()]
        public usrctlPhonePatchTriMode()
        {
            InitializeComponent();
        }

        // NOTE: The following procedure is required by the Windows Form Designer
        // It can be modified using the Windows Form Designer.  
        // Do not modify it using the code editor.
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

        [System.Diagnostics.DebuggerStepThrough(), System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlPhonePatchTriMode));
            this.fldPageNavigator1 = new fldPageNavigator();
            this.fraToneSettings = new fldFrame();
            this.DTMFPatchTonesSpecialTonePeriod = new fldTextField();
            this.DTMFPatchTonesIntertoneGapPeriod = new fldTextField();
            this.DTMFPatchTonesLeadInDelay = new fldTextField();
            this.DTMFPatchTonesFirstTonePeriodMultiplier = new fldTextField();
            this.DTMFPatchTonesLeadOutDelay = new fldTextField();
            this.DTMFPatchAudibleSideTones = new fldCheckboxField();
            this.DTMFPatchTonesStandardTonePeriod = new fldTextField();
            this.fraCallDialling = new fldFrame();
            this.DSDBM_DTMF_PATCH_CALL_DIALLING_WITH_PTT_ENABLED = new fldCheckboxField();
            this.fldTextField1 = new fldTextField();
            this.fraToneSettings.SuspendLayout();
            this.fraCallDialling.SuspendLayout();
            this.SuspendLayout();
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
            this.fldPageNavigator1.GuideUIID = "DSDBM_NETWORK_NAME_FOR_SERVICE_KIT";
            this.fldPageNavigator1.NumberRecords = 0;
            this.fldPageNavigator1.Name = "fldPageNavigator1";
            this.fldPageNavigator1.NavigatorStream = 1;
            this.fldPageNavigator1.Position = 0;
            this.fldPageNavigator1.PositionStorageUIID = "CurrentNetworkNr";
            this.fldPageNavigator1.SubNavigator = "";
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
            this.DTMFPatchTonesSpecialTonePeriod.LabelWidthFactor = 0.675D;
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
            this.DTMFPatchTonesIntertoneGapPeriod.LabelWidthFactor = 0.675D;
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
            this.DTMFPatchTonesLeadInDelay.LabelWidthFactor = 0.5D;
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
            this.DTMFPatchTonesFirstTonePeriodMultiplier.LabelWidthFactor = 0.5D;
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
            this.DTMFPatchTonesLeadOutDelay.LabelWidthFactor = 0.5D;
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
            this.DTMFPatchAudibleSideTones.LabelWidthFactor = 0.675D;
            this.DTMFPatchAudibleSideTones.Name = "DTMFPatchAudibleSideTones";
            this.DTMFPatchAudibleSideTones.NavigatorStream = 1;
            this.DTMFPatchAudibleSideTones.Value = (short)System.Convert.ToInt16(0);
            // 
            // DTMFPatchTonesStandardTonePeriod
            // 
            this.DTMFPatchTonesStandardTonePeriod.BackColor = System.Drawing.SystemColors.Control;
            this.DTMFPatchTonesStandardTonePeriod.Caption = "DTMFPatchTonesStandardTonePeriod";
            resources.ApplyResources(this.DTMFPatchTonesStandardTonePeriod, "DTMFPatchTonesStandardTonePeriod");
            this.DTMFPatchTonesStandardTonePeriod.ID = "DTMFPatchTonesStandardTonePeriod";
            this.DTMFPatchTonesStandardTonePeriod.LabelWidthFactor = 0.675D;
            this.DTMFPatchTonesStandardTonePeriod.Name = "DTMFPatchTonesStandardTonePeriod";
            this.DTMFPatchTonesStandardTonePeriod.NavigatorStream = 1;
            this.DTMFPatchTonesStandardTonePeriod.ReadOnly = false;
            // 
            // fraCallDialling
            // 
            this.fraCallDialling.Controls.Add(this.DSDBM_DTMF_PATCH_CALL_DIALLING_WITH_PTT_ENABLED);
            this.fraCallDialling.Controls.Add(this.fldTextField1);
            resources.ApplyResources(this.fraCallDialling, "fraCallDialling");
            this.fraCallDialling.Name = "fraCallDialling";
            this.fraCallDialling.TabStop = false;
            // 
            // DSDBM_DTMF_PATCH_CALL_DIALLING_WITH_PTT_ENABLED
            // 
            this.DSDBM_DTMF_PATCH_CALL_DIALLING_WITH_PTT_ENABLED.AllowDrop = true;
            this.DSDBM_DTMF_PATCH_CALL_DIALLING_WITH_PTT_ENABLED.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_DTMF_PATCH_CALL_DIALLING_WITH_PTT_ENABLED.Caption = "DSDBM_DTMF_PATCH_CALL_DIALLING_WITH_PTT_ENABLED";
            resources.ApplyResources(this.DSDBM_DTMF_PATCH_CALL_DIALLING_WITH_PTT_ENABLED, "DSDBM_DTMF_PATCH_CALL_DIALLING_WITH_PTT_ENABLED");
            this.DSDBM_DTMF_PATCH_CALL_DIALLING_WITH_PTT_ENABLED.ID = "DSDBM_DTMF_PATCH_CALL_DIALLING_WITH_PTT_ENABLED";
            this.DSDBM_DTMF_PATCH_CALL_DIALLING_WITH_PTT_ENABLED.LabelWidthFactor = 0.675D;
            this.DSDBM_DTMF_PATCH_CALL_DIALLING_WITH_PTT_ENABLED.Name = "DSDBM_DTMF_PATCH_CALL_DIALLING_WITH_PTT_ENABLED";
            this.DSDBM_DTMF_PATCH_CALL_DIALLING_WITH_PTT_ENABLED.NavigatorStream = 1;
            this.DSDBM_DTMF_PATCH_CALL_DIALLING_WITH_PTT_ENABLED.Value = (short)System.Convert.ToInt16(0);
            // 
            // fldTextField1
            // 
            this.fldTextField1.BackColor = System.Drawing.SystemColors.Control;
            this.fldTextField1.Caption = "DSDBM_DTMF_PATCH_INTERTONE_TX_HOLD_TIME";
            resources.ApplyResources(this.fldTextField1, "fldTextField1");
            this.fldTextField1.ID = "DSDBM_DTMF_PATCH_INTERTONE_TX_HOLD_TIME";
            this.fldTextField1.LabelWidthFactor = 0.675D;
            this.fldTextField1.Name = "fldTextField1";
            this.fldTextField1.NavigatorStream = 1;
            this.fldTextField1.ReadOnly = false;
            // 
            // usrctlPhonePatchTriMode
            // 
            this.Controls.Add(this.fraToneSettings);
            this.Controls.Add(this.fraCallDialling);
            this.Controls.Add(this.fldPageNavigator1);
            this.Name = "usrctlPhonePatchTriMode";
            resources.ApplyResources(this, "$this");
            this.Controls.SetChildIndex(this.fldPageNavigator1, 0);
            this.Controls.SetChildIndex(this.fraCallDialling, 0);
            this.Controls.SetChildIndex(this.fraToneSettings, 0);
            this.fraToneSettings.ResumeLayout(false);
            this.fraCallDialling.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        private fldPageNavigator fldPageNavigator1;
        private fldFrame fraToneSettings;
        private fldTextField DTMFPatchTonesSpecialTonePeriod;
        private fldTextField DTMFPatchTonesIntertoneGapPeriod;
        private fldTextField DTMFPatchTonesLeadInDelay;
        private fldTextField DTMFPatchTonesFirstTonePeriodMultiplier;
        private fldTextField DTMFPatchTonesLeadOutDelay;
        private fldCheckboxField DTMFPatchAudibleSideTones;
        private fldTextField DTMFPatchTonesStandardTonePeriod;
        private fldFrame fraCallDialling;
        private fldCheckboxField DSDBM_DTMF_PATCH_CALL_DIALLING_WITH_PTT_ENABLED;
        private fldTextField fldTextField1;
    }

}
