using System.Diagnostics;
using System.Windows.Forms;

namespace UI
{
    /// <summary>
    /// The calibration data page of the mobiles (TMA): the calibrated values that the tier's calibrations write.
    /// </summary>
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    internal class usrctlCalData : XPAUserControlBase
    {
        [DebuggerNonUserCode()]
        public usrctlCalData()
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
        private TabControl TabControl1;
        private TabPage TabPage0;
        private fldTextField DB_FINAL_BIAS1a;
        private fldTextField DB_FINAL_BIAS1b;
        private fldTextField DB_FINAL_BIAS1c;
        private fldTextField DB_FINAL_BIAS1d;
        private fldTextField DB_FINAL_BIAS1e;
        private fldTextField DB_FINAL_BIAS2a;
        private fldTextField DB_FINAL_BIAS2b;
        private fldTextField DB_FINAL_BIAS2c;
        private fldTextField DB_FINAL_BIAS2d;
        private fldTextField DB_FINAL_BIAS2e;
        private fldTextField DB_TX_DRIVER_BIAS_LIMIT_F0;
        private fldTextField DB_TX_DRIVER_BIAS_LIMIT_F1;
        private fldTextField DB_TX_DRIVER_BIAS_LIMIT_F2;
        private fldTextField DB_TX_DRIVER_BIAS_LIMIT_F3;
        private fldTextField DB_TX_DRIVER_BIAS_LIMIT_F4;
        private fldTextField DB_TX_DRIVER_BIAS_LIMIT_MAX;
        private fldFrame fraTransmitter;
        private TabPage TabPage1;
        private fldTextField DB_SET_OF_FREQUENCY_CAL_PTSa;
        private fldTextField DB_SET_OF_FREQUENCY_CAL_PTSb;
        private fldTextField DB_SET_OF_FREQUENCY_CAL_PTSc;
        private fldTextField DB_SET_OF_FREQUENCY_CAL_PTSd;
        private fldTextField DB_SET_OF_FREQUENCY_CAL_PTSe;
        private fldTextField DB_FORWARD_POWER_CAL_PTS_0;
        private fldTextField DB_FORWARD_POWER_CAL_PTS_1;
        private fldTextField DB_FORWARD_POWER_CAL_PTS_2;
        private fldTextField DB_FORWARD_POWER_CAL_PTS_3;
        private fldFrame fraPower;
        private TabPage TabPage2;
        private fldTextField CAL_TX_TCXO;
        private fldTextField CAL_RX_TCXO;
        private fldTextField DB_CALIBRATED_M3_NUMERATOR;
        private fldTextField DB_KVCO_SANITY_CHECK_VALS_1;
        private fldTextField DB_KVCO_SANITY_CHECK_VALS_2;
        private fldTextField DB_KVCO_SANITY_CHECK_VALS_3;
        private fldTextField DB_KVCO_SANITY_CHECK_VALS_4;
        private fldTextField DB_KVCO_SANITY_CHECK_VALS_5;
        private fldTextField DB_KVCO_SANITY_CHECK_VALS_6;
        private fldTextField DB_KVCO_SANITY_CHECK_VALS_7;
        private fldTextField DB_KVCO_SANITY_CHECK_VALS_8;
        private fldFrame fraFrequencyGeneration;
        private TabPage TabPage3;
        private fldTextField DB_MUTE_NOISE_CAL_PTS_a;
        private fldTextField DB_MUTE_NOISE_CAL_PTS_b;
        private fldTextField DB_MUTE_NOISE_CAL_PTS_c;
        private fldTextField DB_MUTE_NOISE_CAL_PTS_d;
        private fldTextField DB_MUTE_NOISE_CAL_PTS_e;
        private fldTextField DB_MUTE_NOISE_CAL_PTS_f;
        private fldTextField SQUELCH_HISTERESIS_NARROW_BAND;
        private fldTextField SQUELCH_HISTERESIS_MEDIUM_BAND;
        private fldTextField SQUELCH_HISTERESIS_WIDE_BAND;
        private fldFrame fraReceiver;

        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            this.TabControl1 = new TabControl();
            this.TabPage0 = new TabPage();
            this.DB_FINAL_BIAS1a = new fldTextField();
            this.DB_FINAL_BIAS1b = new fldTextField();
            this.DB_FINAL_BIAS1c = new fldTextField();
            this.DB_FINAL_BIAS1d = new fldTextField();
            this.DB_FINAL_BIAS1e = new fldTextField();
            this.DB_FINAL_BIAS2a = new fldTextField();
            this.DB_FINAL_BIAS2b = new fldTextField();
            this.DB_FINAL_BIAS2c = new fldTextField();
            this.DB_FINAL_BIAS2d = new fldTextField();
            this.DB_FINAL_BIAS2e = new fldTextField();
            this.DB_TX_DRIVER_BIAS_LIMIT_F0 = new fldTextField();
            this.DB_TX_DRIVER_BIAS_LIMIT_F1 = new fldTextField();
            this.DB_TX_DRIVER_BIAS_LIMIT_F2 = new fldTextField();
            this.DB_TX_DRIVER_BIAS_LIMIT_F3 = new fldTextField();
            this.DB_TX_DRIVER_BIAS_LIMIT_F4 = new fldTextField();
            this.DB_TX_DRIVER_BIAS_LIMIT_MAX = new fldTextField();
            this.fraTransmitter = new fldFrame();
            this.TabPage1 = new TabPage();
            this.DB_SET_OF_FREQUENCY_CAL_PTSa = new fldTextField();
            this.DB_SET_OF_FREQUENCY_CAL_PTSb = new fldTextField();
            this.DB_SET_OF_FREQUENCY_CAL_PTSc = new fldTextField();
            this.DB_SET_OF_FREQUENCY_CAL_PTSd = new fldTextField();
            this.DB_SET_OF_FREQUENCY_CAL_PTSe = new fldTextField();
            this.DB_FORWARD_POWER_CAL_PTS_0 = new fldTextField();
            this.DB_FORWARD_POWER_CAL_PTS_1 = new fldTextField();
            this.DB_FORWARD_POWER_CAL_PTS_2 = new fldTextField();
            this.DB_FORWARD_POWER_CAL_PTS_3 = new fldTextField();
            this.fraPower = new fldFrame();
            this.TabPage2 = new TabPage();
            this.CAL_TX_TCXO = new fldTextField();
            this.CAL_RX_TCXO = new fldTextField();
            this.DB_CALIBRATED_M3_NUMERATOR = new fldTextField();
            this.DB_KVCO_SANITY_CHECK_VALS_1 = new fldTextField();
            this.DB_KVCO_SANITY_CHECK_VALS_2 = new fldTextField();
            this.DB_KVCO_SANITY_CHECK_VALS_3 = new fldTextField();
            this.DB_KVCO_SANITY_CHECK_VALS_4 = new fldTextField();
            this.DB_KVCO_SANITY_CHECK_VALS_5 = new fldTextField();
            this.DB_KVCO_SANITY_CHECK_VALS_6 = new fldTextField();
            this.DB_KVCO_SANITY_CHECK_VALS_7 = new fldTextField();
            this.DB_KVCO_SANITY_CHECK_VALS_8 = new fldTextField();
            this.fraFrequencyGeneration = new fldFrame();
            this.TabPage3 = new TabPage();
            this.DB_MUTE_NOISE_CAL_PTS_a = new fldTextField();
            this.DB_MUTE_NOISE_CAL_PTS_b = new fldTextField();
            this.DB_MUTE_NOISE_CAL_PTS_c = new fldTextField();
            this.DB_MUTE_NOISE_CAL_PTS_d = new fldTextField();
            this.DB_MUTE_NOISE_CAL_PTS_e = new fldTextField();
            this.DB_MUTE_NOISE_CAL_PTS_f = new fldTextField();
            this.SQUELCH_HISTERESIS_NARROW_BAND = new fldTextField();
            this.SQUELCH_HISTERESIS_MEDIUM_BAND = new fldTextField();
            this.SQUELCH_HISTERESIS_WIDE_BAND = new fldTextField();
            this.fraReceiver = new fldFrame();
            this.TabControl1.SuspendLayout();
            this.TabPage0.SuspendLayout();
            this.fraTransmitter.SuspendLayout();
            this.TabPage1.SuspendLayout();
            this.fraPower.SuspendLayout();
            this.TabPage2.SuspendLayout();
            this.fraFrequencyGeneration.SuspendLayout();
            this.TabPage3.SuspendLayout();
            this.fraReceiver.SuspendLayout();
            this.SuspendLayout();
            // 
            // DB_FINAL_BIAS1a
            // 
            this.DB_FINAL_BIAS1a.Caption = "DB final bias1 a";
            this.DB_FINAL_BIAS1a.ID = "DB_FINAL_BIAS1a";
            this.DB_FINAL_BIAS1a.LabelWidthFactor = 0.6;
            this.DB_FINAL_BIAS1a.Location = new System.Drawing.Point(8, 18);
            this.DB_FINAL_BIAS1a.Name = "DB_FINAL_BIAS1a";
            this.DB_FINAL_BIAS1a.NavigatorStream = 0;
            this.DB_FINAL_BIAS1a.ReadOnly = false;
            this.DB_FINAL_BIAS1a.Size = new System.Drawing.Size(390, 24);
            // 
            // DB_FINAL_BIAS1b
            // 
            this.DB_FINAL_BIAS1b.Caption = "DB final bias1 b";
            this.DB_FINAL_BIAS1b.ID = "DB_FINAL_BIAS1b";
            this.DB_FINAL_BIAS1b.LabelWidthFactor = 0.6;
            this.DB_FINAL_BIAS1b.Location = new System.Drawing.Point(8, 44);
            this.DB_FINAL_BIAS1b.Name = "DB_FINAL_BIAS1b";
            this.DB_FINAL_BIAS1b.NavigatorStream = 0;
            this.DB_FINAL_BIAS1b.ReadOnly = false;
            this.DB_FINAL_BIAS1b.Size = new System.Drawing.Size(390, 24);
            // 
            // DB_FINAL_BIAS1c
            // 
            this.DB_FINAL_BIAS1c.Caption = "DB final bias1 c";
            this.DB_FINAL_BIAS1c.ID = "DB_FINAL_BIAS1c";
            this.DB_FINAL_BIAS1c.LabelWidthFactor = 0.6;
            this.DB_FINAL_BIAS1c.Location = new System.Drawing.Point(8, 70);
            this.DB_FINAL_BIAS1c.Name = "DB_FINAL_BIAS1c";
            this.DB_FINAL_BIAS1c.NavigatorStream = 0;
            this.DB_FINAL_BIAS1c.ReadOnly = false;
            this.DB_FINAL_BIAS1c.Size = new System.Drawing.Size(390, 24);
            // 
            // DB_FINAL_BIAS1d
            // 
            this.DB_FINAL_BIAS1d.Caption = "DB final bias1 d";
            this.DB_FINAL_BIAS1d.ID = "DB_FINAL_BIAS1d";
            this.DB_FINAL_BIAS1d.LabelWidthFactor = 0.6;
            this.DB_FINAL_BIAS1d.Location = new System.Drawing.Point(8, 96);
            this.DB_FINAL_BIAS1d.Name = "DB_FINAL_BIAS1d";
            this.DB_FINAL_BIAS1d.NavigatorStream = 0;
            this.DB_FINAL_BIAS1d.ReadOnly = false;
            this.DB_FINAL_BIAS1d.Size = new System.Drawing.Size(390, 24);
            // 
            // DB_FINAL_BIAS1e
            // 
            this.DB_FINAL_BIAS1e.Caption = "DB final bias1 e";
            this.DB_FINAL_BIAS1e.ID = "DB_FINAL_BIAS1e";
            this.DB_FINAL_BIAS1e.LabelWidthFactor = 0.6;
            this.DB_FINAL_BIAS1e.Location = new System.Drawing.Point(8, 122);
            this.DB_FINAL_BIAS1e.Name = "DB_FINAL_BIAS1e";
            this.DB_FINAL_BIAS1e.NavigatorStream = 0;
            this.DB_FINAL_BIAS1e.ReadOnly = false;
            this.DB_FINAL_BIAS1e.Size = new System.Drawing.Size(390, 24);
            // 
            // DB_FINAL_BIAS2a
            // 
            this.DB_FINAL_BIAS2a.Caption = "DB final bias2 a";
            this.DB_FINAL_BIAS2a.ID = "DB_FINAL_BIAS2a";
            this.DB_FINAL_BIAS2a.LabelWidthFactor = 0.6;
            this.DB_FINAL_BIAS2a.Location = new System.Drawing.Point(8, 148);
            this.DB_FINAL_BIAS2a.Name = "DB_FINAL_BIAS2a";
            this.DB_FINAL_BIAS2a.NavigatorStream = 0;
            this.DB_FINAL_BIAS2a.ReadOnly = false;
            this.DB_FINAL_BIAS2a.Size = new System.Drawing.Size(390, 24);
            // 
            // DB_FINAL_BIAS2b
            // 
            this.DB_FINAL_BIAS2b.Caption = "DB final bias2 b";
            this.DB_FINAL_BIAS2b.ID = "DB_FINAL_BIAS2b";
            this.DB_FINAL_BIAS2b.LabelWidthFactor = 0.6;
            this.DB_FINAL_BIAS2b.Location = new System.Drawing.Point(8, 174);
            this.DB_FINAL_BIAS2b.Name = "DB_FINAL_BIAS2b";
            this.DB_FINAL_BIAS2b.NavigatorStream = 0;
            this.DB_FINAL_BIAS2b.ReadOnly = false;
            this.DB_FINAL_BIAS2b.Size = new System.Drawing.Size(390, 24);
            // 
            // DB_FINAL_BIAS2c
            // 
            this.DB_FINAL_BIAS2c.Caption = "DB final bias2 c";
            this.DB_FINAL_BIAS2c.ID = "DB_FINAL_BIAS2c";
            this.DB_FINAL_BIAS2c.LabelWidthFactor = 0.6;
            this.DB_FINAL_BIAS2c.Location = new System.Drawing.Point(8, 200);
            this.DB_FINAL_BIAS2c.Name = "DB_FINAL_BIAS2c";
            this.DB_FINAL_BIAS2c.NavigatorStream = 0;
            this.DB_FINAL_BIAS2c.ReadOnly = false;
            this.DB_FINAL_BIAS2c.Size = new System.Drawing.Size(390, 24);
            // 
            // DB_FINAL_BIAS2d
            // 
            this.DB_FINAL_BIAS2d.Caption = "DB final bias2 d";
            this.DB_FINAL_BIAS2d.ID = "DB_FINAL_BIAS2d";
            this.DB_FINAL_BIAS2d.LabelWidthFactor = 0.6;
            this.DB_FINAL_BIAS2d.Location = new System.Drawing.Point(410, 18);
            this.DB_FINAL_BIAS2d.Name = "DB_FINAL_BIAS2d";
            this.DB_FINAL_BIAS2d.NavigatorStream = 0;
            this.DB_FINAL_BIAS2d.ReadOnly = false;
            this.DB_FINAL_BIAS2d.Size = new System.Drawing.Size(390, 24);
            // 
            // DB_FINAL_BIAS2e
            // 
            this.DB_FINAL_BIAS2e.Caption = "DB final bias2 e";
            this.DB_FINAL_BIAS2e.ID = "DB_FINAL_BIAS2e";
            this.DB_FINAL_BIAS2e.LabelWidthFactor = 0.6;
            this.DB_FINAL_BIAS2e.Location = new System.Drawing.Point(410, 44);
            this.DB_FINAL_BIAS2e.Name = "DB_FINAL_BIAS2e";
            this.DB_FINAL_BIAS2e.NavigatorStream = 0;
            this.DB_FINAL_BIAS2e.ReadOnly = false;
            this.DB_FINAL_BIAS2e.Size = new System.Drawing.Size(390, 24);
            // 
            // DB_TX_DRIVER_BIAS_LIMIT_F0
            // 
            this.DB_TX_DRIVER_BIAS_LIMIT_F0.Caption = "DB TX driver bias limit F0";
            this.DB_TX_DRIVER_BIAS_LIMIT_F0.ID = "DB_TX_DRIVER_BIAS_LIMIT_F0";
            this.DB_TX_DRIVER_BIAS_LIMIT_F0.LabelWidthFactor = 0.6;
            this.DB_TX_DRIVER_BIAS_LIMIT_F0.Location = new System.Drawing.Point(410, 70);
            this.DB_TX_DRIVER_BIAS_LIMIT_F0.Name = "DB_TX_DRIVER_BIAS_LIMIT_F0";
            this.DB_TX_DRIVER_BIAS_LIMIT_F0.NavigatorStream = 0;
            this.DB_TX_DRIVER_BIAS_LIMIT_F0.ReadOnly = false;
            this.DB_TX_DRIVER_BIAS_LIMIT_F0.Size = new System.Drawing.Size(390, 24);
            // 
            // DB_TX_DRIVER_BIAS_LIMIT_F1
            // 
            this.DB_TX_DRIVER_BIAS_LIMIT_F1.Caption = "DB TX driver bias limit F1";
            this.DB_TX_DRIVER_BIAS_LIMIT_F1.ID = "DB_TX_DRIVER_BIAS_LIMIT_F1";
            this.DB_TX_DRIVER_BIAS_LIMIT_F1.LabelWidthFactor = 0.6;
            this.DB_TX_DRIVER_BIAS_LIMIT_F1.Location = new System.Drawing.Point(410, 96);
            this.DB_TX_DRIVER_BIAS_LIMIT_F1.Name = "DB_TX_DRIVER_BIAS_LIMIT_F1";
            this.DB_TX_DRIVER_BIAS_LIMIT_F1.NavigatorStream = 0;
            this.DB_TX_DRIVER_BIAS_LIMIT_F1.ReadOnly = false;
            this.DB_TX_DRIVER_BIAS_LIMIT_F1.Size = new System.Drawing.Size(390, 24);
            // 
            // DB_TX_DRIVER_BIAS_LIMIT_F2
            // 
            this.DB_TX_DRIVER_BIAS_LIMIT_F2.Caption = "DB TX driver bias limit F2";
            this.DB_TX_DRIVER_BIAS_LIMIT_F2.ID = "DB_TX_DRIVER_BIAS_LIMIT_F2";
            this.DB_TX_DRIVER_BIAS_LIMIT_F2.LabelWidthFactor = 0.6;
            this.DB_TX_DRIVER_BIAS_LIMIT_F2.Location = new System.Drawing.Point(410, 122);
            this.DB_TX_DRIVER_BIAS_LIMIT_F2.Name = "DB_TX_DRIVER_BIAS_LIMIT_F2";
            this.DB_TX_DRIVER_BIAS_LIMIT_F2.NavigatorStream = 0;
            this.DB_TX_DRIVER_BIAS_LIMIT_F2.ReadOnly = false;
            this.DB_TX_DRIVER_BIAS_LIMIT_F2.Size = new System.Drawing.Size(390, 24);
            // 
            // DB_TX_DRIVER_BIAS_LIMIT_F3
            // 
            this.DB_TX_DRIVER_BIAS_LIMIT_F3.Caption = "DB TX driver bias limit F3";
            this.DB_TX_DRIVER_BIAS_LIMIT_F3.ID = "DB_TX_DRIVER_BIAS_LIMIT_F3";
            this.DB_TX_DRIVER_BIAS_LIMIT_F3.LabelWidthFactor = 0.6;
            this.DB_TX_DRIVER_BIAS_LIMIT_F3.Location = new System.Drawing.Point(410, 148);
            this.DB_TX_DRIVER_BIAS_LIMIT_F3.Name = "DB_TX_DRIVER_BIAS_LIMIT_F3";
            this.DB_TX_DRIVER_BIAS_LIMIT_F3.NavigatorStream = 0;
            this.DB_TX_DRIVER_BIAS_LIMIT_F3.ReadOnly = false;
            this.DB_TX_DRIVER_BIAS_LIMIT_F3.Size = new System.Drawing.Size(390, 24);
            // 
            // DB_TX_DRIVER_BIAS_LIMIT_F4
            // 
            this.DB_TX_DRIVER_BIAS_LIMIT_F4.Caption = "DB TX driver bias limit F4";
            this.DB_TX_DRIVER_BIAS_LIMIT_F4.ID = "DB_TX_DRIVER_BIAS_LIMIT_F4";
            this.DB_TX_DRIVER_BIAS_LIMIT_F4.LabelWidthFactor = 0.6;
            this.DB_TX_DRIVER_BIAS_LIMIT_F4.Location = new System.Drawing.Point(410, 174);
            this.DB_TX_DRIVER_BIAS_LIMIT_F4.Name = "DB_TX_DRIVER_BIAS_LIMIT_F4";
            this.DB_TX_DRIVER_BIAS_LIMIT_F4.NavigatorStream = 0;
            this.DB_TX_DRIVER_BIAS_LIMIT_F4.ReadOnly = false;
            this.DB_TX_DRIVER_BIAS_LIMIT_F4.Size = new System.Drawing.Size(390, 24);
            // 
            // DB_TX_DRIVER_BIAS_LIMIT_MAX
            // 
            this.DB_TX_DRIVER_BIAS_LIMIT_MAX.Caption = "DB TX driver bias limit max";
            this.DB_TX_DRIVER_BIAS_LIMIT_MAX.ID = "DB_TX_DRIVER_BIAS_LIMIT_MAX";
            this.DB_TX_DRIVER_BIAS_LIMIT_MAX.LabelWidthFactor = 0.6;
            this.DB_TX_DRIVER_BIAS_LIMIT_MAX.Location = new System.Drawing.Point(410, 200);
            this.DB_TX_DRIVER_BIAS_LIMIT_MAX.Name = "DB_TX_DRIVER_BIAS_LIMIT_MAX";
            this.DB_TX_DRIVER_BIAS_LIMIT_MAX.NavigatorStream = 0;
            this.DB_TX_DRIVER_BIAS_LIMIT_MAX.ReadOnly = false;
            this.DB_TX_DRIVER_BIAS_LIMIT_MAX.Size = new System.Drawing.Size(390, 24);
            // 
            // fraTransmitter
            // 
            this.fraTransmitter.Controls.Add(this.DB_FINAL_BIAS1a);
            this.fraTransmitter.Controls.Add(this.DB_FINAL_BIAS1b);
            this.fraTransmitter.Controls.Add(this.DB_FINAL_BIAS1c);
            this.fraTransmitter.Controls.Add(this.DB_FINAL_BIAS1d);
            this.fraTransmitter.Controls.Add(this.DB_FINAL_BIAS1e);
            this.fraTransmitter.Controls.Add(this.DB_FINAL_BIAS2a);
            this.fraTransmitter.Controls.Add(this.DB_FINAL_BIAS2b);
            this.fraTransmitter.Controls.Add(this.DB_FINAL_BIAS2c);
            this.fraTransmitter.Controls.Add(this.DB_FINAL_BIAS2d);
            this.fraTransmitter.Controls.Add(this.DB_FINAL_BIAS2e);
            this.fraTransmitter.Controls.Add(this.DB_TX_DRIVER_BIAS_LIMIT_F0);
            this.fraTransmitter.Controls.Add(this.DB_TX_DRIVER_BIAS_LIMIT_F1);
            this.fraTransmitter.Controls.Add(this.DB_TX_DRIVER_BIAS_LIMIT_F2);
            this.fraTransmitter.Controls.Add(this.DB_TX_DRIVER_BIAS_LIMIT_F3);
            this.fraTransmitter.Controls.Add(this.DB_TX_DRIVER_BIAS_LIMIT_F4);
            this.fraTransmitter.Controls.Add(this.DB_TX_DRIVER_BIAS_LIMIT_MAX);
            this.fraTransmitter.Location = new System.Drawing.Point(6, 6);
            this.fraTransmitter.Name = "fraTransmitter";
            this.fraTransmitter.Size = new System.Drawing.Size(808, 230);
            this.fraTransmitter.TabStop = false;
            this.fraTransmitter.Text = "Transmitter";
            // 
            // DB_SET_OF_FREQUENCY_CAL_PTSa
            // 
            this.DB_SET_OF_FREQUENCY_CAL_PTSa.Caption = "DB set of frequency cal PT sa";
            this.DB_SET_OF_FREQUENCY_CAL_PTSa.ID = "DB_SET_OF_FREQUENCY_CAL_PTSa";
            this.DB_SET_OF_FREQUENCY_CAL_PTSa.LabelWidthFactor = 0.6;
            this.DB_SET_OF_FREQUENCY_CAL_PTSa.Location = new System.Drawing.Point(8, 18);
            this.DB_SET_OF_FREQUENCY_CAL_PTSa.Name = "DB_SET_OF_FREQUENCY_CAL_PTSa";
            this.DB_SET_OF_FREQUENCY_CAL_PTSa.NavigatorStream = 0;
            this.DB_SET_OF_FREQUENCY_CAL_PTSa.ReadOnly = false;
            this.DB_SET_OF_FREQUENCY_CAL_PTSa.Size = new System.Drawing.Size(390, 24);
            // 
            // DB_SET_OF_FREQUENCY_CAL_PTSb
            // 
            this.DB_SET_OF_FREQUENCY_CAL_PTSb.Caption = "DB set of frequency cal PT sb";
            this.DB_SET_OF_FREQUENCY_CAL_PTSb.ID = "DB_SET_OF_FREQUENCY_CAL_PTSb";
            this.DB_SET_OF_FREQUENCY_CAL_PTSb.LabelWidthFactor = 0.6;
            this.DB_SET_OF_FREQUENCY_CAL_PTSb.Location = new System.Drawing.Point(8, 44);
            this.DB_SET_OF_FREQUENCY_CAL_PTSb.Name = "DB_SET_OF_FREQUENCY_CAL_PTSb";
            this.DB_SET_OF_FREQUENCY_CAL_PTSb.NavigatorStream = 0;
            this.DB_SET_OF_FREQUENCY_CAL_PTSb.ReadOnly = false;
            this.DB_SET_OF_FREQUENCY_CAL_PTSb.Size = new System.Drawing.Size(390, 24);
            // 
            // DB_SET_OF_FREQUENCY_CAL_PTSc
            // 
            this.DB_SET_OF_FREQUENCY_CAL_PTSc.Caption = "DB set of frequency cal PT sc";
            this.DB_SET_OF_FREQUENCY_CAL_PTSc.ID = "DB_SET_OF_FREQUENCY_CAL_PTSc";
            this.DB_SET_OF_FREQUENCY_CAL_PTSc.LabelWidthFactor = 0.6;
            this.DB_SET_OF_FREQUENCY_CAL_PTSc.Location = new System.Drawing.Point(8, 70);
            this.DB_SET_OF_FREQUENCY_CAL_PTSc.Name = "DB_SET_OF_FREQUENCY_CAL_PTSc";
            this.DB_SET_OF_FREQUENCY_CAL_PTSc.NavigatorStream = 0;
            this.DB_SET_OF_FREQUENCY_CAL_PTSc.ReadOnly = false;
            this.DB_SET_OF_FREQUENCY_CAL_PTSc.Size = new System.Drawing.Size(390, 24);
            // 
            // DB_SET_OF_FREQUENCY_CAL_PTSd
            // 
            this.DB_SET_OF_FREQUENCY_CAL_PTSd.Caption = "DB set of frequency cal PT sd";
            this.DB_SET_OF_FREQUENCY_CAL_PTSd.ID = "DB_SET_OF_FREQUENCY_CAL_PTSd";
            this.DB_SET_OF_FREQUENCY_CAL_PTSd.LabelWidthFactor = 0.6;
            this.DB_SET_OF_FREQUENCY_CAL_PTSd.Location = new System.Drawing.Point(8, 96);
            this.DB_SET_OF_FREQUENCY_CAL_PTSd.Name = "DB_SET_OF_FREQUENCY_CAL_PTSd";
            this.DB_SET_OF_FREQUENCY_CAL_PTSd.NavigatorStream = 0;
            this.DB_SET_OF_FREQUENCY_CAL_PTSd.ReadOnly = false;
            this.DB_SET_OF_FREQUENCY_CAL_PTSd.Size = new System.Drawing.Size(390, 24);
            // 
            // DB_SET_OF_FREQUENCY_CAL_PTSe
            // 
            this.DB_SET_OF_FREQUENCY_CAL_PTSe.Caption = "DB set of frequency cal PT se";
            this.DB_SET_OF_FREQUENCY_CAL_PTSe.ID = "DB_SET_OF_FREQUENCY_CAL_PTSe";
            this.DB_SET_OF_FREQUENCY_CAL_PTSe.LabelWidthFactor = 0.6;
            this.DB_SET_OF_FREQUENCY_CAL_PTSe.Location = new System.Drawing.Point(8, 122);
            this.DB_SET_OF_FREQUENCY_CAL_PTSe.Name = "DB_SET_OF_FREQUENCY_CAL_PTSe";
            this.DB_SET_OF_FREQUENCY_CAL_PTSe.NavigatorStream = 0;
            this.DB_SET_OF_FREQUENCY_CAL_PTSe.ReadOnly = false;
            this.DB_SET_OF_FREQUENCY_CAL_PTSe.Size = new System.Drawing.Size(390, 24);
            // 
            // DB_FORWARD_POWER_CAL_PTS_0
            // 
            this.DB_FORWARD_POWER_CAL_PTS_0.Caption = "DB forward power cal pts 0";
            this.DB_FORWARD_POWER_CAL_PTS_0.ID = "DB_FORWARD_POWER_CAL_PTS_0";
            this.DB_FORWARD_POWER_CAL_PTS_0.LabelWidthFactor = 0.6;
            this.DB_FORWARD_POWER_CAL_PTS_0.Location = new System.Drawing.Point(8, 148);
            this.DB_FORWARD_POWER_CAL_PTS_0.Name = "DB_FORWARD_POWER_CAL_PTS_0";
            this.DB_FORWARD_POWER_CAL_PTS_0.NavigatorStream = 0;
            this.DB_FORWARD_POWER_CAL_PTS_0.ReadOnly = false;
            this.DB_FORWARD_POWER_CAL_PTS_0.Size = new System.Drawing.Size(390, 24);
            // 
            // DB_FORWARD_POWER_CAL_PTS_1
            // 
            this.DB_FORWARD_POWER_CAL_PTS_1.Caption = "DB forward power cal pts 1";
            this.DB_FORWARD_POWER_CAL_PTS_1.ID = "DB_FORWARD_POWER_CAL_PTS_1";
            this.DB_FORWARD_POWER_CAL_PTS_1.LabelWidthFactor = 0.6;
            this.DB_FORWARD_POWER_CAL_PTS_1.Location = new System.Drawing.Point(8, 174);
            this.DB_FORWARD_POWER_CAL_PTS_1.Name = "DB_FORWARD_POWER_CAL_PTS_1";
            this.DB_FORWARD_POWER_CAL_PTS_1.NavigatorStream = 0;
            this.DB_FORWARD_POWER_CAL_PTS_1.ReadOnly = false;
            this.DB_FORWARD_POWER_CAL_PTS_1.Size = new System.Drawing.Size(390, 24);
            // 
            // DB_FORWARD_POWER_CAL_PTS_2
            // 
            this.DB_FORWARD_POWER_CAL_PTS_2.Caption = "DB forward power cal pts 2";
            this.DB_FORWARD_POWER_CAL_PTS_2.ID = "DB_FORWARD_POWER_CAL_PTS_2";
            this.DB_FORWARD_POWER_CAL_PTS_2.LabelWidthFactor = 0.6;
            this.DB_FORWARD_POWER_CAL_PTS_2.Location = new System.Drawing.Point(8, 200);
            this.DB_FORWARD_POWER_CAL_PTS_2.Name = "DB_FORWARD_POWER_CAL_PTS_2";
            this.DB_FORWARD_POWER_CAL_PTS_2.NavigatorStream = 0;
            this.DB_FORWARD_POWER_CAL_PTS_2.ReadOnly = false;
            this.DB_FORWARD_POWER_CAL_PTS_2.Size = new System.Drawing.Size(390, 24);
            // 
            // DB_FORWARD_POWER_CAL_PTS_3
            // 
            this.DB_FORWARD_POWER_CAL_PTS_3.Caption = "DB forward power cal pts 3";
            this.DB_FORWARD_POWER_CAL_PTS_3.ID = "DB_FORWARD_POWER_CAL_PTS_3";
            this.DB_FORWARD_POWER_CAL_PTS_3.LabelWidthFactor = 0.6;
            this.DB_FORWARD_POWER_CAL_PTS_3.Location = new System.Drawing.Point(8, 226);
            this.DB_FORWARD_POWER_CAL_PTS_3.Name = "DB_FORWARD_POWER_CAL_PTS_3";
            this.DB_FORWARD_POWER_CAL_PTS_3.NavigatorStream = 0;
            this.DB_FORWARD_POWER_CAL_PTS_3.ReadOnly = false;
            this.DB_FORWARD_POWER_CAL_PTS_3.Size = new System.Drawing.Size(390, 24);
            // 
            // fraPower
            // 
            this.fraPower.Controls.Add(this.DB_SET_OF_FREQUENCY_CAL_PTSa);
            this.fraPower.Controls.Add(this.DB_SET_OF_FREQUENCY_CAL_PTSb);
            this.fraPower.Controls.Add(this.DB_SET_OF_FREQUENCY_CAL_PTSc);
            this.fraPower.Controls.Add(this.DB_SET_OF_FREQUENCY_CAL_PTSd);
            this.fraPower.Controls.Add(this.DB_SET_OF_FREQUENCY_CAL_PTSe);
            this.fraPower.Controls.Add(this.DB_FORWARD_POWER_CAL_PTS_0);
            this.fraPower.Controls.Add(this.DB_FORWARD_POWER_CAL_PTS_1);
            this.fraPower.Controls.Add(this.DB_FORWARD_POWER_CAL_PTS_2);
            this.fraPower.Controls.Add(this.DB_FORWARD_POWER_CAL_PTS_3);
            this.fraPower.Location = new System.Drawing.Point(6, 6);
            this.fraPower.Name = "fraPower";
            this.fraPower.Size = new System.Drawing.Size(406, 256);
            this.fraPower.TabStop = false;
            this.fraPower.Text = "Power";
            // 
            // CAL_TX_TCXO
            // 
            this.CAL_TX_TCXO.Caption = "Cal TX TCXO";
            this.CAL_TX_TCXO.ID = "CAL_TX_TCXO";
            this.CAL_TX_TCXO.LabelWidthFactor = 0.6;
            this.CAL_TX_TCXO.Location = new System.Drawing.Point(8, 18);
            this.CAL_TX_TCXO.Name = "CAL_TX_TCXO";
            this.CAL_TX_TCXO.NavigatorStream = 0;
            this.CAL_TX_TCXO.ReadOnly = false;
            this.CAL_TX_TCXO.Size = new System.Drawing.Size(390, 24);
            // 
            // CAL_RX_TCXO
            // 
            this.CAL_RX_TCXO.Caption = "Cal RX TCXO";
            this.CAL_RX_TCXO.ID = "CAL_RX_TCXO";
            this.CAL_RX_TCXO.LabelWidthFactor = 0.6;
            this.CAL_RX_TCXO.Location = new System.Drawing.Point(8, 44);
            this.CAL_RX_TCXO.Name = "CAL_RX_TCXO";
            this.CAL_RX_TCXO.NavigatorStream = 0;
            this.CAL_RX_TCXO.ReadOnly = false;
            this.CAL_RX_TCXO.Size = new System.Drawing.Size(390, 24);
            // 
            // DB_CALIBRATED_M3_NUMERATOR
            // 
            this.DB_CALIBRATED_M3_NUMERATOR.Caption = "DB calibrated M3 numerator";
            this.DB_CALIBRATED_M3_NUMERATOR.ID = "DB_CALIBRATED_M3_NUMERATOR";
            this.DB_CALIBRATED_M3_NUMERATOR.LabelWidthFactor = 0.6;
            this.DB_CALIBRATED_M3_NUMERATOR.Location = new System.Drawing.Point(8, 70);
            this.DB_CALIBRATED_M3_NUMERATOR.Name = "DB_CALIBRATED_M3_NUMERATOR";
            this.DB_CALIBRATED_M3_NUMERATOR.NavigatorStream = 0;
            this.DB_CALIBRATED_M3_NUMERATOR.ReadOnly = false;
            this.DB_CALIBRATED_M3_NUMERATOR.Size = new System.Drawing.Size(390, 24);
            // 
            // DB_KVCO_SANITY_CHECK_VALS_1
            // 
            this.DB_KVCO_SANITY_CHECK_VALS_1.Caption = "DB KVCO sanity check vals 1";
            this.DB_KVCO_SANITY_CHECK_VALS_1.ID = "DB_KVCO_SANITY_CHECK_VALS_1";
            this.DB_KVCO_SANITY_CHECK_VALS_1.LabelWidthFactor = 0.6;
            this.DB_KVCO_SANITY_CHECK_VALS_1.Location = new System.Drawing.Point(8, 96);
            this.DB_KVCO_SANITY_CHECK_VALS_1.Name = "DB_KVCO_SANITY_CHECK_VALS_1";
            this.DB_KVCO_SANITY_CHECK_VALS_1.NavigatorStream = 0;
            this.DB_KVCO_SANITY_CHECK_VALS_1.ReadOnly = false;
            this.DB_KVCO_SANITY_CHECK_VALS_1.Size = new System.Drawing.Size(390, 24);
            // 
            // DB_KVCO_SANITY_CHECK_VALS_2
            // 
            this.DB_KVCO_SANITY_CHECK_VALS_2.Caption = "DB KVCO sanity check vals 2";
            this.DB_KVCO_SANITY_CHECK_VALS_2.ID = "DB_KVCO_SANITY_CHECK_VALS_2";
            this.DB_KVCO_SANITY_CHECK_VALS_2.LabelWidthFactor = 0.6;
            this.DB_KVCO_SANITY_CHECK_VALS_2.Location = new System.Drawing.Point(8, 122);
            this.DB_KVCO_SANITY_CHECK_VALS_2.Name = "DB_KVCO_SANITY_CHECK_VALS_2";
            this.DB_KVCO_SANITY_CHECK_VALS_2.NavigatorStream = 0;
            this.DB_KVCO_SANITY_CHECK_VALS_2.ReadOnly = false;
            this.DB_KVCO_SANITY_CHECK_VALS_2.Size = new System.Drawing.Size(390, 24);
            // 
            // DB_KVCO_SANITY_CHECK_VALS_3
            // 
            this.DB_KVCO_SANITY_CHECK_VALS_3.Caption = "DB KVCO sanity check vals 3";
            this.DB_KVCO_SANITY_CHECK_VALS_3.ID = "DB_KVCO_SANITY_CHECK_VALS_3";
            this.DB_KVCO_SANITY_CHECK_VALS_3.LabelWidthFactor = 0.6;
            this.DB_KVCO_SANITY_CHECK_VALS_3.Location = new System.Drawing.Point(8, 148);
            this.DB_KVCO_SANITY_CHECK_VALS_3.Name = "DB_KVCO_SANITY_CHECK_VALS_3";
            this.DB_KVCO_SANITY_CHECK_VALS_3.NavigatorStream = 0;
            this.DB_KVCO_SANITY_CHECK_VALS_3.ReadOnly = false;
            this.DB_KVCO_SANITY_CHECK_VALS_3.Size = new System.Drawing.Size(390, 24);
            // 
            // DB_KVCO_SANITY_CHECK_VALS_4
            // 
            this.DB_KVCO_SANITY_CHECK_VALS_4.Caption = "DB KVCO sanity check vals 4";
            this.DB_KVCO_SANITY_CHECK_VALS_4.ID = "DB_KVCO_SANITY_CHECK_VALS_4";
            this.DB_KVCO_SANITY_CHECK_VALS_4.LabelWidthFactor = 0.6;
            this.DB_KVCO_SANITY_CHECK_VALS_4.Location = new System.Drawing.Point(8, 174);
            this.DB_KVCO_SANITY_CHECK_VALS_4.Name = "DB_KVCO_SANITY_CHECK_VALS_4";
            this.DB_KVCO_SANITY_CHECK_VALS_4.NavigatorStream = 0;
            this.DB_KVCO_SANITY_CHECK_VALS_4.ReadOnly = false;
            this.DB_KVCO_SANITY_CHECK_VALS_4.Size = new System.Drawing.Size(390, 24);
            // 
            // DB_KVCO_SANITY_CHECK_VALS_5
            // 
            this.DB_KVCO_SANITY_CHECK_VALS_5.Caption = "DB KVCO sanity check vals 5";
            this.DB_KVCO_SANITY_CHECK_VALS_5.ID = "DB_KVCO_SANITY_CHECK_VALS_5";
            this.DB_KVCO_SANITY_CHECK_VALS_5.LabelWidthFactor = 0.6;
            this.DB_KVCO_SANITY_CHECK_VALS_5.Location = new System.Drawing.Point(8, 200);
            this.DB_KVCO_SANITY_CHECK_VALS_5.Name = "DB_KVCO_SANITY_CHECK_VALS_5";
            this.DB_KVCO_SANITY_CHECK_VALS_5.NavigatorStream = 0;
            this.DB_KVCO_SANITY_CHECK_VALS_5.ReadOnly = false;
            this.DB_KVCO_SANITY_CHECK_VALS_5.Size = new System.Drawing.Size(390, 24);
            // 
            // DB_KVCO_SANITY_CHECK_VALS_6
            // 
            this.DB_KVCO_SANITY_CHECK_VALS_6.Caption = "DB KVCO sanity check vals 6";
            this.DB_KVCO_SANITY_CHECK_VALS_6.ID = "DB_KVCO_SANITY_CHECK_VALS_6";
            this.DB_KVCO_SANITY_CHECK_VALS_6.LabelWidthFactor = 0.6;
            this.DB_KVCO_SANITY_CHECK_VALS_6.Location = new System.Drawing.Point(8, 226);
            this.DB_KVCO_SANITY_CHECK_VALS_6.Name = "DB_KVCO_SANITY_CHECK_VALS_6";
            this.DB_KVCO_SANITY_CHECK_VALS_6.NavigatorStream = 0;
            this.DB_KVCO_SANITY_CHECK_VALS_6.ReadOnly = false;
            this.DB_KVCO_SANITY_CHECK_VALS_6.Size = new System.Drawing.Size(390, 24);
            // 
            // DB_KVCO_SANITY_CHECK_VALS_7
            // 
            this.DB_KVCO_SANITY_CHECK_VALS_7.Caption = "DB KVCO sanity check vals 7";
            this.DB_KVCO_SANITY_CHECK_VALS_7.ID = "DB_KVCO_SANITY_CHECK_VALS_7";
            this.DB_KVCO_SANITY_CHECK_VALS_7.LabelWidthFactor = 0.6;
            this.DB_KVCO_SANITY_CHECK_VALS_7.Location = new System.Drawing.Point(8, 252);
            this.DB_KVCO_SANITY_CHECK_VALS_7.Name = "DB_KVCO_SANITY_CHECK_VALS_7";
            this.DB_KVCO_SANITY_CHECK_VALS_7.NavigatorStream = 0;
            this.DB_KVCO_SANITY_CHECK_VALS_7.ReadOnly = false;
            this.DB_KVCO_SANITY_CHECK_VALS_7.Size = new System.Drawing.Size(390, 24);
            // 
            // DB_KVCO_SANITY_CHECK_VALS_8
            // 
            this.DB_KVCO_SANITY_CHECK_VALS_8.Caption = "DB KVCO sanity check vals 8";
            this.DB_KVCO_SANITY_CHECK_VALS_8.ID = "DB_KVCO_SANITY_CHECK_VALS_8";
            this.DB_KVCO_SANITY_CHECK_VALS_8.LabelWidthFactor = 0.6;
            this.DB_KVCO_SANITY_CHECK_VALS_8.Location = new System.Drawing.Point(8, 278);
            this.DB_KVCO_SANITY_CHECK_VALS_8.Name = "DB_KVCO_SANITY_CHECK_VALS_8";
            this.DB_KVCO_SANITY_CHECK_VALS_8.NavigatorStream = 0;
            this.DB_KVCO_SANITY_CHECK_VALS_8.ReadOnly = false;
            this.DB_KVCO_SANITY_CHECK_VALS_8.Size = new System.Drawing.Size(390, 24);
            // 
            // fraFrequencyGeneration
            // 
            this.fraFrequencyGeneration.Controls.Add(this.CAL_TX_TCXO);
            this.fraFrequencyGeneration.Controls.Add(this.CAL_RX_TCXO);
            this.fraFrequencyGeneration.Controls.Add(this.DB_CALIBRATED_M3_NUMERATOR);
            this.fraFrequencyGeneration.Controls.Add(this.DB_KVCO_SANITY_CHECK_VALS_1);
            this.fraFrequencyGeneration.Controls.Add(this.DB_KVCO_SANITY_CHECK_VALS_2);
            this.fraFrequencyGeneration.Controls.Add(this.DB_KVCO_SANITY_CHECK_VALS_3);
            this.fraFrequencyGeneration.Controls.Add(this.DB_KVCO_SANITY_CHECK_VALS_4);
            this.fraFrequencyGeneration.Controls.Add(this.DB_KVCO_SANITY_CHECK_VALS_5);
            this.fraFrequencyGeneration.Controls.Add(this.DB_KVCO_SANITY_CHECK_VALS_6);
            this.fraFrequencyGeneration.Controls.Add(this.DB_KVCO_SANITY_CHECK_VALS_7);
            this.fraFrequencyGeneration.Controls.Add(this.DB_KVCO_SANITY_CHECK_VALS_8);
            this.fraFrequencyGeneration.Location = new System.Drawing.Point(6, 6);
            this.fraFrequencyGeneration.Name = "fraFrequencyGeneration";
            this.fraFrequencyGeneration.Size = new System.Drawing.Size(406, 308);
            this.fraFrequencyGeneration.TabStop = false;
            this.fraFrequencyGeneration.Text = "Frequency generation";
            // 
            // DB_MUTE_NOISE_CAL_PTS_a
            // 
            this.DB_MUTE_NOISE_CAL_PTS_a.Caption = "DB mute noise cal pts a";
            this.DB_MUTE_NOISE_CAL_PTS_a.ID = "DB_MUTE_NOISE_CAL_PTS_a";
            this.DB_MUTE_NOISE_CAL_PTS_a.LabelWidthFactor = 0.6;
            this.DB_MUTE_NOISE_CAL_PTS_a.Location = new System.Drawing.Point(8, 18);
            this.DB_MUTE_NOISE_CAL_PTS_a.Name = "DB_MUTE_NOISE_CAL_PTS_a";
            this.DB_MUTE_NOISE_CAL_PTS_a.NavigatorStream = 0;
            this.DB_MUTE_NOISE_CAL_PTS_a.ReadOnly = false;
            this.DB_MUTE_NOISE_CAL_PTS_a.Size = new System.Drawing.Size(390, 24);
            // 
            // DB_MUTE_NOISE_CAL_PTS_b
            // 
            this.DB_MUTE_NOISE_CAL_PTS_b.Caption = "DB mute noise cal pts b";
            this.DB_MUTE_NOISE_CAL_PTS_b.ID = "DB_MUTE_NOISE_CAL_PTS_b";
            this.DB_MUTE_NOISE_CAL_PTS_b.LabelWidthFactor = 0.6;
            this.DB_MUTE_NOISE_CAL_PTS_b.Location = new System.Drawing.Point(8, 44);
            this.DB_MUTE_NOISE_CAL_PTS_b.Name = "DB_MUTE_NOISE_CAL_PTS_b";
            this.DB_MUTE_NOISE_CAL_PTS_b.NavigatorStream = 0;
            this.DB_MUTE_NOISE_CAL_PTS_b.ReadOnly = false;
            this.DB_MUTE_NOISE_CAL_PTS_b.Size = new System.Drawing.Size(390, 24);
            // 
            // DB_MUTE_NOISE_CAL_PTS_c
            // 
            this.DB_MUTE_NOISE_CAL_PTS_c.Caption = "DB mute noise cal pts c";
            this.DB_MUTE_NOISE_CAL_PTS_c.ID = "DB_MUTE_NOISE_CAL_PTS_c";
            this.DB_MUTE_NOISE_CAL_PTS_c.LabelWidthFactor = 0.6;
            this.DB_MUTE_NOISE_CAL_PTS_c.Location = new System.Drawing.Point(8, 70);
            this.DB_MUTE_NOISE_CAL_PTS_c.Name = "DB_MUTE_NOISE_CAL_PTS_c";
            this.DB_MUTE_NOISE_CAL_PTS_c.NavigatorStream = 0;
            this.DB_MUTE_NOISE_CAL_PTS_c.ReadOnly = false;
            this.DB_MUTE_NOISE_CAL_PTS_c.Size = new System.Drawing.Size(390, 24);
            // 
            // DB_MUTE_NOISE_CAL_PTS_d
            // 
            this.DB_MUTE_NOISE_CAL_PTS_d.Caption = "DB mute noise cal pts d";
            this.DB_MUTE_NOISE_CAL_PTS_d.ID = "DB_MUTE_NOISE_CAL_PTS_d";
            this.DB_MUTE_NOISE_CAL_PTS_d.LabelWidthFactor = 0.6;
            this.DB_MUTE_NOISE_CAL_PTS_d.Location = new System.Drawing.Point(8, 96);
            this.DB_MUTE_NOISE_CAL_PTS_d.Name = "DB_MUTE_NOISE_CAL_PTS_d";
            this.DB_MUTE_NOISE_CAL_PTS_d.NavigatorStream = 0;
            this.DB_MUTE_NOISE_CAL_PTS_d.ReadOnly = false;
            this.DB_MUTE_NOISE_CAL_PTS_d.Size = new System.Drawing.Size(390, 24);
            // 
            // DB_MUTE_NOISE_CAL_PTS_e
            // 
            this.DB_MUTE_NOISE_CAL_PTS_e.Caption = "DB mute noise cal pts e";
            this.DB_MUTE_NOISE_CAL_PTS_e.ID = "DB_MUTE_NOISE_CAL_PTS_e";
            this.DB_MUTE_NOISE_CAL_PTS_e.LabelWidthFactor = 0.6;
            this.DB_MUTE_NOISE_CAL_PTS_e.Location = new System.Drawing.Point(8, 122);
            this.DB_MUTE_NOISE_CAL_PTS_e.Name = "DB_MUTE_NOISE_CAL_PTS_e";
            this.DB_MUTE_NOISE_CAL_PTS_e.NavigatorStream = 0;
            this.DB_MUTE_NOISE_CAL_PTS_e.ReadOnly = false;
            this.DB_MUTE_NOISE_CAL_PTS_e.Size = new System.Drawing.Size(390, 24);
            // 
            // DB_MUTE_NOISE_CAL_PTS_f
            // 
            this.DB_MUTE_NOISE_CAL_PTS_f.Caption = "DB mute noise cal pts f";
            this.DB_MUTE_NOISE_CAL_PTS_f.ID = "DB_MUTE_NOISE_CAL_PTS_f";
            this.DB_MUTE_NOISE_CAL_PTS_f.LabelWidthFactor = 0.6;
            this.DB_MUTE_NOISE_CAL_PTS_f.Location = new System.Drawing.Point(8, 148);
            this.DB_MUTE_NOISE_CAL_PTS_f.Name = "DB_MUTE_NOISE_CAL_PTS_f";
            this.DB_MUTE_NOISE_CAL_PTS_f.NavigatorStream = 0;
            this.DB_MUTE_NOISE_CAL_PTS_f.ReadOnly = false;
            this.DB_MUTE_NOISE_CAL_PTS_f.Size = new System.Drawing.Size(390, 24);
            // 
            // SQUELCH_HISTERESIS_NARROW_BAND
            // 
            this.SQUELCH_HISTERESIS_NARROW_BAND.Caption = "Squelch histeresis narrow band";
            this.SQUELCH_HISTERESIS_NARROW_BAND.ID = "SQUELCH_HISTERESIS_NARROW_BAND";
            this.SQUELCH_HISTERESIS_NARROW_BAND.LabelWidthFactor = 0.6;
            this.SQUELCH_HISTERESIS_NARROW_BAND.Location = new System.Drawing.Point(8, 174);
            this.SQUELCH_HISTERESIS_NARROW_BAND.Name = "SQUELCH_HISTERESIS_NARROW_BAND";
            this.SQUELCH_HISTERESIS_NARROW_BAND.NavigatorStream = 0;
            this.SQUELCH_HISTERESIS_NARROW_BAND.ReadOnly = false;
            this.SQUELCH_HISTERESIS_NARROW_BAND.Size = new System.Drawing.Size(390, 24);
            // 
            // SQUELCH_HISTERESIS_MEDIUM_BAND
            // 
            this.SQUELCH_HISTERESIS_MEDIUM_BAND.Caption = "Squelch histeresis medium band";
            this.SQUELCH_HISTERESIS_MEDIUM_BAND.ID = "SQUELCH_HISTERESIS_MEDIUM_BAND";
            this.SQUELCH_HISTERESIS_MEDIUM_BAND.LabelWidthFactor = 0.6;
            this.SQUELCH_HISTERESIS_MEDIUM_BAND.Location = new System.Drawing.Point(8, 200);
            this.SQUELCH_HISTERESIS_MEDIUM_BAND.Name = "SQUELCH_HISTERESIS_MEDIUM_BAND";
            this.SQUELCH_HISTERESIS_MEDIUM_BAND.NavigatorStream = 0;
            this.SQUELCH_HISTERESIS_MEDIUM_BAND.ReadOnly = false;
            this.SQUELCH_HISTERESIS_MEDIUM_BAND.Size = new System.Drawing.Size(390, 24);
            // 
            // SQUELCH_HISTERESIS_WIDE_BAND
            // 
            this.SQUELCH_HISTERESIS_WIDE_BAND.Caption = "Squelch histeresis WIDE band";
            this.SQUELCH_HISTERESIS_WIDE_BAND.ID = "SQUELCH_HISTERESIS_WIDE_BAND";
            this.SQUELCH_HISTERESIS_WIDE_BAND.LabelWidthFactor = 0.6;
            this.SQUELCH_HISTERESIS_WIDE_BAND.Location = new System.Drawing.Point(8, 226);
            this.SQUELCH_HISTERESIS_WIDE_BAND.Name = "SQUELCH_HISTERESIS_WIDE_BAND";
            this.SQUELCH_HISTERESIS_WIDE_BAND.NavigatorStream = 0;
            this.SQUELCH_HISTERESIS_WIDE_BAND.ReadOnly = false;
            this.SQUELCH_HISTERESIS_WIDE_BAND.Size = new System.Drawing.Size(390, 24);
            // 
            // fraReceiver
            // 
            this.fraReceiver.Controls.Add(this.DB_MUTE_NOISE_CAL_PTS_a);
            this.fraReceiver.Controls.Add(this.DB_MUTE_NOISE_CAL_PTS_b);
            this.fraReceiver.Controls.Add(this.DB_MUTE_NOISE_CAL_PTS_c);
            this.fraReceiver.Controls.Add(this.DB_MUTE_NOISE_CAL_PTS_d);
            this.fraReceiver.Controls.Add(this.DB_MUTE_NOISE_CAL_PTS_e);
            this.fraReceiver.Controls.Add(this.DB_MUTE_NOISE_CAL_PTS_f);
            this.fraReceiver.Controls.Add(this.SQUELCH_HISTERESIS_NARROW_BAND);
            this.fraReceiver.Controls.Add(this.SQUELCH_HISTERESIS_MEDIUM_BAND);
            this.fraReceiver.Controls.Add(this.SQUELCH_HISTERESIS_WIDE_BAND);
            this.fraReceiver.Location = new System.Drawing.Point(6, 6);
            this.fraReceiver.Name = "fraReceiver";
            this.fraReceiver.Size = new System.Drawing.Size(406, 256);
            this.fraReceiver.TabStop = false;
            this.fraReceiver.Text = "Receiver";
            // 
            // TabPage0
            // 
            this.TabPage0.Controls.Add(this.fraTransmitter);
            this.TabPage0.Location = new System.Drawing.Point(4, 22);
            this.TabPage0.Name = "TabPage0";
            this.TabPage0.Size = new System.Drawing.Size(832, 348);
            this.TabPage0.Text = "Transmitter";
            // 
            // TabPage1
            // 
            this.TabPage1.Controls.Add(this.fraPower);
            this.TabPage1.Location = new System.Drawing.Point(4, 22);
            this.TabPage1.Name = "TabPage1";
            this.TabPage1.Size = new System.Drawing.Size(832, 348);
            this.TabPage1.Text = "Power";
            // 
            // TabPage2
            // 
            this.TabPage2.Controls.Add(this.fraFrequencyGeneration);
            this.TabPage2.Location = new System.Drawing.Point(4, 22);
            this.TabPage2.Name = "TabPage2";
            this.TabPage2.Size = new System.Drawing.Size(832, 348);
            this.TabPage2.Text = "Frequency generation";
            // 
            // TabPage3
            // 
            this.TabPage3.Controls.Add(this.fraReceiver);
            this.TabPage3.Location = new System.Drawing.Point(4, 22);
            this.TabPage3.Name = "TabPage3";
            this.TabPage3.Size = new System.Drawing.Size(832, 348);
            this.TabPage3.Text = "Receiver";
            // 
            // TabControl1
            // 
            this.TabControl1.Controls.Add(this.TabPage0);
            this.TabControl1.Controls.Add(this.TabPage1);
            this.TabControl1.Controls.Add(this.TabPage2);
            this.TabControl1.Controls.Add(this.TabPage3);
            this.TabControl1.Location = new System.Drawing.Point(8, 6);
            this.TabControl1.Name = "TabControl1";
            this.TabControl1.SelectedIndex = 0;
            this.TabControl1.Size = new System.Drawing.Size(840, 378);
            // 
            // usrctlCalData
            // 
            this.Controls.Add(this.TabControl1);
            this.AutoScroll = true;
            this.Name = "usrctlCalData";
            this.Size = new System.Drawing.Size(848, 394);
            this.Controls.SetChildIndex(this.TabControl1, 0);
            this.fraReceiver.ResumeLayout(false);
            this.TabPage3.ResumeLayout(false);
            this.fraFrequencyGeneration.ResumeLayout(false);
            this.TabPage2.ResumeLayout(false);
            this.fraPower.ResumeLayout(false);
            this.TabPage1.ResumeLayout(false);
            this.fraTransmitter.ResumeLayout(false);
            this.TabPage0.ResumeLayout(false);
            this.TabControl1.ResumeLayout(false);
            this.ResumeLayout(false);
        }
    }
}
