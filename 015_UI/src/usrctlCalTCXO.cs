using System.Diagnostics;
using System.Windows.Forms;

namespace UI
{
    /// <summary>
    /// The TCXO calibration page.
    /// Calibration page of the calibration tiers (028); its fields, triggers and instructions are the ones
    /// that the tier's test initialisation, trigger, field and form-validation handlers name under this page.
    /// </summary>
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    internal class usrctlCalTCXO : XPAUserControlBase
    {
        [DebuggerNonUserCode()]
        public usrctlCalTCXO()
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
        private fldTextField TCXOFrequency;
        private fldTextField CAL_TX_TCXO;
        private fldTextField CAL_RX_TCXO;
        private fldFrame fraTcxo;
        private fldTrigger CalibrateTCXO;
        internal fldCalInstructions FldCalInstructions1;

        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            this.TCXOFrequency = new fldTextField();
            this.CAL_TX_TCXO = new fldTextField();
            this.CAL_RX_TCXO = new fldTextField();
            this.fraTcxo = new fldFrame();
            this.CalibrateTCXO = new fldTrigger();
            this.FldCalInstructions1 = new fldCalInstructions();
            this.fraTcxo.SuspendLayout();
            this.SuspendLayout();
            // 
            // TCXOFrequency
            // 
            this.TCXOFrequency.Caption = "TCXO frequency";
            this.TCXOFrequency.ID = "TCXOFrequency";
            this.TCXOFrequency.LabelWidthFactor = 0.6;
            this.TCXOFrequency.Location = new System.Drawing.Point(8, 18);
            this.TCXOFrequency.Name = "TCXOFrequency";
            this.TCXOFrequency.NavigatorStream = 0;
            this.TCXOFrequency.ReadOnly = true;
            this.TCXOFrequency.Size = new System.Drawing.Size(346, 24);
            // 
            // CAL_TX_TCXO
            // 
            this.CAL_TX_TCXO.Caption = "Cal TX TCXO";
            this.CAL_TX_TCXO.ID = "CAL_TX_TCXO";
            this.CAL_TX_TCXO.LabelWidthFactor = 0.6;
            this.CAL_TX_TCXO.Location = new System.Drawing.Point(8, 44);
            this.CAL_TX_TCXO.Name = "CAL_TX_TCXO";
            this.CAL_TX_TCXO.NavigatorStream = 0;
            this.CAL_TX_TCXO.ReadOnly = false;
            this.CAL_TX_TCXO.Size = new System.Drawing.Size(346, 24);
            // 
            // CAL_RX_TCXO
            // 
            this.CAL_RX_TCXO.Caption = "Cal RX TCXO";
            this.CAL_RX_TCXO.ID = "CAL_RX_TCXO";
            this.CAL_RX_TCXO.LabelWidthFactor = 0.6;
            this.CAL_RX_TCXO.Location = new System.Drawing.Point(8, 70);
            this.CAL_RX_TCXO.Name = "CAL_RX_TCXO";
            this.CAL_RX_TCXO.NavigatorStream = 0;
            this.CAL_RX_TCXO.ReadOnly = false;
            this.CAL_RX_TCXO.Size = new System.Drawing.Size(346, 24);
            // 
            // fraTcxo
            // 
            this.fraTcxo.Controls.Add(this.TCXOFrequency);
            this.fraTcxo.Controls.Add(this.CAL_TX_TCXO);
            this.fraTcxo.Controls.Add(this.CAL_RX_TCXO);
            this.fraTcxo.Location = new System.Drawing.Point(8, 6);
            this.fraTcxo.Name = "fraTcxo";
            this.fraTcxo.Size = new System.Drawing.Size(362, 102);
            this.fraTcxo.TabStop = false;
            this.fraTcxo.Text = "TCXO";
            // 
            // CalibrateTCXO
            // 
            this.CalibrateTCXO.ID = "CalibrateTCXO";
            this.CalibrateTCXO.Caption = "Calibrate";
            this.CalibrateTCXO.Location = new System.Drawing.Point(380, 6);
            this.CalibrateTCXO.Name = "CalibrateTCXO";
            this.CalibrateTCXO.NavigatorStream = 0;
            this.CalibrateTCXO.Size = new System.Drawing.Size(160, 28);
            // 
            // FldCalInstructions1
            // 
            this.FldCalInstructions1.ID = "TCXO_INSTRUCTIONS";
            this.FldCalInstructions1.Location = new System.Drawing.Point(380, 42);
            this.FldCalInstructions1.Name = "FldCalInstructions1";
            this.FldCalInstructions1.Size = new System.Drawing.Size(515, 345);
            // 
            // usrctlCalTCXO
            // 
            this.Controls.Add(this.fraTcxo);
            this.Controls.Add(this.CalibrateTCXO);
            this.Controls.Add(this.FldCalInstructions1);
            this.AutoScroll = true;
            this.Name = "usrctlCalTCXO";
            this.Size = new System.Drawing.Size(900, 393);
            this.Controls.SetChildIndex(this.fraTcxo, 0);
            this.Controls.SetChildIndex(this.CalibrateTCXO, 0);
            this.Controls.SetChildIndex(this.FldCalInstructions1, 0);
            this.fraTcxo.ResumeLayout(false);
            this.ResumeLayout(false);
        }
    }
}
