using System.Diagnostics;
using System.Windows.Forms;

namespace UI
{
    /// <summary>
    /// The high power module clamp power calibration page.
    /// Calibration page of the calibration tiers (028); its fields, triggers and instructions are the ones
    /// that the tier's test initialisation, trigger, field and form-validation handlers name under this page.
    /// </summary>
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    internal class usrctlCalHPMClampPower : XPAUserControlBase
    {
        [DebuggerNonUserCode()]
        public usrctlCalHPMClampPower()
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
        private fldTextField HPM_CLAMP_TARGET_POWER_F0;
        private fldTextField HPM_CLAMP_TARGET_POWER_F1;
        private fldTextField HPM_CLAMP_TARGET_POWER_F2;
        private fldTextField HPM_CLAMP_TARGET_POWER_F3;
        private fldTextField HPM_CLAMP_TARGET_POWER_F4;
        private fldSliderField TxDriverBias0;
        private fldSliderField TxDriverBias1;
        private fldSliderField TxDriverBias2;
        private fldSliderField TxDriverBias3;
        private fldSliderField TxDriverBias4;
        private fldTextField DB_TX_DRIVER_BIAS_LIMIT_F0_CUR_VAL;
        private fldTextField DB_TX_DRIVER_BIAS_LIMIT_F1_CUR_VAL;
        private fldTextField DB_TX_DRIVER_BIAS_LIMIT_F2_CUR_VAL;
        private fldTextField DB_TX_DRIVER_BIAS_LIMIT_F3_CUR_VAL;
        private fldTextField DB_TX_DRIVER_BIAS_LIMIT_F4_CUR_VAL;
        private fldTextField DB_TX_DRIVER_BIAS_LIMIT_MAX;
        private fldFrame fraClampPower;
        internal fldCalInstructions FldCalInstructions1;

        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            this.HPM_CLAMP_TARGET_POWER_F0 = new fldTextField();
            this.HPM_CLAMP_TARGET_POWER_F1 = new fldTextField();
            this.HPM_CLAMP_TARGET_POWER_F2 = new fldTextField();
            this.HPM_CLAMP_TARGET_POWER_F3 = new fldTextField();
            this.HPM_CLAMP_TARGET_POWER_F4 = new fldTextField();
            this.TxDriverBias0 = new fldSliderField();
            this.TxDriverBias1 = new fldSliderField();
            this.TxDriverBias2 = new fldSliderField();
            this.TxDriverBias3 = new fldSliderField();
            this.TxDriverBias4 = new fldSliderField();
            this.DB_TX_DRIVER_BIAS_LIMIT_F0_CUR_VAL = new fldTextField();
            this.DB_TX_DRIVER_BIAS_LIMIT_F1_CUR_VAL = new fldTextField();
            this.DB_TX_DRIVER_BIAS_LIMIT_F2_CUR_VAL = new fldTextField();
            this.DB_TX_DRIVER_BIAS_LIMIT_F3_CUR_VAL = new fldTextField();
            this.DB_TX_DRIVER_BIAS_LIMIT_F4_CUR_VAL = new fldTextField();
            this.DB_TX_DRIVER_BIAS_LIMIT_MAX = new fldTextField();
            this.fraClampPower = new fldFrame();
            this.FldCalInstructions1 = new fldCalInstructions();
            this.fraClampPower.SuspendLayout();
            this.SuspendLayout();
            // 
            // HPM_CLAMP_TARGET_POWER_F0
            // 
            this.HPM_CLAMP_TARGET_POWER_F0.Caption = "HPM clamp target power F0";
            this.HPM_CLAMP_TARGET_POWER_F0.ID = "HPM_CLAMP_TARGET_POWER_F0";
            this.HPM_CLAMP_TARGET_POWER_F0.LabelWidthFactor = 0.6;
            this.HPM_CLAMP_TARGET_POWER_F0.Location = new System.Drawing.Point(8, 18);
            this.HPM_CLAMP_TARGET_POWER_F0.Name = "HPM_CLAMP_TARGET_POWER_F0";
            this.HPM_CLAMP_TARGET_POWER_F0.NavigatorStream = 0;
            this.HPM_CLAMP_TARGET_POWER_F0.ReadOnly = true;
            this.HPM_CLAMP_TARGET_POWER_F0.Size = new System.Drawing.Size(346, 24);
            // 
            // HPM_CLAMP_TARGET_POWER_F1
            // 
            this.HPM_CLAMP_TARGET_POWER_F1.Caption = "HPM clamp target power F1";
            this.HPM_CLAMP_TARGET_POWER_F1.ID = "HPM_CLAMP_TARGET_POWER_F1";
            this.HPM_CLAMP_TARGET_POWER_F1.LabelWidthFactor = 0.6;
            this.HPM_CLAMP_TARGET_POWER_F1.Location = new System.Drawing.Point(8, 44);
            this.HPM_CLAMP_TARGET_POWER_F1.Name = "HPM_CLAMP_TARGET_POWER_F1";
            this.HPM_CLAMP_TARGET_POWER_F1.NavigatorStream = 0;
            this.HPM_CLAMP_TARGET_POWER_F1.ReadOnly = true;
            this.HPM_CLAMP_TARGET_POWER_F1.Size = new System.Drawing.Size(346, 24);
            // 
            // HPM_CLAMP_TARGET_POWER_F2
            // 
            this.HPM_CLAMP_TARGET_POWER_F2.Caption = "HPM clamp target power F2";
            this.HPM_CLAMP_TARGET_POWER_F2.ID = "HPM_CLAMP_TARGET_POWER_F2";
            this.HPM_CLAMP_TARGET_POWER_F2.LabelWidthFactor = 0.6;
            this.HPM_CLAMP_TARGET_POWER_F2.Location = new System.Drawing.Point(8, 70);
            this.HPM_CLAMP_TARGET_POWER_F2.Name = "HPM_CLAMP_TARGET_POWER_F2";
            this.HPM_CLAMP_TARGET_POWER_F2.NavigatorStream = 0;
            this.HPM_CLAMP_TARGET_POWER_F2.ReadOnly = true;
            this.HPM_CLAMP_TARGET_POWER_F2.Size = new System.Drawing.Size(346, 24);
            // 
            // HPM_CLAMP_TARGET_POWER_F3
            // 
            this.HPM_CLAMP_TARGET_POWER_F3.Caption = "HPM clamp target power F3";
            this.HPM_CLAMP_TARGET_POWER_F3.ID = "HPM_CLAMP_TARGET_POWER_F3";
            this.HPM_CLAMP_TARGET_POWER_F3.LabelWidthFactor = 0.6;
            this.HPM_CLAMP_TARGET_POWER_F3.Location = new System.Drawing.Point(8, 96);
            this.HPM_CLAMP_TARGET_POWER_F3.Name = "HPM_CLAMP_TARGET_POWER_F3";
            this.HPM_CLAMP_TARGET_POWER_F3.NavigatorStream = 0;
            this.HPM_CLAMP_TARGET_POWER_F3.ReadOnly = true;
            this.HPM_CLAMP_TARGET_POWER_F3.Size = new System.Drawing.Size(346, 24);
            // 
            // HPM_CLAMP_TARGET_POWER_F4
            // 
            this.HPM_CLAMP_TARGET_POWER_F4.Caption = "HPM clamp target power F4";
            this.HPM_CLAMP_TARGET_POWER_F4.ID = "HPM_CLAMP_TARGET_POWER_F4";
            this.HPM_CLAMP_TARGET_POWER_F4.LabelWidthFactor = 0.6;
            this.HPM_CLAMP_TARGET_POWER_F4.Location = new System.Drawing.Point(8, 122);
            this.HPM_CLAMP_TARGET_POWER_F4.Name = "HPM_CLAMP_TARGET_POWER_F4";
            this.HPM_CLAMP_TARGET_POWER_F4.NavigatorStream = 0;
            this.HPM_CLAMP_TARGET_POWER_F4.ReadOnly = true;
            this.HPM_CLAMP_TARGET_POWER_F4.Size = new System.Drawing.Size(346, 24);
            // 
            // TxDriverBias0
            // 
            this.TxDriverBias0.ID = "TxDriverBias0";
            this.TxDriverBias0.Location = new System.Drawing.Point(8, 148);
            this.TxDriverBias0.Name = "TxDriverBias0";
            this.TxDriverBias0.NavigatorStream = 0;
            this.TxDriverBias0.Size = new System.Drawing.Size(346, 45);
            // 
            // TxDriverBias1
            // 
            this.TxDriverBias1.ID = "TxDriverBias1";
            this.TxDriverBias1.Location = new System.Drawing.Point(8, 195);
            this.TxDriverBias1.Name = "TxDriverBias1";
            this.TxDriverBias1.NavigatorStream = 0;
            this.TxDriverBias1.Size = new System.Drawing.Size(346, 45);
            // 
            // TxDriverBias2
            // 
            this.TxDriverBias2.ID = "TxDriverBias2";
            this.TxDriverBias2.Location = new System.Drawing.Point(8, 242);
            this.TxDriverBias2.Name = "TxDriverBias2";
            this.TxDriverBias2.NavigatorStream = 0;
            this.TxDriverBias2.Size = new System.Drawing.Size(346, 45);
            // 
            // TxDriverBias3
            // 
            this.TxDriverBias3.ID = "TxDriverBias3";
            this.TxDriverBias3.Location = new System.Drawing.Point(8, 289);
            this.TxDriverBias3.Name = "TxDriverBias3";
            this.TxDriverBias3.NavigatorStream = 0;
            this.TxDriverBias3.Size = new System.Drawing.Size(346, 45);
            // 
            // TxDriverBias4
            // 
            this.TxDriverBias4.ID = "TxDriverBias4";
            this.TxDriverBias4.Location = new System.Drawing.Point(8, 336);
            this.TxDriverBias4.Name = "TxDriverBias4";
            this.TxDriverBias4.NavigatorStream = 0;
            this.TxDriverBias4.Size = new System.Drawing.Size(346, 45);
            // 
            // DB_TX_DRIVER_BIAS_LIMIT_F0_CUR_VAL
            // 
            this.DB_TX_DRIVER_BIAS_LIMIT_F0_CUR_VAL.Caption = "DB TX driver bias limit F0 cur val";
            this.DB_TX_DRIVER_BIAS_LIMIT_F0_CUR_VAL.ID = "DB_TX_DRIVER_BIAS_LIMIT_F0_CUR_VAL";
            this.DB_TX_DRIVER_BIAS_LIMIT_F0_CUR_VAL.LabelWidthFactor = 0.6;
            this.DB_TX_DRIVER_BIAS_LIMIT_F0_CUR_VAL.Location = new System.Drawing.Point(8, 383);
            this.DB_TX_DRIVER_BIAS_LIMIT_F0_CUR_VAL.Name = "DB_TX_DRIVER_BIAS_LIMIT_F0_CUR_VAL";
            this.DB_TX_DRIVER_BIAS_LIMIT_F0_CUR_VAL.NavigatorStream = 0;
            this.DB_TX_DRIVER_BIAS_LIMIT_F0_CUR_VAL.ReadOnly = true;
            this.DB_TX_DRIVER_BIAS_LIMIT_F0_CUR_VAL.Size = new System.Drawing.Size(346, 24);
            // 
            // DB_TX_DRIVER_BIAS_LIMIT_F1_CUR_VAL
            // 
            this.DB_TX_DRIVER_BIAS_LIMIT_F1_CUR_VAL.Caption = "DB TX driver bias limit F1 cur val";
            this.DB_TX_DRIVER_BIAS_LIMIT_F1_CUR_VAL.ID = "DB_TX_DRIVER_BIAS_LIMIT_F1_CUR_VAL";
            this.DB_TX_DRIVER_BIAS_LIMIT_F1_CUR_VAL.LabelWidthFactor = 0.6;
            this.DB_TX_DRIVER_BIAS_LIMIT_F1_CUR_VAL.Location = new System.Drawing.Point(8, 409);
            this.DB_TX_DRIVER_BIAS_LIMIT_F1_CUR_VAL.Name = "DB_TX_DRIVER_BIAS_LIMIT_F1_CUR_VAL";
            this.DB_TX_DRIVER_BIAS_LIMIT_F1_CUR_VAL.NavigatorStream = 0;
            this.DB_TX_DRIVER_BIAS_LIMIT_F1_CUR_VAL.ReadOnly = true;
            this.DB_TX_DRIVER_BIAS_LIMIT_F1_CUR_VAL.Size = new System.Drawing.Size(346, 24);
            // 
            // DB_TX_DRIVER_BIAS_LIMIT_F2_CUR_VAL
            // 
            this.DB_TX_DRIVER_BIAS_LIMIT_F2_CUR_VAL.Caption = "DB TX driver bias limit F2 cur val";
            this.DB_TX_DRIVER_BIAS_LIMIT_F2_CUR_VAL.ID = "DB_TX_DRIVER_BIAS_LIMIT_F2_CUR_VAL";
            this.DB_TX_DRIVER_BIAS_LIMIT_F2_CUR_VAL.LabelWidthFactor = 0.6;
            this.DB_TX_DRIVER_BIAS_LIMIT_F2_CUR_VAL.Location = new System.Drawing.Point(8, 435);
            this.DB_TX_DRIVER_BIAS_LIMIT_F2_CUR_VAL.Name = "DB_TX_DRIVER_BIAS_LIMIT_F2_CUR_VAL";
            this.DB_TX_DRIVER_BIAS_LIMIT_F2_CUR_VAL.NavigatorStream = 0;
            this.DB_TX_DRIVER_BIAS_LIMIT_F2_CUR_VAL.ReadOnly = true;
            this.DB_TX_DRIVER_BIAS_LIMIT_F2_CUR_VAL.Size = new System.Drawing.Size(346, 24);
            // 
            // DB_TX_DRIVER_BIAS_LIMIT_F3_CUR_VAL
            // 
            this.DB_TX_DRIVER_BIAS_LIMIT_F3_CUR_VAL.Caption = "DB TX driver bias limit F3 cur val";
            this.DB_TX_DRIVER_BIAS_LIMIT_F3_CUR_VAL.ID = "DB_TX_DRIVER_BIAS_LIMIT_F3_CUR_VAL";
            this.DB_TX_DRIVER_BIAS_LIMIT_F3_CUR_VAL.LabelWidthFactor = 0.6;
            this.DB_TX_DRIVER_BIAS_LIMIT_F3_CUR_VAL.Location = new System.Drawing.Point(8, 461);
            this.DB_TX_DRIVER_BIAS_LIMIT_F3_CUR_VAL.Name = "DB_TX_DRIVER_BIAS_LIMIT_F3_CUR_VAL";
            this.DB_TX_DRIVER_BIAS_LIMIT_F3_CUR_VAL.NavigatorStream = 0;
            this.DB_TX_DRIVER_BIAS_LIMIT_F3_CUR_VAL.ReadOnly = true;
            this.DB_TX_DRIVER_BIAS_LIMIT_F3_CUR_VAL.Size = new System.Drawing.Size(346, 24);
            // 
            // DB_TX_DRIVER_BIAS_LIMIT_F4_CUR_VAL
            // 
            this.DB_TX_DRIVER_BIAS_LIMIT_F4_CUR_VAL.Caption = "DB TX driver bias limit F4 cur val";
            this.DB_TX_DRIVER_BIAS_LIMIT_F4_CUR_VAL.ID = "DB_TX_DRIVER_BIAS_LIMIT_F4_CUR_VAL";
            this.DB_TX_DRIVER_BIAS_LIMIT_F4_CUR_VAL.LabelWidthFactor = 0.6;
            this.DB_TX_DRIVER_BIAS_LIMIT_F4_CUR_VAL.Location = new System.Drawing.Point(8, 487);
            this.DB_TX_DRIVER_BIAS_LIMIT_F4_CUR_VAL.Name = "DB_TX_DRIVER_BIAS_LIMIT_F4_CUR_VAL";
            this.DB_TX_DRIVER_BIAS_LIMIT_F4_CUR_VAL.NavigatorStream = 0;
            this.DB_TX_DRIVER_BIAS_LIMIT_F4_CUR_VAL.ReadOnly = true;
            this.DB_TX_DRIVER_BIAS_LIMIT_F4_CUR_VAL.Size = new System.Drawing.Size(346, 24);
            // 
            // DB_TX_DRIVER_BIAS_LIMIT_MAX
            // 
            this.DB_TX_DRIVER_BIAS_LIMIT_MAX.Caption = "DB TX driver bias limit max";
            this.DB_TX_DRIVER_BIAS_LIMIT_MAX.ID = "DB_TX_DRIVER_BIAS_LIMIT_MAX";
            this.DB_TX_DRIVER_BIAS_LIMIT_MAX.LabelWidthFactor = 0.6;
            this.DB_TX_DRIVER_BIAS_LIMIT_MAX.Location = new System.Drawing.Point(8, 513);
            this.DB_TX_DRIVER_BIAS_LIMIT_MAX.Name = "DB_TX_DRIVER_BIAS_LIMIT_MAX";
            this.DB_TX_DRIVER_BIAS_LIMIT_MAX.NavigatorStream = 0;
            this.DB_TX_DRIVER_BIAS_LIMIT_MAX.ReadOnly = true;
            this.DB_TX_DRIVER_BIAS_LIMIT_MAX.Size = new System.Drawing.Size(346, 24);
            // 
            // fraClampPower
            // 
            this.fraClampPower.Controls.Add(this.HPM_CLAMP_TARGET_POWER_F0);
            this.fraClampPower.Controls.Add(this.HPM_CLAMP_TARGET_POWER_F1);
            this.fraClampPower.Controls.Add(this.HPM_CLAMP_TARGET_POWER_F2);
            this.fraClampPower.Controls.Add(this.HPM_CLAMP_TARGET_POWER_F3);
            this.fraClampPower.Controls.Add(this.HPM_CLAMP_TARGET_POWER_F4);
            this.fraClampPower.Controls.Add(this.TxDriverBias0);
            this.fraClampPower.Controls.Add(this.TxDriverBias1);
            this.fraClampPower.Controls.Add(this.TxDriverBias2);
            this.fraClampPower.Controls.Add(this.TxDriverBias3);
            this.fraClampPower.Controls.Add(this.TxDriverBias4);
            this.fraClampPower.Controls.Add(this.DB_TX_DRIVER_BIAS_LIMIT_F0_CUR_VAL);
            this.fraClampPower.Controls.Add(this.DB_TX_DRIVER_BIAS_LIMIT_F1_CUR_VAL);
            this.fraClampPower.Controls.Add(this.DB_TX_DRIVER_BIAS_LIMIT_F2_CUR_VAL);
            this.fraClampPower.Controls.Add(this.DB_TX_DRIVER_BIAS_LIMIT_F3_CUR_VAL);
            this.fraClampPower.Controls.Add(this.DB_TX_DRIVER_BIAS_LIMIT_F4_CUR_VAL);
            this.fraClampPower.Controls.Add(this.DB_TX_DRIVER_BIAS_LIMIT_MAX);
            this.fraClampPower.Location = new System.Drawing.Point(8, 6);
            this.fraClampPower.Name = "fraClampPower";
            this.fraClampPower.Size = new System.Drawing.Size(362, 545);
            this.fraClampPower.TabStop = false;
            this.fraClampPower.Text = "Clamp power";
            // 
            // FldCalInstructions1
            // 
            this.FldCalInstructions1.ID = "HPMCLAMPPOWER_INSTRUCTIONS";
            this.FldCalInstructions1.Location = new System.Drawing.Point(380, 6);
            this.FldCalInstructions1.Name = "FldCalInstructions1";
            this.FldCalInstructions1.Size = new System.Drawing.Size(515, 345);
            // 
            // usrctlCalHPMClampPower
            // 
            this.Controls.Add(this.fraClampPower);
            this.Controls.Add(this.FldCalInstructions1);
            this.AutoScroll = true;
            this.Name = "usrctlCalHPMClampPower";
            this.Size = new System.Drawing.Size(900, 557);
            this.Controls.SetChildIndex(this.fraClampPower, 0);
            this.Controls.SetChildIndex(this.FldCalInstructions1, 0);
            this.fraClampPower.ResumeLayout(false);
            this.ResumeLayout(false);
        }
    }
}
