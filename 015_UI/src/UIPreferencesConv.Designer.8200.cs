/*
 * Builds a preferences panel with three framed groups: startup, display and call queuing. Each
 * field gets a caption and an ID string, and layout comes from the class's resources. The
 * constructor builds everything once, and Dispose releases the component container before the base
 * cleanup.
 */
using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Diagnostics.CodeAnalysis;
using System.Windows.Forms;

using UI;

namespace UI    {
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    internal class usrctlUIPreferencesConv8200 : XPAUserControlBase {

        [DebuggerNonUserCode()]
        public usrctlUIPreferencesConv8200() {
            // Every field below stays null until this call assigns it, so nothing may touch them
            // before it.
            InitializeComponent();
        }

        //UserControl overrides dispose to clean up the component list.
        [DebuggerNonUserCode()]
        protected override void Dispose(bool disposing) {
            try {
                if (disposing && components != null) {
                    components.Dispose();
                }
            } finally {
                // This sits in finally so the base cleanup still runs if disposing the container
                // throws.
                base.Dispose(disposing);
            }
        }

        private System.ComponentModel.IContainer components;

        [SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlUIPreferencesConv8200));
            this.fldStartup = new UI.fldFrame();
            this.fldIdTrackerField1 = new UI.fldIdTrackerFieldLegacy();
            this.DSDBM_STARTUP_GROUP_UI = new UI.fldIdTrackerFieldLegacy();
            this.fldStart = new UI.fldComboField();
            this.fraDisplay = new UI.fldFrame();
            this.chkConvZoneLabelDisplayInIdle = new UI.fldCheckboxField();
            this.fldComboField1 = new UI.fldComboField();
            this.DSDBM_CHANNEL_FREED_INDIC = new UI.fldCheckboxField();
            this.chkConvZoneDisplayInIdle = new UI.fldCheckboxField();
            this.chkConvRSSIDisplayInIdle = new UI.fldCheckboxField();
            this.cboDSDBM_CONV_DEFAULT_DIALLING = new UI.fldComboField();
            this.fraCallQueuing = new UI.fldFrame();
            this.fldDSDBM_CALL_QUEUING = new UI.fldComboField();
            this.fldStartup.SuspendLayout();
            this.fraDisplay.SuspendLayout();
            this.fraCallQueuing.SuspendLayout();
            this.SuspendLayout();
            // 
            // fldStartup
            // 
            this.fldStartup.Controls.Add(this.fldIdTrackerField1);
            this.fldStartup.Controls.Add(this.DSDBM_STARTUP_GROUP_UI);
            this.fldStartup.Controls.Add(this.fldStart);
            resources.ApplyResources(this.fldStartup, "fldStartup");
            this.fldStartup.Name = "fldStartup";
            this.fldStartup.TabStop = false;
            // 
            // fldIdTrackerField1
            // 
            this.fldIdTrackerField1.AllowDrop = true;
            this.fldIdTrackerField1.BackColor = System.Drawing.SystemColors.Control;
            this.fldIdTrackerField1.Caption = "DSDBM_STARTUP_ZONE_ID";
            resources.ApplyResources(this.fldIdTrackerField1, "fldIdTrackerField1");
            this.fldIdTrackerField1.ID = "DSDBM_STARTUP_ZONE_ID";
            this.fldIdTrackerField1.LabelWidthFactor = 0.65;
            this.fldIdTrackerField1.Name = "fldIdTrackerField1";
            this.fldIdTrackerField1.NavigatorStream = 0;
            // 
            // DSDBM_STARTUP_GROUP_UI
            // 
            this.DSDBM_STARTUP_GROUP_UI.AllowDrop = true;
            this.DSDBM_STARTUP_GROUP_UI.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_STARTUP_GROUP_UI.Caption = "DSDBM_STARTUP_GROUP_UI";
            resources.ApplyResources(this.DSDBM_STARTUP_GROUP_UI, "DSDBM_STARTUP_GROUP_UI");
            this.DSDBM_STARTUP_GROUP_UI.ID = "DSDBM_STARTUP_GROUP_UI";
            this.DSDBM_STARTUP_GROUP_UI.LabelWidthFactor = 0.65;
            this.DSDBM_STARTUP_GROUP_UI.Name = "DSDBM_STARTUP_GROUP_UI";
            this.DSDBM_STARTUP_GROUP_UI.NavigatorStream = 0;
            // 
            // fldStart
            // 
            this.fldStart.AllowDrop = true;
            this.fldStart.BackColor = System.Drawing.SystemColors.Control;
            this.fldStart.Caption = "DSDBM_STARTUP_ON_CHANNEL_OR_GROUP";
            resources.ApplyResources(this.fldStart, "fldStart");
            this.fldStart.ID = "DSDBM_STARTUP_ON_CHANNEL_OR_GROUP";
            this.fldStart.LabelWidthFactor = 0.65;
            this.fldStart.Name = "fldStart";
            this.fldStart.NavigatorStream = 0;
            // 
            // fraDisplay
            // 
            this.fraDisplay.Controls.Add(this.chkConvZoneLabelDisplayInIdle);
            this.fraDisplay.Controls.Add(this.fldComboField1);
            this.fraDisplay.Controls.Add(this.DSDBM_CHANNEL_FREED_INDIC);
            this.fraDisplay.Controls.Add(this.chkConvZoneDisplayInIdle);
            this.fraDisplay.Controls.Add(this.chkConvRSSIDisplayInIdle);
            this.fraDisplay.Controls.Add(this.cboDSDBM_CONV_DEFAULT_DIALLING);
            resources.ApplyResources(this.fraDisplay, "fraDisplay");
            this.fraDisplay.Name = "fraDisplay";
            this.fraDisplay.TabStop = false;
            // 
            // chkConvZoneLabelDisplayInIdle
            // 
            this.chkConvZoneLabelDisplayInIdle.AllowDrop = true;
            this.chkConvZoneLabelDisplayInIdle.BackColor = System.Drawing.SystemColors.Control;
            this.chkConvZoneLabelDisplayInIdle.Caption = "DSDBM_CONV_ZONE_LABEL_DISPLAY_IN_IDLE";
            resources.ApplyResources(this.chkConvZoneLabelDisplayInIdle, "chkConvZoneLabelDisplayInIdle");
            this.chkConvZoneLabelDisplayInIdle.ID = "DSDBM_CONV_ZONE_LABEL_DISPLAY_IN_IDLE";
            this.chkConvZoneLabelDisplayInIdle.LabelWidthFactor = 0.65;
            this.chkConvZoneLabelDisplayInIdle.Name = "chkConvZoneLabelDisplayInIdle";
            this.chkConvZoneLabelDisplayInIdle.NavigatorStream = 0;
            this.chkConvZoneLabelDisplayInIdle.Value = Convert.ToInt16(0);
            // 
            // fldComboField1
            // 
            this.fldComboField1.AllowDrop = true;
            this.fldComboField1.BackColor = System.Drawing.SystemColors.Control;
            this.fldComboField1.Caption = "DSDBM_GROUP_SELECTION_TIMEOUT";
            resources.ApplyResources(this.fldComboField1, "fldComboField1");
            this.fldComboField1.ID = "DSDBM_GROUP_SELECTION_TIMEOUT";
            this.fldComboField1.LabelWidthFactor = 0.65;
            this.fldComboField1.Name = "fldComboField1";
            this.fldComboField1.NavigatorStream = 0;
            // 
            // DSDBM_CHANNEL_FREED_INDIC
            // 
            this.DSDBM_CHANNEL_FREED_INDIC.AllowDrop = true;
            this.DSDBM_CHANNEL_FREED_INDIC.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_CHANNEL_FREED_INDIC.Caption = "DSDBM_CHANNEL_FREED_INDIC";
            resources.ApplyResources(this.DSDBM_CHANNEL_FREED_INDIC, "DSDBM_CHANNEL_FREED_INDIC");
            this.DSDBM_CHANNEL_FREED_INDIC.ID = "DSDBM_CHANNEL_FREED_INDIC";
            this.DSDBM_CHANNEL_FREED_INDIC.LabelWidthFactor = 0.65;
            this.DSDBM_CHANNEL_FREED_INDIC.Name = "DSDBM_CHANNEL_FREED_INDIC";
            this.DSDBM_CHANNEL_FREED_INDIC.NavigatorStream = 0;
            this.DSDBM_CHANNEL_FREED_INDIC.Value = Convert.ToInt16(0);
            // 
            // chkConvZoneDisplayInIdle
            // 
            this.chkConvZoneDisplayInIdle.AllowDrop = true;
            this.chkConvZoneDisplayInIdle.BackColor = System.Drawing.SystemColors.Control;
            this.chkConvZoneDisplayInIdle.Caption = "DSDBM_CONV_ZONE_ICON_DISPLAY_IN_IDLE";
            resources.ApplyResources(this.chkConvZoneDisplayInIdle, "chkConvZoneDisplayInIdle");
            this.chkConvZoneDisplayInIdle.ID = "DSDBM_CONV_ZONE_ICON_DISPLAY_IN_IDLE";
            this.chkConvZoneDisplayInIdle.LabelWidthFactor = 0.65;
            this.chkConvZoneDisplayInIdle.Name = "chkConvZoneDisplayInIdle";
            this.chkConvZoneDisplayInIdle.NavigatorStream = 0;
            this.chkConvZoneDisplayInIdle.Value = Convert.ToInt16(0);
            // 
            // chkConvRSSIDisplayInIdle
            // 
            this.chkConvRSSIDisplayInIdle.AllowDrop = true;
            this.chkConvRSSIDisplayInIdle.BackColor = System.Drawing.SystemColors.Control;
            this.chkConvRSSIDisplayInIdle.Caption = "DSDBM_CONV_RSSI_DISPLAY_IN_IDLE";
            resources.ApplyResources(this.chkConvRSSIDisplayInIdle, "chkConvRSSIDisplayInIdle");
            this.chkConvRSSIDisplayInIdle.ID = "DSDBM_CONV_RSSI_DISPLAY_IN_IDLE";
            this.chkConvRSSIDisplayInIdle.LabelWidthFactor = 0.65;
            this.chkConvRSSIDisplayInIdle.Name = "chkConvRSSIDisplayInIdle";
            this.chkConvRSSIDisplayInIdle.NavigatorStream = 0;
            this.chkConvRSSIDisplayInIdle.Value = Convert.ToInt16(0);
            // 
            // cboDSDBM_CONV_DEFAULT_DIALLING
            // 
            this.cboDSDBM_CONV_DEFAULT_DIALLING.AllowDrop = true;
            this.cboDSDBM_CONV_DEFAULT_DIALLING.BackColor = System.Drawing.SystemColors.Control;
            this.cboDSDBM_CONV_DEFAULT_DIALLING.Caption = "DSDBM_CONV_DEFAULT_DIALLING";
            resources.ApplyResources(this.cboDSDBM_CONV_DEFAULT_DIALLING, "cboDSDBM_CONV_DEFAULT_DIALLING");
            this.cboDSDBM_CONV_DEFAULT_DIALLING.ID = "DSDBM_CONV_DEFAULT_DIALLING";
            this.cboDSDBM_CONV_DEFAULT_DIALLING.LabelWidthFactor = 0.65;
            this.cboDSDBM_CONV_DEFAULT_DIALLING.Name = "cboDSDBM_CONV_DEFAULT_DIALLING";
            this.cboDSDBM_CONV_DEFAULT_DIALLING.NavigatorStream = 0;
            // 
            // fraCallQueuing
            // 
            this.fraCallQueuing.Controls.Add(this.fldDSDBM_CALL_QUEUING);
            resources.ApplyResources(this.fraCallQueuing, "fraCallQueuing");
            this.fraCallQueuing.Name = "fraCallQueuing";
            this.fraCallQueuing.TabStop = false;
            // 
            // fldDSDBM_CALL_QUEUING
            // 
            this.fldDSDBM_CALL_QUEUING.AllowDrop = true;
            this.fldDSDBM_CALL_QUEUING.BackColor = System.Drawing.SystemColors.Control;
            this.fldDSDBM_CALL_QUEUING.Caption = "DSDBM_CALL_QUEUING";
            resources.ApplyResources(this.fldDSDBM_CALL_QUEUING, "fldDSDBM_CALL_QUEUING");
            this.fldDSDBM_CALL_QUEUING.ID = "DSDBM_CALL_QUEUING";
            this.fldDSDBM_CALL_QUEUING.LabelWidthFactor = 0.65;
            this.fldDSDBM_CALL_QUEUING.Name = "fldDSDBM_CALL_QUEUING";
            this.fldDSDBM_CALL_QUEUING.NavigatorStream = 0;
            // 
            // usrctlUIPreferencesConv8200
            // 
            this.Controls.Add(this.fldStartup);
            this.Controls.Add(this.fraDisplay);
            this.Controls.Add(this.fraCallQueuing);
            this.Name = "usrctlUIPreferencesConv8200";
            resources.ApplyResources(this, "$this");
            this.Controls.SetChildIndex(this.fraCallQueuing, 0);
            this.Controls.SetChildIndex(this.fraDisplay, 0);
            this.Controls.SetChildIndex(this.fldStartup, 0);
            this.fldStartup.ResumeLayout(false);
            this.fraDisplay.ResumeLayout(false);
            this.fraCallQueuing.ResumeLayout(false);
            this.ResumeLayout(false);
        }

        /// <summary>
        /// InitializeComponent creates these and adds each field as a child of its frame.
        /// </summary>
        private fldFrame fldStartup;
        private fldIdTrackerFieldLegacy fldIdTrackerField1;
        private fldIdTrackerFieldLegacy DSDBM_STARTUP_GROUP_UI;
        private fldComboField fldStart;
        private fldFrame fraDisplay;
        private fldCheckboxField chkConvZoneLabelDisplayInIdle;
        private fldComboField fldComboField1;
        private fldCheckboxField DSDBM_CHANNEL_FREED_INDIC;
        private fldCheckboxField chkConvZoneDisplayInIdle;
        private fldCheckboxField chkConvRSSIDisplayInIdle;
        private fldComboField cboDSDBM_CONV_DEFAULT_DIALLING;
        private fldFrame fraCallQueuing;
        private fldComboField fldDSDBM_CALL_QUEUING;

    }

}
