using System.Diagnostics;
using System.Windows.Forms;

namespace UI
{
    /// <summary>
    /// The VCO and modulation deviation calibration page.
    /// Calibration page of the calibration tiers (028); its fields, triggers and instructions are the ones
    /// that the tier's test initialisation, trigger, field and form-validation handlers name under this page.
    /// </summary>
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    internal class usrctlCalVCOModDeviation : XPAUserControlBase
    {
        [DebuggerNonUserCode()]
        public usrctlCalVCOModDeviation()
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
        private fldTextField DB_VCO_FREQ_CAL_PTS_0;
        private fldTextField DB_VCO_FREQ_CAL_PTS_1;
        private fldTextField DB_VCO_FREQ_CAL_PTS_2;
        private fldTextField DB_VCO_FREQ_CAL_PTS_3;
        private fldTextField DB_VCO_FREQ_CAL_PTS_4;
        private fldTextField DB_VCO_FREQ_CAL_PTS_5;
        private fldTextField DB_VCO_FREQ_CAL_PTS_6;
        private fldTextField DB_VCO_FREQ_CAL_PTS_7;
        private fldTextField DB_VCO_FREQ_CAL_PTS_8;
        private fldFrame fraVcoFrequencyPoints;
        private fldTextField DB_VCXO_OFFSET_CAL_PTS_0;
        private fldTextField DB_VCXO_OFFSET_CAL_PTS_1;
        private fldTextField DB_VCXO_OFFSET_CAL_PTS_2;
        private fldTextField DB_VCXO_OFFSET_CAL_PTS_3;
        private fldTextField DB_VCXO_OFFSET_CAL_PTS_4;
        private fldTextField DB_CALIBRATED_M3_NUMERATOR;
        private fldFrame fraVcxoOffsetPoints;
        private fldTrigger CalibrateVCOModDeviation;

        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            this.DB_VCO_FREQ_CAL_PTS_0 = new fldTextField();
            this.DB_VCO_FREQ_CAL_PTS_1 = new fldTextField();
            this.DB_VCO_FREQ_CAL_PTS_2 = new fldTextField();
            this.DB_VCO_FREQ_CAL_PTS_3 = new fldTextField();
            this.DB_VCO_FREQ_CAL_PTS_4 = new fldTextField();
            this.DB_VCO_FREQ_CAL_PTS_5 = new fldTextField();
            this.DB_VCO_FREQ_CAL_PTS_6 = new fldTextField();
            this.DB_VCO_FREQ_CAL_PTS_7 = new fldTextField();
            this.DB_VCO_FREQ_CAL_PTS_8 = new fldTextField();
            this.fraVcoFrequencyPoints = new fldFrame();
            this.DB_VCXO_OFFSET_CAL_PTS_0 = new fldTextField();
            this.DB_VCXO_OFFSET_CAL_PTS_1 = new fldTextField();
            this.DB_VCXO_OFFSET_CAL_PTS_2 = new fldTextField();
            this.DB_VCXO_OFFSET_CAL_PTS_3 = new fldTextField();
            this.DB_VCXO_OFFSET_CAL_PTS_4 = new fldTextField();
            this.DB_CALIBRATED_M3_NUMERATOR = new fldTextField();
            this.fraVcxoOffsetPoints = new fldFrame();
            this.CalibrateVCOModDeviation = new fldTrigger();
            this.fraVcoFrequencyPoints.SuspendLayout();
            this.fraVcxoOffsetPoints.SuspendLayout();
            this.SuspendLayout();
            // 
            // DB_VCO_FREQ_CAL_PTS_0
            // 
            this.DB_VCO_FREQ_CAL_PTS_0.Caption = "DB VCO freq cal pts 0";
            this.DB_VCO_FREQ_CAL_PTS_0.ID = "DB_VCO_FREQ_CAL_PTS_0";
            this.DB_VCO_FREQ_CAL_PTS_0.LabelWidthFactor = 0.6;
            this.DB_VCO_FREQ_CAL_PTS_0.Location = new System.Drawing.Point(8, 18);
            this.DB_VCO_FREQ_CAL_PTS_0.Name = "DB_VCO_FREQ_CAL_PTS_0";
            this.DB_VCO_FREQ_CAL_PTS_0.NavigatorStream = 0;
            this.DB_VCO_FREQ_CAL_PTS_0.ReadOnly = false;
            this.DB_VCO_FREQ_CAL_PTS_0.Size = new System.Drawing.Size(346, 24);
            // 
            // DB_VCO_FREQ_CAL_PTS_1
            // 
            this.DB_VCO_FREQ_CAL_PTS_1.Caption = "DB VCO freq cal pts 1";
            this.DB_VCO_FREQ_CAL_PTS_1.ID = "DB_VCO_FREQ_CAL_PTS_1";
            this.DB_VCO_FREQ_CAL_PTS_1.LabelWidthFactor = 0.6;
            this.DB_VCO_FREQ_CAL_PTS_1.Location = new System.Drawing.Point(8, 44);
            this.DB_VCO_FREQ_CAL_PTS_1.Name = "DB_VCO_FREQ_CAL_PTS_1";
            this.DB_VCO_FREQ_CAL_PTS_1.NavigatorStream = 0;
            this.DB_VCO_FREQ_CAL_PTS_1.ReadOnly = false;
            this.DB_VCO_FREQ_CAL_PTS_1.Size = new System.Drawing.Size(346, 24);
            // 
            // DB_VCO_FREQ_CAL_PTS_2
            // 
            this.DB_VCO_FREQ_CAL_PTS_2.Caption = "DB VCO freq cal pts 2";
            this.DB_VCO_FREQ_CAL_PTS_2.ID = "DB_VCO_FREQ_CAL_PTS_2";
            this.DB_VCO_FREQ_CAL_PTS_2.LabelWidthFactor = 0.6;
            this.DB_VCO_FREQ_CAL_PTS_2.Location = new System.Drawing.Point(8, 70);
            this.DB_VCO_FREQ_CAL_PTS_2.Name = "DB_VCO_FREQ_CAL_PTS_2";
            this.DB_VCO_FREQ_CAL_PTS_2.NavigatorStream = 0;
            this.DB_VCO_FREQ_CAL_PTS_2.ReadOnly = false;
            this.DB_VCO_FREQ_CAL_PTS_2.Size = new System.Drawing.Size(346, 24);
            // 
            // DB_VCO_FREQ_CAL_PTS_3
            // 
            this.DB_VCO_FREQ_CAL_PTS_3.Caption = "DB VCO freq cal pts 3";
            this.DB_VCO_FREQ_CAL_PTS_3.ID = "DB_VCO_FREQ_CAL_PTS_3";
            this.DB_VCO_FREQ_CAL_PTS_3.LabelWidthFactor = 0.6;
            this.DB_VCO_FREQ_CAL_PTS_3.Location = new System.Drawing.Point(8, 96);
            this.DB_VCO_FREQ_CAL_PTS_3.Name = "DB_VCO_FREQ_CAL_PTS_3";
            this.DB_VCO_FREQ_CAL_PTS_3.NavigatorStream = 0;
            this.DB_VCO_FREQ_CAL_PTS_3.ReadOnly = false;
            this.DB_VCO_FREQ_CAL_PTS_3.Size = new System.Drawing.Size(346, 24);
            // 
            // DB_VCO_FREQ_CAL_PTS_4
            // 
            this.DB_VCO_FREQ_CAL_PTS_4.Caption = "DB VCO freq cal pts 4";
            this.DB_VCO_FREQ_CAL_PTS_4.ID = "DB_VCO_FREQ_CAL_PTS_4";
            this.DB_VCO_FREQ_CAL_PTS_4.LabelWidthFactor = 0.6;
            this.DB_VCO_FREQ_CAL_PTS_4.Location = new System.Drawing.Point(8, 122);
            this.DB_VCO_FREQ_CAL_PTS_4.Name = "DB_VCO_FREQ_CAL_PTS_4";
            this.DB_VCO_FREQ_CAL_PTS_4.NavigatorStream = 0;
            this.DB_VCO_FREQ_CAL_PTS_4.ReadOnly = false;
            this.DB_VCO_FREQ_CAL_PTS_4.Size = new System.Drawing.Size(346, 24);
            // 
            // DB_VCO_FREQ_CAL_PTS_5
            // 
            this.DB_VCO_FREQ_CAL_PTS_5.Caption = "DB VCO freq cal pts 5";
            this.DB_VCO_FREQ_CAL_PTS_5.ID = "DB_VCO_FREQ_CAL_PTS_5";
            this.DB_VCO_FREQ_CAL_PTS_5.LabelWidthFactor = 0.6;
            this.DB_VCO_FREQ_CAL_PTS_5.Location = new System.Drawing.Point(8, 148);
            this.DB_VCO_FREQ_CAL_PTS_5.Name = "DB_VCO_FREQ_CAL_PTS_5";
            this.DB_VCO_FREQ_CAL_PTS_5.NavigatorStream = 0;
            this.DB_VCO_FREQ_CAL_PTS_5.ReadOnly = false;
            this.DB_VCO_FREQ_CAL_PTS_5.Size = new System.Drawing.Size(346, 24);
            // 
            // DB_VCO_FREQ_CAL_PTS_6
            // 
            this.DB_VCO_FREQ_CAL_PTS_6.Caption = "DB VCO freq cal pts 6";
            this.DB_VCO_FREQ_CAL_PTS_6.ID = "DB_VCO_FREQ_CAL_PTS_6";
            this.DB_VCO_FREQ_CAL_PTS_6.LabelWidthFactor = 0.6;
            this.DB_VCO_FREQ_CAL_PTS_6.Location = new System.Drawing.Point(8, 174);
            this.DB_VCO_FREQ_CAL_PTS_6.Name = "DB_VCO_FREQ_CAL_PTS_6";
            this.DB_VCO_FREQ_CAL_PTS_6.NavigatorStream = 0;
            this.DB_VCO_FREQ_CAL_PTS_6.ReadOnly = false;
            this.DB_VCO_FREQ_CAL_PTS_6.Size = new System.Drawing.Size(346, 24);
            // 
            // DB_VCO_FREQ_CAL_PTS_7
            // 
            this.DB_VCO_FREQ_CAL_PTS_7.Caption = "DB VCO freq cal pts 7";
            this.DB_VCO_FREQ_CAL_PTS_7.ID = "DB_VCO_FREQ_CAL_PTS_7";
            this.DB_VCO_FREQ_CAL_PTS_7.LabelWidthFactor = 0.6;
            this.DB_VCO_FREQ_CAL_PTS_7.Location = new System.Drawing.Point(8, 200);
            this.DB_VCO_FREQ_CAL_PTS_7.Name = "DB_VCO_FREQ_CAL_PTS_7";
            this.DB_VCO_FREQ_CAL_PTS_7.NavigatorStream = 0;
            this.DB_VCO_FREQ_CAL_PTS_7.ReadOnly = false;
            this.DB_VCO_FREQ_CAL_PTS_7.Size = new System.Drawing.Size(346, 24);
            // 
            // DB_VCO_FREQ_CAL_PTS_8
            // 
            this.DB_VCO_FREQ_CAL_PTS_8.Caption = "DB VCO freq cal pts 8";
            this.DB_VCO_FREQ_CAL_PTS_8.ID = "DB_VCO_FREQ_CAL_PTS_8";
            this.DB_VCO_FREQ_CAL_PTS_8.LabelWidthFactor = 0.6;
            this.DB_VCO_FREQ_CAL_PTS_8.Location = new System.Drawing.Point(8, 226);
            this.DB_VCO_FREQ_CAL_PTS_8.Name = "DB_VCO_FREQ_CAL_PTS_8";
            this.DB_VCO_FREQ_CAL_PTS_8.NavigatorStream = 0;
            this.DB_VCO_FREQ_CAL_PTS_8.ReadOnly = false;
            this.DB_VCO_FREQ_CAL_PTS_8.Size = new System.Drawing.Size(346, 24);
            // 
            // fraVcoFrequencyPoints
            // 
            this.fraVcoFrequencyPoints.Controls.Add(this.DB_VCO_FREQ_CAL_PTS_0);
            this.fraVcoFrequencyPoints.Controls.Add(this.DB_VCO_FREQ_CAL_PTS_1);
            this.fraVcoFrequencyPoints.Controls.Add(this.DB_VCO_FREQ_CAL_PTS_2);
            this.fraVcoFrequencyPoints.Controls.Add(this.DB_VCO_FREQ_CAL_PTS_3);
            this.fraVcoFrequencyPoints.Controls.Add(this.DB_VCO_FREQ_CAL_PTS_4);
            this.fraVcoFrequencyPoints.Controls.Add(this.DB_VCO_FREQ_CAL_PTS_5);
            this.fraVcoFrequencyPoints.Controls.Add(this.DB_VCO_FREQ_CAL_PTS_6);
            this.fraVcoFrequencyPoints.Controls.Add(this.DB_VCO_FREQ_CAL_PTS_7);
            this.fraVcoFrequencyPoints.Controls.Add(this.DB_VCO_FREQ_CAL_PTS_8);
            this.fraVcoFrequencyPoints.Location = new System.Drawing.Point(8, 6);
            this.fraVcoFrequencyPoints.Name = "fraVcoFrequencyPoints";
            this.fraVcoFrequencyPoints.Size = new System.Drawing.Size(362, 258);
            this.fraVcoFrequencyPoints.TabStop = false;
            this.fraVcoFrequencyPoints.Text = "VCO frequency points";
            // 
            // DB_VCXO_OFFSET_CAL_PTS_0
            // 
            this.DB_VCXO_OFFSET_CAL_PTS_0.Caption = "DB VCXO offset cal pts 0";
            this.DB_VCXO_OFFSET_CAL_PTS_0.ID = "DB_VCXO_OFFSET_CAL_PTS_0";
            this.DB_VCXO_OFFSET_CAL_PTS_0.LabelWidthFactor = 0.6;
            this.DB_VCXO_OFFSET_CAL_PTS_0.Location = new System.Drawing.Point(8, 18);
            this.DB_VCXO_OFFSET_CAL_PTS_0.Name = "DB_VCXO_OFFSET_CAL_PTS_0";
            this.DB_VCXO_OFFSET_CAL_PTS_0.NavigatorStream = 0;
            this.DB_VCXO_OFFSET_CAL_PTS_0.ReadOnly = false;
            this.DB_VCXO_OFFSET_CAL_PTS_0.Size = new System.Drawing.Size(346, 24);
            // 
            // DB_VCXO_OFFSET_CAL_PTS_1
            // 
            this.DB_VCXO_OFFSET_CAL_PTS_1.Caption = "DB VCXO offset cal pts 1";
            this.DB_VCXO_OFFSET_CAL_PTS_1.ID = "DB_VCXO_OFFSET_CAL_PTS_1";
            this.DB_VCXO_OFFSET_CAL_PTS_1.LabelWidthFactor = 0.6;
            this.DB_VCXO_OFFSET_CAL_PTS_1.Location = new System.Drawing.Point(8, 44);
            this.DB_VCXO_OFFSET_CAL_PTS_1.Name = "DB_VCXO_OFFSET_CAL_PTS_1";
            this.DB_VCXO_OFFSET_CAL_PTS_1.NavigatorStream = 0;
            this.DB_VCXO_OFFSET_CAL_PTS_1.ReadOnly = false;
            this.DB_VCXO_OFFSET_CAL_PTS_1.Size = new System.Drawing.Size(346, 24);
            // 
            // DB_VCXO_OFFSET_CAL_PTS_2
            // 
            this.DB_VCXO_OFFSET_CAL_PTS_2.Caption = "DB VCXO offset cal pts 2";
            this.DB_VCXO_OFFSET_CAL_PTS_2.ID = "DB_VCXO_OFFSET_CAL_PTS_2";
            this.DB_VCXO_OFFSET_CAL_PTS_2.LabelWidthFactor = 0.6;
            this.DB_VCXO_OFFSET_CAL_PTS_2.Location = new System.Drawing.Point(8, 70);
            this.DB_VCXO_OFFSET_CAL_PTS_2.Name = "DB_VCXO_OFFSET_CAL_PTS_2";
            this.DB_VCXO_OFFSET_CAL_PTS_2.NavigatorStream = 0;
            this.DB_VCXO_OFFSET_CAL_PTS_2.ReadOnly = false;
            this.DB_VCXO_OFFSET_CAL_PTS_2.Size = new System.Drawing.Size(346, 24);
            // 
            // DB_VCXO_OFFSET_CAL_PTS_3
            // 
            this.DB_VCXO_OFFSET_CAL_PTS_3.Caption = "DB VCXO offset cal pts 3";
            this.DB_VCXO_OFFSET_CAL_PTS_3.ID = "DB_VCXO_OFFSET_CAL_PTS_3";
            this.DB_VCXO_OFFSET_CAL_PTS_3.LabelWidthFactor = 0.6;
            this.DB_VCXO_OFFSET_CAL_PTS_3.Location = new System.Drawing.Point(8, 96);
            this.DB_VCXO_OFFSET_CAL_PTS_3.Name = "DB_VCXO_OFFSET_CAL_PTS_3";
            this.DB_VCXO_OFFSET_CAL_PTS_3.NavigatorStream = 0;
            this.DB_VCXO_OFFSET_CAL_PTS_3.ReadOnly = false;
            this.DB_VCXO_OFFSET_CAL_PTS_3.Size = new System.Drawing.Size(346, 24);
            // 
            // DB_VCXO_OFFSET_CAL_PTS_4
            // 
            this.DB_VCXO_OFFSET_CAL_PTS_4.Caption = "DB VCXO offset cal pts 4";
            this.DB_VCXO_OFFSET_CAL_PTS_4.ID = "DB_VCXO_OFFSET_CAL_PTS_4";
            this.DB_VCXO_OFFSET_CAL_PTS_4.LabelWidthFactor = 0.6;
            this.DB_VCXO_OFFSET_CAL_PTS_4.Location = new System.Drawing.Point(8, 122);
            this.DB_VCXO_OFFSET_CAL_PTS_4.Name = "DB_VCXO_OFFSET_CAL_PTS_4";
            this.DB_VCXO_OFFSET_CAL_PTS_4.NavigatorStream = 0;
            this.DB_VCXO_OFFSET_CAL_PTS_4.ReadOnly = false;
            this.DB_VCXO_OFFSET_CAL_PTS_4.Size = new System.Drawing.Size(346, 24);
            // 
            // DB_CALIBRATED_M3_NUMERATOR
            // 
            this.DB_CALIBRATED_M3_NUMERATOR.Caption = "DB calibrated M3 numerator";
            this.DB_CALIBRATED_M3_NUMERATOR.ID = "DB_CALIBRATED_M3_NUMERATOR";
            this.DB_CALIBRATED_M3_NUMERATOR.LabelWidthFactor = 0.6;
            this.DB_CALIBRATED_M3_NUMERATOR.Location = new System.Drawing.Point(8, 148);
            this.DB_CALIBRATED_M3_NUMERATOR.Name = "DB_CALIBRATED_M3_NUMERATOR";
            this.DB_CALIBRATED_M3_NUMERATOR.NavigatorStream = 0;
            this.DB_CALIBRATED_M3_NUMERATOR.ReadOnly = false;
            this.DB_CALIBRATED_M3_NUMERATOR.Size = new System.Drawing.Size(346, 24);
            // 
            // fraVcxoOffsetPoints
            // 
            this.fraVcxoOffsetPoints.Controls.Add(this.DB_VCXO_OFFSET_CAL_PTS_0);
            this.fraVcxoOffsetPoints.Controls.Add(this.DB_VCXO_OFFSET_CAL_PTS_1);
            this.fraVcxoOffsetPoints.Controls.Add(this.DB_VCXO_OFFSET_CAL_PTS_2);
            this.fraVcxoOffsetPoints.Controls.Add(this.DB_VCXO_OFFSET_CAL_PTS_3);
            this.fraVcxoOffsetPoints.Controls.Add(this.DB_VCXO_OFFSET_CAL_PTS_4);
            this.fraVcxoOffsetPoints.Controls.Add(this.DB_CALIBRATED_M3_NUMERATOR);
            this.fraVcxoOffsetPoints.Location = new System.Drawing.Point(8, 272);
            this.fraVcxoOffsetPoints.Name = "fraVcxoOffsetPoints";
            this.fraVcxoOffsetPoints.Size = new System.Drawing.Size(362, 180);
            this.fraVcxoOffsetPoints.TabStop = false;
            this.fraVcxoOffsetPoints.Text = "VCXO offset points";
            // 
            // CalibrateVCOModDeviation
            // 
            this.CalibrateVCOModDeviation.ID = "CalibrateVCOModDeviation";
            this.CalibrateVCOModDeviation.Caption = "Calibrate";
            this.CalibrateVCOModDeviation.Location = new System.Drawing.Point(380, 6);
            this.CalibrateVCOModDeviation.Name = "CalibrateVCOModDeviation";
            this.CalibrateVCOModDeviation.NavigatorStream = 0;
            this.CalibrateVCOModDeviation.Size = new System.Drawing.Size(160, 28);
            // 
            // usrctlCalVCOModDeviation
            // 
            this.Controls.Add(this.fraVcoFrequencyPoints);
            this.Controls.Add(this.fraVcxoOffsetPoints);
            this.Controls.Add(this.CalibrateVCOModDeviation);
            this.AutoScroll = true;
            this.Name = "usrctlCalVCOModDeviation";
            this.Size = new System.Drawing.Size(900, 458);
            this.Controls.SetChildIndex(this.fraVcoFrequencyPoints, 0);
            this.Controls.SetChildIndex(this.fraVcxoOffsetPoints, 0);
            this.Controls.SetChildIndex(this.CalibrateVCOModDeviation, 0);
            this.fraVcxoOffsetPoints.ResumeLayout(false);
            this.fraVcoFrequencyPoints.ResumeLayout(false);
            this.ResumeLayout(false);
        }
    }
}
