using System.Diagnostics;
using System.Windows.Forms;

namespace UI
{
    /// <summary>
    /// The variable calibration parameters page: the mode-specific values that the tier's
    /// field-enabled handler leaves editable in factory mode only.
    /// </summary>
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    internal class usrctlCalVariableParams : XPAUserControlBase
    {
        [DebuggerNonUserCode()]
        public usrctlCalVariableParams()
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
        private fldTextField CAL_RX_FE_TUNE_CAL_FREQ_PTS;
        private fldTextField CAL_RX_FE_TUNE_BPFSETTINGS;
        private fldTextField CAL_RSSI_CAL_FREQUENCY_PTS;
        private fldTextField CAL_RSSI_DELTA_GAIN_VALUES;
        private fldTextField CAL_AGC_VOLTAGE_CAL_PTS;
        private fldTextField CAL_AGC_DELTA_GAIN_VALUES;
        private fldTextField CAL_MUTE_NOISE_READINGS;
        private fldFrame fraReceiver;
        private fldTextField DB_TX_POWER_CONTROL_VS_FREQ_0;
        private fldTextField DB_TX_POWER_CONTROL_VS_FREQ_1;
        private fldTextField DB_TX_POWER_CONTROL_VS_FREQ_2;
        private fldTextField DB_TX_POWER_CONTROL_VS_FREQ_3;
        private fldTextField DB_TX_POWER_CONTROL_VS_FREQ_4;
        private fldTextField DB_TX_TEMP_THRESHOLDS_0;
        private fldTextField DB_TX_TEMP_THRESHOLDS_1;
        private fldTextField DB_TX_TEMP_THRESHOLDS_2;
        private fldTextField DB_TX_TEMP_THRESHOLDS_3;
        private fldTextField DB_REVERSE_POWER_VSWR;
        private fldFrame fraTransmitter;

        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            this.CAL_RX_FE_TUNE_CAL_FREQ_PTS = new fldTextField();
            this.CAL_RX_FE_TUNE_BPFSETTINGS = new fldTextField();
            this.CAL_RSSI_CAL_FREQUENCY_PTS = new fldTextField();
            this.CAL_RSSI_DELTA_GAIN_VALUES = new fldTextField();
            this.CAL_AGC_VOLTAGE_CAL_PTS = new fldTextField();
            this.CAL_AGC_DELTA_GAIN_VALUES = new fldTextField();
            this.CAL_MUTE_NOISE_READINGS = new fldTextField();
            this.fraReceiver = new fldFrame();
            this.DB_TX_POWER_CONTROL_VS_FREQ_0 = new fldTextField();
            this.DB_TX_POWER_CONTROL_VS_FREQ_1 = new fldTextField();
            this.DB_TX_POWER_CONTROL_VS_FREQ_2 = new fldTextField();
            this.DB_TX_POWER_CONTROL_VS_FREQ_3 = new fldTextField();
            this.DB_TX_POWER_CONTROL_VS_FREQ_4 = new fldTextField();
            this.DB_TX_TEMP_THRESHOLDS_0 = new fldTextField();
            this.DB_TX_TEMP_THRESHOLDS_1 = new fldTextField();
            this.DB_TX_TEMP_THRESHOLDS_2 = new fldTextField();
            this.DB_TX_TEMP_THRESHOLDS_3 = new fldTextField();
            this.DB_REVERSE_POWER_VSWR = new fldTextField();
            this.fraTransmitter = new fldFrame();
            this.fraReceiver.SuspendLayout();
            this.fraTransmitter.SuspendLayout();
            this.SuspendLayout();
            // 
            // CAL_RX_FE_TUNE_CAL_FREQ_PTS
            // 
            this.CAL_RX_FE_TUNE_CAL_FREQ_PTS.Caption = "Cal RX FE TUNE cal freq pts";
            this.CAL_RX_FE_TUNE_CAL_FREQ_PTS.ID = "CAL_RX_FE_TUNE_CAL_FREQ_PTS";
            this.CAL_RX_FE_TUNE_CAL_FREQ_PTS.LabelWidthFactor = 0.6;
            this.CAL_RX_FE_TUNE_CAL_FREQ_PTS.Location = new System.Drawing.Point(8, 18);
            this.CAL_RX_FE_TUNE_CAL_FREQ_PTS.Name = "CAL_RX_FE_TUNE_CAL_FREQ_PTS";
            this.CAL_RX_FE_TUNE_CAL_FREQ_PTS.NavigatorStream = 0;
            this.CAL_RX_FE_TUNE_CAL_FREQ_PTS.ReadOnly = false;
            this.CAL_RX_FE_TUNE_CAL_FREQ_PTS.Size = new System.Drawing.Size(346, 24);
            // 
            // CAL_RX_FE_TUNE_BPFSETTINGS
            // 
            this.CAL_RX_FE_TUNE_BPFSETTINGS.Caption = "Cal RX FE TUNE bpfsettings";
            this.CAL_RX_FE_TUNE_BPFSETTINGS.ID = "CAL_RX_FE_TUNE_BPFSETTINGS";
            this.CAL_RX_FE_TUNE_BPFSETTINGS.LabelWidthFactor = 0.6;
            this.CAL_RX_FE_TUNE_BPFSETTINGS.Location = new System.Drawing.Point(8, 44);
            this.CAL_RX_FE_TUNE_BPFSETTINGS.Name = "CAL_RX_FE_TUNE_BPFSETTINGS";
            this.CAL_RX_FE_TUNE_BPFSETTINGS.NavigatorStream = 0;
            this.CAL_RX_FE_TUNE_BPFSETTINGS.ReadOnly = false;
            this.CAL_RX_FE_TUNE_BPFSETTINGS.Size = new System.Drawing.Size(346, 24);
            // 
            // CAL_RSSI_CAL_FREQUENCY_PTS
            // 
            this.CAL_RSSI_CAL_FREQUENCY_PTS.Caption = "Cal RSSI cal frequency pts";
            this.CAL_RSSI_CAL_FREQUENCY_PTS.ID = "CAL_RSSI_CAL_FREQUENCY_PTS";
            this.CAL_RSSI_CAL_FREQUENCY_PTS.LabelWidthFactor = 0.6;
            this.CAL_RSSI_CAL_FREQUENCY_PTS.Location = new System.Drawing.Point(8, 70);
            this.CAL_RSSI_CAL_FREQUENCY_PTS.Name = "CAL_RSSI_CAL_FREQUENCY_PTS";
            this.CAL_RSSI_CAL_FREQUENCY_PTS.NavigatorStream = 0;
            this.CAL_RSSI_CAL_FREQUENCY_PTS.ReadOnly = false;
            this.CAL_RSSI_CAL_FREQUENCY_PTS.Size = new System.Drawing.Size(346, 24);
            // 
            // CAL_RSSI_DELTA_GAIN_VALUES
            // 
            this.CAL_RSSI_DELTA_GAIN_VALUES.Caption = "Cal RSSI delta gain values";
            this.CAL_RSSI_DELTA_GAIN_VALUES.ID = "CAL_RSSI_DELTA_GAIN_VALUES";
            this.CAL_RSSI_DELTA_GAIN_VALUES.LabelWidthFactor = 0.6;
            this.CAL_RSSI_DELTA_GAIN_VALUES.Location = new System.Drawing.Point(8, 96);
            this.CAL_RSSI_DELTA_GAIN_VALUES.Name = "CAL_RSSI_DELTA_GAIN_VALUES";
            this.CAL_RSSI_DELTA_GAIN_VALUES.NavigatorStream = 0;
            this.CAL_RSSI_DELTA_GAIN_VALUES.ReadOnly = false;
            this.CAL_RSSI_DELTA_GAIN_VALUES.Size = new System.Drawing.Size(346, 24);
            // 
            // CAL_AGC_VOLTAGE_CAL_PTS
            // 
            this.CAL_AGC_VOLTAGE_CAL_PTS.Caption = "Cal AGC voltage cal pts";
            this.CAL_AGC_VOLTAGE_CAL_PTS.ID = "CAL_AGC_VOLTAGE_CAL_PTS";
            this.CAL_AGC_VOLTAGE_CAL_PTS.LabelWidthFactor = 0.6;
            this.CAL_AGC_VOLTAGE_CAL_PTS.Location = new System.Drawing.Point(8, 122);
            this.CAL_AGC_VOLTAGE_CAL_PTS.Name = "CAL_AGC_VOLTAGE_CAL_PTS";
            this.CAL_AGC_VOLTAGE_CAL_PTS.NavigatorStream = 0;
            this.CAL_AGC_VOLTAGE_CAL_PTS.ReadOnly = false;
            this.CAL_AGC_VOLTAGE_CAL_PTS.Size = new System.Drawing.Size(346, 24);
            // 
            // CAL_AGC_DELTA_GAIN_VALUES
            // 
            this.CAL_AGC_DELTA_GAIN_VALUES.Caption = "Cal AGC delta gain values";
            this.CAL_AGC_DELTA_GAIN_VALUES.ID = "CAL_AGC_DELTA_GAIN_VALUES";
            this.CAL_AGC_DELTA_GAIN_VALUES.LabelWidthFactor = 0.6;
            this.CAL_AGC_DELTA_GAIN_VALUES.Location = new System.Drawing.Point(8, 148);
            this.CAL_AGC_DELTA_GAIN_VALUES.Name = "CAL_AGC_DELTA_GAIN_VALUES";
            this.CAL_AGC_DELTA_GAIN_VALUES.NavigatorStream = 0;
            this.CAL_AGC_DELTA_GAIN_VALUES.ReadOnly = false;
            this.CAL_AGC_DELTA_GAIN_VALUES.Size = new System.Drawing.Size(346, 24);
            // 
            // CAL_MUTE_NOISE_READINGS
            // 
            this.CAL_MUTE_NOISE_READINGS.Caption = "Cal mute noise readings";
            this.CAL_MUTE_NOISE_READINGS.ID = "CAL_MUTE_NOISE_READINGS";
            this.CAL_MUTE_NOISE_READINGS.LabelWidthFactor = 0.6;
            this.CAL_MUTE_NOISE_READINGS.Location = new System.Drawing.Point(8, 174);
            this.CAL_MUTE_NOISE_READINGS.Name = "CAL_MUTE_NOISE_READINGS";
            this.CAL_MUTE_NOISE_READINGS.NavigatorStream = 0;
            this.CAL_MUTE_NOISE_READINGS.ReadOnly = false;
            this.CAL_MUTE_NOISE_READINGS.Size = new System.Drawing.Size(346, 24);
            // 
            // fraReceiver
            // 
            this.fraReceiver.Controls.Add(this.CAL_RX_FE_TUNE_CAL_FREQ_PTS);
            this.fraReceiver.Controls.Add(this.CAL_RX_FE_TUNE_BPFSETTINGS);
            this.fraReceiver.Controls.Add(this.CAL_RSSI_CAL_FREQUENCY_PTS);
            this.fraReceiver.Controls.Add(this.CAL_RSSI_DELTA_GAIN_VALUES);
            this.fraReceiver.Controls.Add(this.CAL_AGC_VOLTAGE_CAL_PTS);
            this.fraReceiver.Controls.Add(this.CAL_AGC_DELTA_GAIN_VALUES);
            this.fraReceiver.Controls.Add(this.CAL_MUTE_NOISE_READINGS);
            this.fraReceiver.Location = new System.Drawing.Point(8, 6);
            this.fraReceiver.Name = "fraReceiver";
            this.fraReceiver.Size = new System.Drawing.Size(362, 206);
            this.fraReceiver.TabStop = false;
            this.fraReceiver.Text = "Receiver";
            // 
            // DB_TX_POWER_CONTROL_VS_FREQ_0
            // 
            this.DB_TX_POWER_CONTROL_VS_FREQ_0.Caption = "DB TX power control VS freq 0";
            this.DB_TX_POWER_CONTROL_VS_FREQ_0.ID = "DB_TX_POWER_CONTROL_VS_FREQ_0";
            this.DB_TX_POWER_CONTROL_VS_FREQ_0.LabelWidthFactor = 0.6;
            this.DB_TX_POWER_CONTROL_VS_FREQ_0.Location = new System.Drawing.Point(8, 18);
            this.DB_TX_POWER_CONTROL_VS_FREQ_0.Name = "DB_TX_POWER_CONTROL_VS_FREQ_0";
            this.DB_TX_POWER_CONTROL_VS_FREQ_0.NavigatorStream = 0;
            this.DB_TX_POWER_CONTROL_VS_FREQ_0.ReadOnly = false;
            this.DB_TX_POWER_CONTROL_VS_FREQ_0.Size = new System.Drawing.Size(346, 24);
            // 
            // DB_TX_POWER_CONTROL_VS_FREQ_1
            // 
            this.DB_TX_POWER_CONTROL_VS_FREQ_1.Caption = "DB TX power control VS freq 1";
            this.DB_TX_POWER_CONTROL_VS_FREQ_1.ID = "DB_TX_POWER_CONTROL_VS_FREQ_1";
            this.DB_TX_POWER_CONTROL_VS_FREQ_1.LabelWidthFactor = 0.6;
            this.DB_TX_POWER_CONTROL_VS_FREQ_1.Location = new System.Drawing.Point(8, 44);
            this.DB_TX_POWER_CONTROL_VS_FREQ_1.Name = "DB_TX_POWER_CONTROL_VS_FREQ_1";
            this.DB_TX_POWER_CONTROL_VS_FREQ_1.NavigatorStream = 0;
            this.DB_TX_POWER_CONTROL_VS_FREQ_1.ReadOnly = false;
            this.DB_TX_POWER_CONTROL_VS_FREQ_1.Size = new System.Drawing.Size(346, 24);
            // 
            // DB_TX_POWER_CONTROL_VS_FREQ_2
            // 
            this.DB_TX_POWER_CONTROL_VS_FREQ_2.Caption = "DB TX power control VS freq 2";
            this.DB_TX_POWER_CONTROL_VS_FREQ_2.ID = "DB_TX_POWER_CONTROL_VS_FREQ_2";
            this.DB_TX_POWER_CONTROL_VS_FREQ_2.LabelWidthFactor = 0.6;
            this.DB_TX_POWER_CONTROL_VS_FREQ_2.Location = new System.Drawing.Point(8, 70);
            this.DB_TX_POWER_CONTROL_VS_FREQ_2.Name = "DB_TX_POWER_CONTROL_VS_FREQ_2";
            this.DB_TX_POWER_CONTROL_VS_FREQ_2.NavigatorStream = 0;
            this.DB_TX_POWER_CONTROL_VS_FREQ_2.ReadOnly = false;
            this.DB_TX_POWER_CONTROL_VS_FREQ_2.Size = new System.Drawing.Size(346, 24);
            // 
            // DB_TX_POWER_CONTROL_VS_FREQ_3
            // 
            this.DB_TX_POWER_CONTROL_VS_FREQ_3.Caption = "DB TX power control VS freq 3";
            this.DB_TX_POWER_CONTROL_VS_FREQ_3.ID = "DB_TX_POWER_CONTROL_VS_FREQ_3";
            this.DB_TX_POWER_CONTROL_VS_FREQ_3.LabelWidthFactor = 0.6;
            this.DB_TX_POWER_CONTROL_VS_FREQ_3.Location = new System.Drawing.Point(8, 96);
            this.DB_TX_POWER_CONTROL_VS_FREQ_3.Name = "DB_TX_POWER_CONTROL_VS_FREQ_3";
            this.DB_TX_POWER_CONTROL_VS_FREQ_3.NavigatorStream = 0;
            this.DB_TX_POWER_CONTROL_VS_FREQ_3.ReadOnly = false;
            this.DB_TX_POWER_CONTROL_VS_FREQ_3.Size = new System.Drawing.Size(346, 24);
            // 
            // DB_TX_POWER_CONTROL_VS_FREQ_4
            // 
            this.DB_TX_POWER_CONTROL_VS_FREQ_4.Caption = "DB TX power control VS freq 4";
            this.DB_TX_POWER_CONTROL_VS_FREQ_4.ID = "DB_TX_POWER_CONTROL_VS_FREQ_4";
            this.DB_TX_POWER_CONTROL_VS_FREQ_4.LabelWidthFactor = 0.6;
            this.DB_TX_POWER_CONTROL_VS_FREQ_4.Location = new System.Drawing.Point(8, 122);
            this.DB_TX_POWER_CONTROL_VS_FREQ_4.Name = "DB_TX_POWER_CONTROL_VS_FREQ_4";
            this.DB_TX_POWER_CONTROL_VS_FREQ_4.NavigatorStream = 0;
            this.DB_TX_POWER_CONTROL_VS_FREQ_4.ReadOnly = false;
            this.DB_TX_POWER_CONTROL_VS_FREQ_4.Size = new System.Drawing.Size(346, 24);
            // 
            // DB_TX_TEMP_THRESHOLDS_0
            // 
            this.DB_TX_TEMP_THRESHOLDS_0.Caption = "DB TX TEMP thresholds 0";
            this.DB_TX_TEMP_THRESHOLDS_0.ID = "DB_TX_TEMP_THRESHOLDS_0";
            this.DB_TX_TEMP_THRESHOLDS_0.LabelWidthFactor = 0.6;
            this.DB_TX_TEMP_THRESHOLDS_0.Location = new System.Drawing.Point(8, 148);
            this.DB_TX_TEMP_THRESHOLDS_0.Name = "DB_TX_TEMP_THRESHOLDS_0";
            this.DB_TX_TEMP_THRESHOLDS_0.NavigatorStream = 0;
            this.DB_TX_TEMP_THRESHOLDS_0.ReadOnly = false;
            this.DB_TX_TEMP_THRESHOLDS_0.Size = new System.Drawing.Size(346, 24);
            // 
            // DB_TX_TEMP_THRESHOLDS_1
            // 
            this.DB_TX_TEMP_THRESHOLDS_1.Caption = "DB TX TEMP thresholds 1";
            this.DB_TX_TEMP_THRESHOLDS_1.ID = "DB_TX_TEMP_THRESHOLDS_1";
            this.DB_TX_TEMP_THRESHOLDS_1.LabelWidthFactor = 0.6;
            this.DB_TX_TEMP_THRESHOLDS_1.Location = new System.Drawing.Point(8, 174);
            this.DB_TX_TEMP_THRESHOLDS_1.Name = "DB_TX_TEMP_THRESHOLDS_1";
            this.DB_TX_TEMP_THRESHOLDS_1.NavigatorStream = 0;
            this.DB_TX_TEMP_THRESHOLDS_1.ReadOnly = false;
            this.DB_TX_TEMP_THRESHOLDS_1.Size = new System.Drawing.Size(346, 24);
            // 
            // DB_TX_TEMP_THRESHOLDS_2
            // 
            this.DB_TX_TEMP_THRESHOLDS_2.Caption = "DB TX TEMP thresholds 2";
            this.DB_TX_TEMP_THRESHOLDS_2.ID = "DB_TX_TEMP_THRESHOLDS_2";
            this.DB_TX_TEMP_THRESHOLDS_2.LabelWidthFactor = 0.6;
            this.DB_TX_TEMP_THRESHOLDS_2.Location = new System.Drawing.Point(8, 200);
            this.DB_TX_TEMP_THRESHOLDS_2.Name = "DB_TX_TEMP_THRESHOLDS_2";
            this.DB_TX_TEMP_THRESHOLDS_2.NavigatorStream = 0;
            this.DB_TX_TEMP_THRESHOLDS_2.ReadOnly = false;
            this.DB_TX_TEMP_THRESHOLDS_2.Size = new System.Drawing.Size(346, 24);
            // 
            // DB_TX_TEMP_THRESHOLDS_3
            // 
            this.DB_TX_TEMP_THRESHOLDS_3.Caption = "DB TX TEMP thresholds 3";
            this.DB_TX_TEMP_THRESHOLDS_3.ID = "DB_TX_TEMP_THRESHOLDS_3";
            this.DB_TX_TEMP_THRESHOLDS_3.LabelWidthFactor = 0.6;
            this.DB_TX_TEMP_THRESHOLDS_3.Location = new System.Drawing.Point(8, 226);
            this.DB_TX_TEMP_THRESHOLDS_3.Name = "DB_TX_TEMP_THRESHOLDS_3";
            this.DB_TX_TEMP_THRESHOLDS_3.NavigatorStream = 0;
            this.DB_TX_TEMP_THRESHOLDS_3.ReadOnly = false;
            this.DB_TX_TEMP_THRESHOLDS_3.Size = new System.Drawing.Size(346, 24);
            // 
            // DB_REVERSE_POWER_VSWR
            // 
            this.DB_REVERSE_POWER_VSWR.Caption = "DB reverse power VSWR";
            this.DB_REVERSE_POWER_VSWR.ID = "DB_REVERSE_POWER_VSWR";
            this.DB_REVERSE_POWER_VSWR.LabelWidthFactor = 0.6;
            this.DB_REVERSE_POWER_VSWR.Location = new System.Drawing.Point(8, 252);
            this.DB_REVERSE_POWER_VSWR.Name = "DB_REVERSE_POWER_VSWR";
            this.DB_REVERSE_POWER_VSWR.NavigatorStream = 0;
            this.DB_REVERSE_POWER_VSWR.ReadOnly = false;
            this.DB_REVERSE_POWER_VSWR.Size = new System.Drawing.Size(346, 24);
            // 
            // fraTransmitter
            // 
            this.fraTransmitter.Controls.Add(this.DB_TX_POWER_CONTROL_VS_FREQ_0);
            this.fraTransmitter.Controls.Add(this.DB_TX_POWER_CONTROL_VS_FREQ_1);
            this.fraTransmitter.Controls.Add(this.DB_TX_POWER_CONTROL_VS_FREQ_2);
            this.fraTransmitter.Controls.Add(this.DB_TX_POWER_CONTROL_VS_FREQ_3);
            this.fraTransmitter.Controls.Add(this.DB_TX_POWER_CONTROL_VS_FREQ_4);
            this.fraTransmitter.Controls.Add(this.DB_TX_TEMP_THRESHOLDS_0);
            this.fraTransmitter.Controls.Add(this.DB_TX_TEMP_THRESHOLDS_1);
            this.fraTransmitter.Controls.Add(this.DB_TX_TEMP_THRESHOLDS_2);
            this.fraTransmitter.Controls.Add(this.DB_TX_TEMP_THRESHOLDS_3);
            this.fraTransmitter.Controls.Add(this.DB_REVERSE_POWER_VSWR);
            this.fraTransmitter.Location = new System.Drawing.Point(8, 220);
            this.fraTransmitter.Name = "fraTransmitter";
            this.fraTransmitter.Size = new System.Drawing.Size(362, 284);
            this.fraTransmitter.TabStop = false;
            this.fraTransmitter.Text = "Transmitter";
            // 
            // usrctlCalVariableParams
            // 
            this.Controls.Add(this.fraReceiver);
            this.Controls.Add(this.fraTransmitter);
            this.AutoScroll = true;
            this.Name = "usrctlCalVariableParams";
            this.Size = new System.Drawing.Size(376, 510);
            this.Controls.SetChildIndex(this.fraReceiver, 0);
            this.Controls.SetChildIndex(this.fraTransmitter, 0);
            this.fraTransmitter.ResumeLayout(false);
            this.fraReceiver.ResumeLayout(false);
            this.ResumeLayout(false);
        }
    }
}
