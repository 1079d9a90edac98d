using System.Diagnostics;
using System.Windows.Forms;

namespace UI
{
    /// <summary>
    /// The transmitter driver bias limit calibration page.
    /// Calibration page of the calibration tiers (028); its fields, triggers and instructions are the ones
    /// that the tier's test initialisation, trigger, field and form-validation handlers name under this page.
    /// </summary>
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    internal class usrctlCalTxDriverBiasLimit : XPAUserControlBase
    {
        [DebuggerNonUserCode()]
        public usrctlCalTxDriverBiasLimit()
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
        private fldTextField TxDriverBiasStandbyCurrent;
        private fldTextField TxDriverBiasTargetCurrent;
        private fldSliderField TxDriverBias;
        private fldTextField TxDriverBiasCurrentValue;
        private fldTextField DB_TX_DRIVER_BIAS_LIMIT_F0;
        private fldTextField DB_TX_DRIVER_BIAS_LIMIT_MAX;
        private fldFrame fraDriverBiasLimit;
        private fldTrigger SetTxDriverBiasLimit;
        internal fldCalInstructions FldCalInstructions1;

        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            this.TxDriverBiasStandbyCurrent = new fldTextField();
            this.TxDriverBiasTargetCurrent = new fldTextField();
            this.TxDriverBias = new fldSliderField();
            this.TxDriverBiasCurrentValue = new fldTextField();
            this.DB_TX_DRIVER_BIAS_LIMIT_F0 = new fldTextField();
            this.DB_TX_DRIVER_BIAS_LIMIT_MAX = new fldTextField();
            this.fraDriverBiasLimit = new fldFrame();
            this.SetTxDriverBiasLimit = new fldTrigger();
            this.FldCalInstructions1 = new fldCalInstructions();
            this.fraDriverBiasLimit.SuspendLayout();
            this.SuspendLayout();
            // 
            // TxDriverBiasStandbyCurrent
            // 
            this.TxDriverBiasStandbyCurrent.Caption = "Tx driver bias standby current";
            this.TxDriverBiasStandbyCurrent.ID = "TxDriverBiasStandbyCurrent";
            this.TxDriverBiasStandbyCurrent.LabelWidthFactor = 0.6;
            this.TxDriverBiasStandbyCurrent.Location = new System.Drawing.Point(8, 18);
            this.TxDriverBiasStandbyCurrent.Name = "TxDriverBiasStandbyCurrent";
            this.TxDriverBiasStandbyCurrent.NavigatorStream = 0;
            this.TxDriverBiasStandbyCurrent.ReadOnly = false;
            this.TxDriverBiasStandbyCurrent.Size = new System.Drawing.Size(346, 24);
            // 
            // TxDriverBiasTargetCurrent
            // 
            this.TxDriverBiasTargetCurrent.Caption = "Tx driver bias target current";
            this.TxDriverBiasTargetCurrent.ID = "TxDriverBiasTargetCurrent";
            this.TxDriverBiasTargetCurrent.LabelWidthFactor = 0.6;
            this.TxDriverBiasTargetCurrent.Location = new System.Drawing.Point(8, 44);
            this.TxDriverBiasTargetCurrent.Name = "TxDriverBiasTargetCurrent";
            this.TxDriverBiasTargetCurrent.NavigatorStream = 0;
            this.TxDriverBiasTargetCurrent.ReadOnly = true;
            this.TxDriverBiasTargetCurrent.Size = new System.Drawing.Size(346, 24);
            // 
            // TxDriverBias
            // 
            this.TxDriverBias.ID = "TxDriverBias";
            this.TxDriverBias.Location = new System.Drawing.Point(8, 70);
            this.TxDriverBias.Name = "TxDriverBias";
            this.TxDriverBias.NavigatorStream = 0;
            this.TxDriverBias.Size = new System.Drawing.Size(346, 45);
            // 
            // TxDriverBiasCurrentValue
            // 
            this.TxDriverBiasCurrentValue.Caption = "Tx driver bias current value";
            this.TxDriverBiasCurrentValue.ID = "TxDriverBiasCurrentValue";
            this.TxDriverBiasCurrentValue.LabelWidthFactor = 0.6;
            this.TxDriverBiasCurrentValue.Location = new System.Drawing.Point(8, 117);
            this.TxDriverBiasCurrentValue.Name = "TxDriverBiasCurrentValue";
            this.TxDriverBiasCurrentValue.NavigatorStream = 0;
            this.TxDriverBiasCurrentValue.ReadOnly = true;
            this.TxDriverBiasCurrentValue.Size = new System.Drawing.Size(346, 24);
            // 
            // DB_TX_DRIVER_BIAS_LIMIT_F0
            // 
            this.DB_TX_DRIVER_BIAS_LIMIT_F0.Caption = "DB TX driver bias limit F0";
            this.DB_TX_DRIVER_BIAS_LIMIT_F0.ID = "DB_TX_DRIVER_BIAS_LIMIT_F0";
            this.DB_TX_DRIVER_BIAS_LIMIT_F0.LabelWidthFactor = 0.6;
            this.DB_TX_DRIVER_BIAS_LIMIT_F0.Location = new System.Drawing.Point(8, 143);
            this.DB_TX_DRIVER_BIAS_LIMIT_F0.Name = "DB_TX_DRIVER_BIAS_LIMIT_F0";
            this.DB_TX_DRIVER_BIAS_LIMIT_F0.NavigatorStream = 0;
            this.DB_TX_DRIVER_BIAS_LIMIT_F0.ReadOnly = true;
            this.DB_TX_DRIVER_BIAS_LIMIT_F0.Size = new System.Drawing.Size(346, 24);
            // 
            // DB_TX_DRIVER_BIAS_LIMIT_MAX
            // 
            this.DB_TX_DRIVER_BIAS_LIMIT_MAX.Caption = "DB TX driver bias limit max";
            this.DB_TX_DRIVER_BIAS_LIMIT_MAX.ID = "DB_TX_DRIVER_BIAS_LIMIT_MAX";
            this.DB_TX_DRIVER_BIAS_LIMIT_MAX.LabelWidthFactor = 0.6;
            this.DB_TX_DRIVER_BIAS_LIMIT_MAX.Location = new System.Drawing.Point(8, 169);
            this.DB_TX_DRIVER_BIAS_LIMIT_MAX.Name = "DB_TX_DRIVER_BIAS_LIMIT_MAX";
            this.DB_TX_DRIVER_BIAS_LIMIT_MAX.NavigatorStream = 0;
            this.DB_TX_DRIVER_BIAS_LIMIT_MAX.ReadOnly = true;
            this.DB_TX_DRIVER_BIAS_LIMIT_MAX.Size = new System.Drawing.Size(346, 24);
            // 
            // fraDriverBiasLimit
            // 
            this.fraDriverBiasLimit.Controls.Add(this.TxDriverBiasStandbyCurrent);
            this.fraDriverBiasLimit.Controls.Add(this.TxDriverBiasTargetCurrent);
            this.fraDriverBiasLimit.Controls.Add(this.TxDriverBias);
            this.fraDriverBiasLimit.Controls.Add(this.TxDriverBiasCurrentValue);
            this.fraDriverBiasLimit.Controls.Add(this.DB_TX_DRIVER_BIAS_LIMIT_F0);
            this.fraDriverBiasLimit.Controls.Add(this.DB_TX_DRIVER_BIAS_LIMIT_MAX);
            this.fraDriverBiasLimit.Location = new System.Drawing.Point(8, 6);
            this.fraDriverBiasLimit.Name = "fraDriverBiasLimit";
            this.fraDriverBiasLimit.Size = new System.Drawing.Size(362, 201);
            this.fraDriverBiasLimit.TabStop = false;
            this.fraDriverBiasLimit.Text = "Driver bias limit";
            // 
            // SetTxDriverBiasLimit
            // 
            this.SetTxDriverBiasLimit.ID = "SetTxDriverBiasLimit";
            this.SetTxDriverBiasLimit.Caption = "Set standby current";
            this.SetTxDriverBiasLimit.Location = new System.Drawing.Point(380, 6);
            this.SetTxDriverBiasLimit.Name = "SetTxDriverBiasLimit";
            this.SetTxDriverBiasLimit.NavigatorStream = 0;
            this.SetTxDriverBiasLimit.Size = new System.Drawing.Size(160, 28);
            // 
            // FldCalInstructions1
            // 
            this.FldCalInstructions1.ID = "TXDRIVERLIMIT_INSTRUCTIONS";
            this.FldCalInstructions1.Location = new System.Drawing.Point(380, 42);
            this.FldCalInstructions1.Name = "FldCalInstructions1";
            this.FldCalInstructions1.Size = new System.Drawing.Size(515, 345);
            // 
            // usrctlCalTxDriverBiasLimit
            // 
            this.Controls.Add(this.fraDriverBiasLimit);
            this.Controls.Add(this.SetTxDriverBiasLimit);
            this.Controls.Add(this.FldCalInstructions1);
            this.AutoScroll = true;
            this.Name = "usrctlCalTxDriverBiasLimit";
            this.Size = new System.Drawing.Size(900, 393);
            this.Controls.SetChildIndex(this.fraDriverBiasLimit, 0);
            this.Controls.SetChildIndex(this.SetTxDriverBiasLimit, 0);
            this.Controls.SetChildIndex(this.FldCalInstructions1, 0);
            this.fraDriverBiasLimit.ResumeLayout(false);
            this.ResumeLayout(false);
        }
    }
}
