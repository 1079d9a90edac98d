using System.Windows.Forms;
using Microsoft.VisualBasic.CompilerServices;

namespace UI
{
    public partial class VoiceAnnunciationUIPreferences : UserControl
    {

        //UserControl overrides dispose to clean up the component list.
        [System.Diagnostics.DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            try
            {
                if (disposing && components is not null)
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

        // NOTE: The following procedure is required by the Windows Form Designer
        // It can be modified using the Windows Form Designer.  
        // Do not modify it using the code editor.
        [System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            var resources = new System.ComponentModel.ComponentResourceManager(typeof(VoiceAnnunciationUIPreferences));
            _voiceAnnunciationFrame = new fldFrame();
            DSDBM_VOICE_ANNUNCIATION_PERSIST_STATE = new fldCheckboxField();
            FldCheckboxField5 = new fldCheckboxField();
            fraBatteryLevels = new fldFrame();
            TableLayoutPanel1 = new TableLayoutPanel();
            DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FLAT = new fldTextField();
            FldButtonField5 = new fldTrigger();
            FldButtonField4 = new fldTrigger();
            FldButtonField6 = new fldTrigger();
            FldButtonField7 = new fldTrigger();
            DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_LOW = new fldTextField();
            DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_GOOD = new fldTextField();
            DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FULL = new fldTextField();
            DSDBM_ANNUNCIATE_BATTERY_ON_STARTUP = new fldCheckboxField();
            FldFrame3 = new fldFrame();
            FldCheckboxField2 = new fldCheckboxField();
            FldVoiceAnnunciationEnabled = new fldCheckboxField();
            _voiceAnnunciationFrame.SuspendLayout();
            fraBatteryLevels.SuspendLayout();
            TableLayoutPanel1.SuspendLayout();
            FldFrame3.SuspendLayout();
            SuspendLayout();
            // 
            // _voiceAnnunciationFrame
            // 
            _voiceAnnunciationFrame.Controls.Add(DSDBM_VOICE_ANNUNCIATION_PERSIST_STATE);
            _voiceAnnunciationFrame.Controls.Add(FldCheckboxField5);
            resources.ApplyResources(_voiceAnnunciationFrame, "_voiceAnnunciationFrame");
            _voiceAnnunciationFrame.Name = "_voiceAnnunciationFrame";
            _voiceAnnunciationFrame.TabStop = false;
            // 
            // DSDBM_VOICE_ANNUNCIATION_PERSIST_STATE
            // 
            DSDBM_VOICE_ANNUNCIATION_PERSIST_STATE.AllowDrop = true;
            DSDBM_VOICE_ANNUNCIATION_PERSIST_STATE.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_VOICE_ANNUNCIATION_PERSIST_STATE.Caption = "DSDBM_VOICE_ANNUNCIATION_PERSIST_STATE";
            resources.ApplyResources(DSDBM_VOICE_ANNUNCIATION_PERSIST_STATE, "DSDBM_VOICE_ANNUNCIATION_PERSIST_STATE");
            DSDBM_VOICE_ANNUNCIATION_PERSIST_STATE.ID = "DSDBM_VOICE_ANNUNCIATION_PERSIST_STATE";
            DSDBM_VOICE_ANNUNCIATION_PERSIST_STATE.LabelWidthFactor = 0.85d;
            DSDBM_VOICE_ANNUNCIATION_PERSIST_STATE.Name = "DSDBM_VOICE_ANNUNCIATION_PERSIST_STATE";
            DSDBM_VOICE_ANNUNCIATION_PERSIST_STATE.NavigatorStream = 0;
            DSDBM_VOICE_ANNUNCIATION_PERSIST_STATE.Value = Conversions.ToShort("0");
            // 
            // FldCheckboxField5
            // 
            FldCheckboxField5.AllowDrop = true;
            FldCheckboxField5.BackColor = System.Drawing.SystemColors.Control;
            FldCheckboxField5.Caption = "DSDBM_VOICE_ANNUNCIATION_INITIAL_STATE";
            resources.ApplyResources(FldCheckboxField5, "FldCheckboxField5");
            FldCheckboxField5.ID = "DSDBM_VOICE_ANNUNCIATION_INITIAL_STATE";
            FldCheckboxField5.LabelWidthFactor = 0.85d;
            FldCheckboxField5.Name = "FldCheckboxField5";
            FldCheckboxField5.NavigatorStream = 0;
            FldCheckboxField5.Value = Conversions.ToShort("0");
            // 
            // fraBatteryLevels
            // 
            resources.ApplyResources(fraBatteryLevels, "fraBatteryLevels");
            fraBatteryLevels.Controls.Add(TableLayoutPanel1);
            fraBatteryLevels.Name = "fraBatteryLevels";
            fraBatteryLevels.TabStop = false;
            // 
            // TableLayoutPanel1
            // 
            resources.ApplyResources(TableLayoutPanel1, "TableLayoutPanel1");
            TableLayoutPanel1.Controls.Add(DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FLAT, 0, 1);
            TableLayoutPanel1.Controls.Add(FldButtonField5, 1, 4);
            TableLayoutPanel1.Controls.Add(FldButtonField4, 1, 3);
            TableLayoutPanel1.Controls.Add(FldButtonField6, 1, 2);
            TableLayoutPanel1.Controls.Add(FldButtonField7, 1, 1);
            TableLayoutPanel1.Controls.Add(DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_LOW, 0, 2);
            TableLayoutPanel1.Controls.Add(DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_GOOD, 0, 3);
            TableLayoutPanel1.Controls.Add(DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FULL, 0, 4);
            TableLayoutPanel1.Controls.Add(DSDBM_ANNUNCIATE_BATTERY_ON_STARTUP, 0, 0);
            TableLayoutPanel1.Name = "TableLayoutPanel1";
            // 
            // DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FLAT
            // 
            resources.ApplyResources(DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FLAT, "DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FLAT");
            DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FLAT.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FLAT.Browsable = true;
            DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FLAT.Caption = "DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FLAT";
            DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FLAT.Filter = "ExtensionFilter_WavFiles";
            DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FLAT.ID = "DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FLAT";
            DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FLAT.LabelWidthFactor = 0.15d;
            DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FLAT.Name = "DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FLAT";
            DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FLAT.NavigatorStream = 0;
            DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FLAT.ReadOnly = false;
            // 
            // FldButtonField5
            // 
            resources.ApplyResources(FldButtonField5, "FldButtonField5");
            FldButtonField5.BackColor = System.Drawing.SystemColors.Control;
            FldButtonField5.ID = "DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FULL_PLAY";
            FldButtonField5.Name = "FldButtonField5";
            FldButtonField5.NavigatorStream = 0;
            // 
            // FldButtonField4
            // 
            resources.ApplyResources(FldButtonField4, "FldButtonField4");
            FldButtonField4.BackColor = System.Drawing.SystemColors.Control;
            FldButtonField4.ID = "DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_GOOD_PLAY";
            FldButtonField4.Name = "FldButtonField4";
            FldButtonField4.NavigatorStream = 0;
            // 
            // FldButtonField6
            // 
            resources.ApplyResources(FldButtonField6, "FldButtonField6");
            FldButtonField6.BackColor = System.Drawing.SystemColors.Control;
            FldButtonField6.ID = "DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_LOW_PLAY";
            FldButtonField6.Name = "FldButtonField6";
            FldButtonField6.NavigatorStream = 0;
            // 
            // FldButtonField7
            // 
            resources.ApplyResources(FldButtonField7, "FldButtonField7");
            FldButtonField7.BackColor = System.Drawing.SystemColors.Control;
            FldButtonField7.ID = "DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FLAT_PLAY";
            FldButtonField7.Name = "FldButtonField7";
            FldButtonField7.NavigatorStream = 0;
            // 
            // DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_LOW
            // 
            resources.ApplyResources(DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_LOW, "DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_LOW");
            DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_LOW.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_LOW.Browsable = true;
            DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_LOW.Caption = "DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_LOW";
            DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_LOW.Cursor = System.Windows.Forms.Cursors.Default;
            DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_LOW.Filter = "ExtensionFilter_WavFiles";
            DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_LOW.ID = "DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_LOW";
            DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_LOW.LabelWidthFactor = 0.15d;
            DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_LOW.Name = "DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_LOW";
            DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_LOW.NavigatorStream = 0;
            DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_LOW.ReadOnly = false;
            // 
            // DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_GOOD
            // 
            resources.ApplyResources(DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_GOOD, "DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_GOOD");
            DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_GOOD.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_GOOD.Browsable = true;
            DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_GOOD.Caption = "DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_GOOD";
            DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_GOOD.Filter = "ExtensionFilter_WavFiles";
            DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_GOOD.ID = "DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_GOOD";
            DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_GOOD.LabelWidthFactor = 0.15d;
            DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_GOOD.Name = "DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_GOOD";
            DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_GOOD.NavigatorStream = 0;
            DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_GOOD.ReadOnly = false;
            // 
            // DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FULL
            // 
            resources.ApplyResources(DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FULL, "DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FULL");
            DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FULL.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FULL.Browsable = true;
            DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FULL.Caption = "DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FULL";
            DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FULL.Filter = "ExtensionFilter_WavFiles";
            DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FULL.ID = "DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FULL";
            DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FULL.LabelWidthFactor = 0.15d;
            DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FULL.Name = "DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FULL";
            DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FULL.NavigatorStream = 0;
            DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FULL.ReadOnly = false;
            // 
            // DSDBM_ANNUNCIATE_BATTERY_ON_STARTUP
            // 
            DSDBM_ANNUNCIATE_BATTERY_ON_STARTUP.AllowDrop = true;
            DSDBM_ANNUNCIATE_BATTERY_ON_STARTUP.BackColor = System.Drawing.SystemColors.Control;
            DSDBM_ANNUNCIATE_BATTERY_ON_STARTUP.Caption = "DSDBM_ANNUNCIATE_BATTERY_ON_STARTUP";
            resources.ApplyResources(DSDBM_ANNUNCIATE_BATTERY_ON_STARTUP, "DSDBM_ANNUNCIATE_BATTERY_ON_STARTUP");
            DSDBM_ANNUNCIATE_BATTERY_ON_STARTUP.ID = "DSDBM_ANNUNCIATE_BATTERY_ON_STARTUP";
            DSDBM_ANNUNCIATE_BATTERY_ON_STARTUP.LabelWidthFactor = 0.85d;
            DSDBM_ANNUNCIATE_BATTERY_ON_STARTUP.Name = "DSDBM_ANNUNCIATE_BATTERY_ON_STARTUP";
            DSDBM_ANNUNCIATE_BATTERY_ON_STARTUP.NavigatorStream = 0;
            DSDBM_ANNUNCIATE_BATTERY_ON_STARTUP.Value = Conversions.ToShort("0");
            // 
            // FldFrame3
            // 
            FldFrame3.Controls.Add(FldCheckboxField2);
            FldFrame3.Controls.Add(FldVoiceAnnunciationEnabled);
            resources.ApplyResources(FldFrame3, "FldFrame3");
            FldFrame3.Name = "FldFrame3";
            FldFrame3.TabStop = false;
            // 
            // FldCheckboxField2
            // 
            FldCheckboxField2.AllowDrop = true;
            FldCheckboxField2.BackColor = System.Drawing.SystemColors.Control;
            FldCheckboxField2.Caption = "DSDBM_ANNUNCIATE_CHANNEL_ON_STARTUP";
            resources.ApplyResources(FldCheckboxField2, "FldCheckboxField2");
            FldCheckboxField2.ID = "DSDBM_ANNUNCIATE_CHANNEL_ON_STARTUP";
            FldCheckboxField2.LabelWidthFactor = 0.85d;
            FldCheckboxField2.Name = "FldCheckboxField2";
            FldCheckboxField2.NavigatorStream = 0;
            FldCheckboxField2.Value = Conversions.ToShort("0");
            // 
            // FldVoiceAnnunciationEnabled
            // 
            FldVoiceAnnunciationEnabled.AllowDrop = true;
            FldVoiceAnnunciationEnabled.BackColor = System.Drawing.SystemColors.Control;
            FldVoiceAnnunciationEnabled.Caption = "DSDBM_VOICE_ANNUNCIATION";
            resources.ApplyResources(FldVoiceAnnunciationEnabled, "FldVoiceAnnunciationEnabled");
            FldVoiceAnnunciationEnabled.ID = "DSDBM_VOICE_ANNUNCIATION";
            FldVoiceAnnunciationEnabled.LabelWidthFactor = 0.85d;
            FldVoiceAnnunciationEnabled.Name = "FldVoiceAnnunciationEnabled";
            FldVoiceAnnunciationEnabled.NavigatorStream = 0;
            FldVoiceAnnunciationEnabled.Value = Conversions.ToShort("0");
            // 
            // VoiceAnnunciationUIPreferences
            // 
            resources.ApplyResources(this, "$this");
            Controls.Add(_voiceAnnunciationFrame);
            Controls.Add(fraBatteryLevels);
            Controls.Add(FldFrame3);
            Name = "VoiceAnnunciationUIPreferences";
            _voiceAnnunciationFrame.ResumeLayout(false);
            fraBatteryLevels.ResumeLayout(false);
            TableLayoutPanel1.ResumeLayout(false);
            FldFrame3.ResumeLayout(false);
            ResumeLayout(false);
        }

        private fldFrame fraBatteryLevels;
        internal TableLayoutPanel TableLayoutPanel1;
        private fldTextField DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FLAT;
        internal fldTrigger FldButtonField5;
        internal fldTrigger FldButtonField4;
        internal fldTrigger FldButtonField6;
        internal fldTrigger FldButtonField7;
        private fldTextField DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_LOW;
        private fldTextField DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_GOOD;
        private fldTextField DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FULL;
        private fldCheckboxField DSDBM_ANNUNCIATE_BATTERY_ON_STARTUP;
        private fldFrame FldFrame3;
        private fldCheckboxField FldCheckboxField2;
        private fldCheckboxField FldVoiceAnnunciationEnabled;
        private fldFrame _voiceAnnunciationFrame;
        private fldCheckboxField DSDBM_VOICE_ANNUNCIATION_PERSIST_STATE;
        private fldCheckboxField FldCheckboxField5;
    }
}
