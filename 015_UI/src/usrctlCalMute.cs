using System.Diagnostics;
using System.Windows.Forms;

namespace UI
{
    /// <summary>
    /// The mute calibration page.
    /// Calibration page of the calibration tiers (028); its fields, triggers and instructions are the ones
    /// that the tier's test initialisation, trigger, field and form-validation handlers name under this page.
    /// </summary>
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    internal class usrctlCalMute : XPAUserControlBase
    {
        [DebuggerNonUserCode()]
        public usrctlCalMute()
        {
            InitializeComponent();
        }

        //UserControl overrides dispose to clean up the component list.
        [DebuggerNonUserCode()]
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

        private System.ComponentModel.IContainer components;
        private fldTextField MuteTestFreq;
        private fldTextField DB_MUTE_NOISE_CAL_PTS_a;
        private fldTextField DB_MUTE_NOISE_CAL_PTS_b;
        private fldTextField DB_MUTE_NOISE_CAL_PTS_c;
        private fldTextField DB_MUTE_NOISE_CAL_PTS_d;
        private fldTextField DB_MUTE_NOISE_CAL_PTS_e;
        private fldTextField DB_MUTE_NOISE_CAL_PTS_f;
        private fldTextField CAL_SQUELCH_HISTERESIS_NARROW_BAND;
        private fldTextField CAL_SQUELCH_HISTERESIS_MEDIUM_BAND;
        private fldTextField CAL_SQUELCH_HISTERESIS_WIDE_BAND;
        private fldFrame fraMute;
        private fldTrigger CalibrateMute;
        internal fldCalInstructions FldCalInstructions1;

        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            this.MuteTestFreq = new fldTextField();
            this.DB_MUTE_NOISE_CAL_PTS_a = new fldTextField();
            this.DB_MUTE_NOISE_CAL_PTS_b = new fldTextField();
            this.DB_MUTE_NOISE_CAL_PTS_c = new fldTextField();
            this.DB_MUTE_NOISE_CAL_PTS_d = new fldTextField();
            this.DB_MUTE_NOISE_CAL_PTS_e = new fldTextField();
            this.DB_MUTE_NOISE_CAL_PTS_f = new fldTextField();
            this.CAL_SQUELCH_HISTERESIS_NARROW_BAND = new fldTextField();
            this.CAL_SQUELCH_HISTERESIS_MEDIUM_BAND = new fldTextField();
            this.CAL_SQUELCH_HISTERESIS_WIDE_BAND = new fldTextField();
            this.fraMute = new fldFrame();
            this.CalibrateMute = new fldTrigger();
            this.FldCalInstructions1 = new fldCalInstructions();
            this.fraMute.SuspendLayout();
            this.SuspendLayout();
            // 
            // MuteTestFreq
            // 
            this.MuteTestFreq.Caption = "Mute test freq";
            this.MuteTestFreq.ID = "MuteTestFreq";
            this.MuteTestFreq.LabelWidthFactor = 0.6;
            this.MuteTestFreq.Location = new System.Drawing.Point(8, 18);
            this.MuteTestFreq.Name = "MuteTestFreq";
            this.MuteTestFreq.NavigatorStream = 0;
            this.MuteTestFreq.ReadOnly = false;
            this.MuteTestFreq.Size = new System.Drawing.Size(346, 24);
            // 
            // DB_MUTE_NOISE_CAL_PTS_a
            // 
            this.DB_MUTE_NOISE_CAL_PTS_a.Caption = "DB mute noise cal pts a";
            this.DB_MUTE_NOISE_CAL_PTS_a.ID = "DB_MUTE_NOISE_CAL_PTS_a";
            this.DB_MUTE_NOISE_CAL_PTS_a.LabelWidthFactor = 0.6;
            this.DB_MUTE_NOISE_CAL_PTS_a.Location = new System.Drawing.Point(8, 44);
            this.DB_MUTE_NOISE_CAL_PTS_a.Name = "DB_MUTE_NOISE_CAL_PTS_a";
            this.DB_MUTE_NOISE_CAL_PTS_a.NavigatorStream = 0;
            this.DB_MUTE_NOISE_CAL_PTS_a.ReadOnly = false;
            this.DB_MUTE_NOISE_CAL_PTS_a.Size = new System.Drawing.Size(346, 24);
            // 
            // DB_MUTE_NOISE_CAL_PTS_b
            // 
            this.DB_MUTE_NOISE_CAL_PTS_b.Caption = "DB mute noise cal pts b";
            this.DB_MUTE_NOISE_CAL_PTS_b.ID = "DB_MUTE_NOISE_CAL_PTS_b";
            this.DB_MUTE_NOISE_CAL_PTS_b.LabelWidthFactor = 0.6;
            this.DB_MUTE_NOISE_CAL_PTS_b.Location = new System.Drawing.Point(8, 70);
            this.DB_MUTE_NOISE_CAL_PTS_b.Name = "DB_MUTE_NOISE_CAL_PTS_b";
            this.DB_MUTE_NOISE_CAL_PTS_b.NavigatorStream = 0;
            this.DB_MUTE_NOISE_CAL_PTS_b.ReadOnly = false;
            this.DB_MUTE_NOISE_CAL_PTS_b.Size = new System.Drawing.Size(346, 24);
            // 
            // DB_MUTE_NOISE_CAL_PTS_c
            // 
            this.DB_MUTE_NOISE_CAL_PTS_c.Caption = "DB mute noise cal pts c";
            this.DB_MUTE_NOISE_CAL_PTS_c.ID = "DB_MUTE_NOISE_CAL_PTS_c";
            this.DB_MUTE_NOISE_CAL_PTS_c.LabelWidthFactor = 0.6;
            this.DB_MUTE_NOISE_CAL_PTS_c.Location = new System.Drawing.Point(8, 96);
            this.DB_MUTE_NOISE_CAL_PTS_c.Name = "DB_MUTE_NOISE_CAL_PTS_c";
            this.DB_MUTE_NOISE_CAL_PTS_c.NavigatorStream = 0;
            this.DB_MUTE_NOISE_CAL_PTS_c.ReadOnly = false;
            this.DB_MUTE_NOISE_CAL_PTS_c.Size = new System.Drawing.Size(346, 24);
            // 
            // DB_MUTE_NOISE_CAL_PTS_d
            // 
            this.DB_MUTE_NOISE_CAL_PTS_d.Caption = "DB mute noise cal pts d";
            this.DB_MUTE_NOISE_CAL_PTS_d.ID = "DB_MUTE_NOISE_CAL_PTS_d";
            this.DB_MUTE_NOISE_CAL_PTS_d.LabelWidthFactor = 0.6;
            this.DB_MUTE_NOISE_CAL_PTS_d.Location = new System.Drawing.Point(8, 122);
            this.DB_MUTE_NOISE_CAL_PTS_d.Name = "DB_MUTE_NOISE_CAL_PTS_d";
            this.DB_MUTE_NOISE_CAL_PTS_d.NavigatorStream = 0;
            this.DB_MUTE_NOISE_CAL_PTS_d.ReadOnly = false;
            this.DB_MUTE_NOISE_CAL_PTS_d.Size = new System.Drawing.Size(346, 24);
            // 
            // DB_MUTE_NOISE_CAL_PTS_e
            // 
            this.DB_MUTE_NOISE_CAL_PTS_e.Caption = "DB mute noise cal pts e";
            this.DB_MUTE_NOISE_CAL_PTS_e.ID = "DB_MUTE_NOISE_CAL_PTS_e";
            this.DB_MUTE_NOISE_CAL_PTS_e.LabelWidthFactor = 0.6;
            this.DB_MUTE_NOISE_CAL_PTS_e.Location = new System.Drawing.Point(8, 148);
            this.DB_MUTE_NOISE_CAL_PTS_e.Name = "DB_MUTE_NOISE_CAL_PTS_e";
            this.DB_MUTE_NOISE_CAL_PTS_e.NavigatorStream = 0;
            this.DB_MUTE_NOISE_CAL_PTS_e.ReadOnly = false;
            this.DB_MUTE_NOISE_CAL_PTS_e.Size = new System.Drawing.Size(346, 24);
            // 
            // DB_MUTE_NOISE_CAL_PTS_f
            // 
            this.DB_MUTE_NOISE_CAL_PTS_f.Caption = "DB mute noise cal pts f";
            this.DB_MUTE_NOISE_CAL_PTS_f.ID = "DB_MUTE_NOISE_CAL_PTS_f";
            this.DB_MUTE_NOISE_CAL_PTS_f.LabelWidthFactor = 0.6;
            this.DB_MUTE_NOISE_CAL_PTS_f.Location = new System.Drawing.Point(8, 174);
            this.DB_MUTE_NOISE_CAL_PTS_f.Name = "DB_MUTE_NOISE_CAL_PTS_f";
            this.DB_MUTE_NOISE_CAL_PTS_f.NavigatorStream = 0;
            this.DB_MUTE_NOISE_CAL_PTS_f.ReadOnly = false;
            this.DB_MUTE_NOISE_CAL_PTS_f.Size = new System.Drawing.Size(346, 24);
            // 
            // CAL_SQUELCH_HISTERESIS_NARROW_BAND
            // 
            this.CAL_SQUELCH_HISTERESIS_NARROW_BAND.Caption = "Cal squelch histeresis narrow band";
            this.CAL_SQUELCH_HISTERESIS_NARROW_BAND.ID = "CAL_SQUELCH_HISTERESIS_NARROW_BAND";
            this.CAL_SQUELCH_HISTERESIS_NARROW_BAND.LabelWidthFactor = 0.6;
            this.CAL_SQUELCH_HISTERESIS_NARROW_BAND.Location = new System.Drawing.Point(8, 200);
            this.CAL_SQUELCH_HISTERESIS_NARROW_BAND.Name = "CAL_SQUELCH_HISTERESIS_NARROW_BAND";
            this.CAL_SQUELCH_HISTERESIS_NARROW_BAND.NavigatorStream = 0;
            this.CAL_SQUELCH_HISTERESIS_NARROW_BAND.ReadOnly = false;
            this.CAL_SQUELCH_HISTERESIS_NARROW_BAND.Size = new System.Drawing.Size(346, 24);
            // 
            // CAL_SQUELCH_HISTERESIS_MEDIUM_BAND
            // 
            this.CAL_SQUELCH_HISTERESIS_MEDIUM_BAND.Caption = "Cal squelch histeresis medium band";
            this.CAL_SQUELCH_HISTERESIS_MEDIUM_BAND.ID = "CAL_SQUELCH_HISTERESIS_MEDIUM_BAND";
            this.CAL_SQUELCH_HISTERESIS_MEDIUM_BAND.LabelWidthFactor = 0.6;
            this.CAL_SQUELCH_HISTERESIS_MEDIUM_BAND.Location = new System.Drawing.Point(8, 226);
            this.CAL_SQUELCH_HISTERESIS_MEDIUM_BAND.Name = "CAL_SQUELCH_HISTERESIS_MEDIUM_BAND";
            this.CAL_SQUELCH_HISTERESIS_MEDIUM_BAND.NavigatorStream = 0;
            this.CAL_SQUELCH_HISTERESIS_MEDIUM_BAND.ReadOnly = false;
            this.CAL_SQUELCH_HISTERESIS_MEDIUM_BAND.Size = new System.Drawing.Size(346, 24);
            // 
            // CAL_SQUELCH_HISTERESIS_WIDE_BAND
            // 
            this.CAL_SQUELCH_HISTERESIS_WIDE_BAND.Caption = "Cal squelch histeresis WIDE band";
            this.CAL_SQUELCH_HISTERESIS_WIDE_BAND.ID = "CAL_SQUELCH_HISTERESIS_WIDE_BAND";
            this.CAL_SQUELCH_HISTERESIS_WIDE_BAND.LabelWidthFactor = 0.6;
            this.CAL_SQUELCH_HISTERESIS_WIDE_BAND.Location = new System.Drawing.Point(8, 252);
            this.CAL_SQUELCH_HISTERESIS_WIDE_BAND.Name = "CAL_SQUELCH_HISTERESIS_WIDE_BAND";
            this.CAL_SQUELCH_HISTERESIS_WIDE_BAND.NavigatorStream = 0;
            this.CAL_SQUELCH_HISTERESIS_WIDE_BAND.ReadOnly = false;
            this.CAL_SQUELCH_HISTERESIS_WIDE_BAND.Size = new System.Drawing.Size(346, 24);
            // 
            // fraMute
            // 
            this.fraMute.Controls.Add(this.MuteTestFreq);
            this.fraMute.Controls.Add(this.DB_MUTE_NOISE_CAL_PTS_a);
            this.fraMute.Controls.Add(this.DB_MUTE_NOISE_CAL_PTS_b);
            this.fraMute.Controls.Add(this.DB_MUTE_NOISE_CAL_PTS_c);
            this.fraMute.Controls.Add(this.DB_MUTE_NOISE_CAL_PTS_d);
            this.fraMute.Controls.Add(this.DB_MUTE_NOISE_CAL_PTS_e);
            this.fraMute.Controls.Add(this.DB_MUTE_NOISE_CAL_PTS_f);
            this.fraMute.Controls.Add(this.CAL_SQUELCH_HISTERESIS_NARROW_BAND);
            this.fraMute.Controls.Add(this.CAL_SQUELCH_HISTERESIS_MEDIUM_BAND);
            this.fraMute.Controls.Add(this.CAL_SQUELCH_HISTERESIS_WIDE_BAND);
            this.fraMute.Location = new System.Drawing.Point(8, 6);
            this.fraMute.Name = "fraMute";
            this.fraMute.Size = new System.Drawing.Size(362, 284);
            this.fraMute.TabStop = false;
            this.fraMute.Text = "Mute";
            // 
            // CalibrateMute
            // 
            this.CalibrateMute.ID = "CalibrateMute";
            this.CalibrateMute.Caption = "Calibrate";
            this.CalibrateMute.Location = new System.Drawing.Point(380, 6);
            this.CalibrateMute.Name = "CalibrateMute";
            this.CalibrateMute.NavigatorStream = 0;
            this.CalibrateMute.Size = new System.Drawing.Size(160, 28);
            // 
            // FldCalInstructions1
            // 
            this.FldCalInstructions1.ID = "MUTE_INSTRUCTIONS";
            this.FldCalInstructions1.Location = new System.Drawing.Point(380, 42);
            this.FldCalInstructions1.Name = "FldCalInstructions1";
            this.FldCalInstructions1.Size = new System.Drawing.Size(515, 345);
            // 
            // usrctlCalMute
            // 
            this.Controls.Add(this.fraMute);
            this.Controls.Add(this.CalibrateMute);
            this.Controls.Add(this.FldCalInstructions1);
            this.AutoScroll = true;
            this.Name = "usrctlCalMute";
            this.Size = new System.Drawing.Size(900, 393);
            this.Controls.SetChildIndex(this.fraMute, 0);
            this.Controls.SetChildIndex(this.CalibrateMute, 0);
            this.Controls.SetChildIndex(this.FldCalInstructions1, 0);
            this.fraMute.ResumeLayout(false);
            this.ResumeLayout(false);
        }
    }
}
