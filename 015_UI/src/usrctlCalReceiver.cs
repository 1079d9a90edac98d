using System.Diagnostics;
using System.Windows.Forms;

namespace UI
{
    /// <summary>
    /// The receiver calibration page.
    /// Calibration page of the calibration tiers (028); its fields, triggers and instructions are the ones
    /// that the tier's test initialisation, trigger, field and form-validation handlers name under this page.
    /// </summary>
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    internal class usrctlCalReceiver : XPAUserControlBase
    {
        [DebuggerNonUserCode()]
        public usrctlCalReceiver()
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
        private fldTextField ReceiverSigInputLvl;
        private fldTextField Receiverf0;
        private fldCheckboxField ReceiverTestFreqCheckBoxF0;
        private fldTextField Receiverf1;
        private fldCheckboxField ReceiverTestFreqCheckBoxF1;
        private fldTextField Receiverf2;
        private fldCheckboxField ReceiverTestFreqCheckBoxF2;
        private fldTextField Receiverf3;
        private fldCheckboxField ReceiverTestFreqCheckBoxF3;
        private fldTextField Receiverf4;
        private fldCheckboxField ReceiverTestFreqCheckBoxF4;
        private fldTextField RSSIMeasurementAtF0;
        private fldTextField RSSIReceiverGainFactor;
        private fldFrame fraReceiver;
        private fldTrigger CalibrateReceiver;
        internal fldCalInstructions FldCalInstructions1;

        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            this.ReceiverSigInputLvl = new fldTextField();
            this.Receiverf0 = new fldTextField();
            this.ReceiverTestFreqCheckBoxF0 = new fldCheckboxField();
            this.Receiverf1 = new fldTextField();
            this.ReceiverTestFreqCheckBoxF1 = new fldCheckboxField();
            this.Receiverf2 = new fldTextField();
            this.ReceiverTestFreqCheckBoxF2 = new fldCheckboxField();
            this.Receiverf3 = new fldTextField();
            this.ReceiverTestFreqCheckBoxF3 = new fldCheckboxField();
            this.Receiverf4 = new fldTextField();
            this.ReceiverTestFreqCheckBoxF4 = new fldCheckboxField();
            this.RSSIMeasurementAtF0 = new fldTextField();
            this.RSSIReceiverGainFactor = new fldTextField();
            this.fraReceiver = new fldFrame();
            this.CalibrateReceiver = new fldTrigger();
            this.FldCalInstructions1 = new fldCalInstructions();
            this.fraReceiver.SuspendLayout();
            this.SuspendLayout();
            // 
            // ReceiverSigInputLvl
            // 
            this.ReceiverSigInputLvl.Caption = "Receiver sig input lvl";
            this.ReceiverSigInputLvl.ID = "ReceiverSigInputLvl";
            this.ReceiverSigInputLvl.LabelWidthFactor = 0.6;
            this.ReceiverSigInputLvl.Location = new System.Drawing.Point(8, 18);
            this.ReceiverSigInputLvl.Name = "ReceiverSigInputLvl";
            this.ReceiverSigInputLvl.NavigatorStream = 0;
            this.ReceiverSigInputLvl.ReadOnly = false;
            this.ReceiverSigInputLvl.Size = new System.Drawing.Size(346, 24);
            // 
            // Receiverf0
            // 
            this.Receiverf0.Caption = "Receiverf0";
            this.Receiverf0.ID = "Receiverf0";
            this.Receiverf0.LabelWidthFactor = 0.6;
            this.Receiverf0.Location = new System.Drawing.Point(8, 44);
            this.Receiverf0.Name = "Receiverf0";
            this.Receiverf0.NavigatorStream = 0;
            this.Receiverf0.ReadOnly = true;
            this.Receiverf0.Size = new System.Drawing.Size(346, 24);
            // 
            // ReceiverTestFreqCheckBoxF0
            // 
            this.ReceiverTestFreqCheckBoxF0.Caption = "Receiver test freq check box F0";
            this.ReceiverTestFreqCheckBoxF0.ID = "ReceiverTestFreqCheckBoxF0";
            this.ReceiverTestFreqCheckBoxF0.LabelWidthFactor = 0.6;
            this.ReceiverTestFreqCheckBoxF0.Location = new System.Drawing.Point(8, 70);
            this.ReceiverTestFreqCheckBoxF0.Name = "ReceiverTestFreqCheckBoxF0";
            this.ReceiverTestFreqCheckBoxF0.NavigatorStream = 0;
            this.ReceiverTestFreqCheckBoxF0.Size = new System.Drawing.Size(346, 24);
            // 
            // Receiverf1
            // 
            this.Receiverf1.Caption = "Receiverf1";
            this.Receiverf1.ID = "Receiverf1";
            this.Receiverf1.LabelWidthFactor = 0.6;
            this.Receiverf1.Location = new System.Drawing.Point(8, 96);
            this.Receiverf1.Name = "Receiverf1";
            this.Receiverf1.NavigatorStream = 0;
            this.Receiverf1.ReadOnly = true;
            this.Receiverf1.Size = new System.Drawing.Size(346, 24);
            // 
            // ReceiverTestFreqCheckBoxF1
            // 
            this.ReceiverTestFreqCheckBoxF1.Caption = "Receiver test freq check box F1";
            this.ReceiverTestFreqCheckBoxF1.ID = "ReceiverTestFreqCheckBoxF1";
            this.ReceiverTestFreqCheckBoxF1.LabelWidthFactor = 0.6;
            this.ReceiverTestFreqCheckBoxF1.Location = new System.Drawing.Point(8, 122);
            this.ReceiverTestFreqCheckBoxF1.Name = "ReceiverTestFreqCheckBoxF1";
            this.ReceiverTestFreqCheckBoxF1.NavigatorStream = 0;
            this.ReceiverTestFreqCheckBoxF1.Size = new System.Drawing.Size(346, 24);
            // 
            // Receiverf2
            // 
            this.Receiverf2.Caption = "Receiverf2";
            this.Receiverf2.ID = "Receiverf2";
            this.Receiverf2.LabelWidthFactor = 0.6;
            this.Receiverf2.Location = new System.Drawing.Point(8, 148);
            this.Receiverf2.Name = "Receiverf2";
            this.Receiverf2.NavigatorStream = 0;
            this.Receiverf2.ReadOnly = true;
            this.Receiverf2.Size = new System.Drawing.Size(346, 24);
            // 
            // ReceiverTestFreqCheckBoxF2
            // 
            this.ReceiverTestFreqCheckBoxF2.Caption = "Receiver test freq check box F2";
            this.ReceiverTestFreqCheckBoxF2.ID = "ReceiverTestFreqCheckBoxF2";
            this.ReceiverTestFreqCheckBoxF2.LabelWidthFactor = 0.6;
            this.ReceiverTestFreqCheckBoxF2.Location = new System.Drawing.Point(8, 174);
            this.ReceiverTestFreqCheckBoxF2.Name = "ReceiverTestFreqCheckBoxF2";
            this.ReceiverTestFreqCheckBoxF2.NavigatorStream = 0;
            this.ReceiverTestFreqCheckBoxF2.Size = new System.Drawing.Size(346, 24);
            // 
            // Receiverf3
            // 
            this.Receiverf3.Caption = "Receiverf3";
            this.Receiverf3.ID = "Receiverf3";
            this.Receiverf3.LabelWidthFactor = 0.6;
            this.Receiverf3.Location = new System.Drawing.Point(8, 200);
            this.Receiverf3.Name = "Receiverf3";
            this.Receiverf3.NavigatorStream = 0;
            this.Receiverf3.ReadOnly = true;
            this.Receiverf3.Size = new System.Drawing.Size(346, 24);
            // 
            // ReceiverTestFreqCheckBoxF3
            // 
            this.ReceiverTestFreqCheckBoxF3.Caption = "Receiver test freq check box F3";
            this.ReceiverTestFreqCheckBoxF3.ID = "ReceiverTestFreqCheckBoxF3";
            this.ReceiverTestFreqCheckBoxF3.LabelWidthFactor = 0.6;
            this.ReceiverTestFreqCheckBoxF3.Location = new System.Drawing.Point(8, 226);
            this.ReceiverTestFreqCheckBoxF3.Name = "ReceiverTestFreqCheckBoxF3";
            this.ReceiverTestFreqCheckBoxF3.NavigatorStream = 0;
            this.ReceiverTestFreqCheckBoxF3.Size = new System.Drawing.Size(346, 24);
            // 
            // Receiverf4
            // 
            this.Receiverf4.Caption = "Receiverf4";
            this.Receiverf4.ID = "Receiverf4";
            this.Receiverf4.LabelWidthFactor = 0.6;
            this.Receiverf4.Location = new System.Drawing.Point(8, 252);
            this.Receiverf4.Name = "Receiverf4";
            this.Receiverf4.NavigatorStream = 0;
            this.Receiverf4.ReadOnly = true;
            this.Receiverf4.Size = new System.Drawing.Size(346, 24);
            // 
            // ReceiverTestFreqCheckBoxF4
            // 
            this.ReceiverTestFreqCheckBoxF4.Caption = "Receiver test freq check box F4";
            this.ReceiverTestFreqCheckBoxF4.ID = "ReceiverTestFreqCheckBoxF4";
            this.ReceiverTestFreqCheckBoxF4.LabelWidthFactor = 0.6;
            this.ReceiverTestFreqCheckBoxF4.Location = new System.Drawing.Point(8, 278);
            this.ReceiverTestFreqCheckBoxF4.Name = "ReceiverTestFreqCheckBoxF4";
            this.ReceiverTestFreqCheckBoxF4.NavigatorStream = 0;
            this.ReceiverTestFreqCheckBoxF4.Size = new System.Drawing.Size(346, 24);
            // 
            // RSSIMeasurementAtF0
            // 
            this.RSSIMeasurementAtF0.Caption = "RSSI measurement at F0";
            this.RSSIMeasurementAtF0.ID = "RSSIMeasurementAtF0";
            this.RSSIMeasurementAtF0.LabelWidthFactor = 0.6;
            this.RSSIMeasurementAtF0.Location = new System.Drawing.Point(8, 304);
            this.RSSIMeasurementAtF0.Name = "RSSIMeasurementAtF0";
            this.RSSIMeasurementAtF0.NavigatorStream = 0;
            this.RSSIMeasurementAtF0.ReadOnly = false;
            this.RSSIMeasurementAtF0.Size = new System.Drawing.Size(346, 24);
            // 
            // RSSIReceiverGainFactor
            // 
            this.RSSIReceiverGainFactor.Caption = "RSSI receiver gain factor";
            this.RSSIReceiverGainFactor.ID = "RSSIReceiverGainFactor";
            this.RSSIReceiverGainFactor.LabelWidthFactor = 0.6;
            this.RSSIReceiverGainFactor.Location = new System.Drawing.Point(8, 330);
            this.RSSIReceiverGainFactor.Name = "RSSIReceiverGainFactor";
            this.RSSIReceiverGainFactor.NavigatorStream = 0;
            this.RSSIReceiverGainFactor.ReadOnly = false;
            this.RSSIReceiverGainFactor.Size = new System.Drawing.Size(346, 24);
            // 
            // fraReceiver
            // 
            this.fraReceiver.Controls.Add(this.ReceiverSigInputLvl);
            this.fraReceiver.Controls.Add(this.Receiverf0);
            this.fraReceiver.Controls.Add(this.ReceiverTestFreqCheckBoxF0);
            this.fraReceiver.Controls.Add(this.Receiverf1);
            this.fraReceiver.Controls.Add(this.ReceiverTestFreqCheckBoxF1);
            this.fraReceiver.Controls.Add(this.Receiverf2);
            this.fraReceiver.Controls.Add(this.ReceiverTestFreqCheckBoxF2);
            this.fraReceiver.Controls.Add(this.Receiverf3);
            this.fraReceiver.Controls.Add(this.ReceiverTestFreqCheckBoxF3);
            this.fraReceiver.Controls.Add(this.Receiverf4);
            this.fraReceiver.Controls.Add(this.ReceiverTestFreqCheckBoxF4);
            this.fraReceiver.Controls.Add(this.RSSIMeasurementAtF0);
            this.fraReceiver.Controls.Add(this.RSSIReceiverGainFactor);
            this.fraReceiver.Location = new System.Drawing.Point(8, 6);
            this.fraReceiver.Name = "fraReceiver";
            this.fraReceiver.Size = new System.Drawing.Size(362, 362);
            this.fraReceiver.TabStop = false;
            this.fraReceiver.Text = "Receiver";
            // 
            // CalibrateReceiver
            // 
            this.CalibrateReceiver.ID = "CalibrateReceiver";
            this.CalibrateReceiver.Caption = "Calibrate";
            this.CalibrateReceiver.Location = new System.Drawing.Point(380, 6);
            this.CalibrateReceiver.Name = "CalibrateReceiver";
            this.CalibrateReceiver.NavigatorStream = 0;
            this.CalibrateReceiver.Size = new System.Drawing.Size(160, 28);
            // 
            // FldCalInstructions1
            // 
            this.FldCalInstructions1.ID = "RECEIVER_INSTRUCTIONS";
            this.FldCalInstructions1.Location = new System.Drawing.Point(380, 42);
            this.FldCalInstructions1.Name = "FldCalInstructions1";
            this.FldCalInstructions1.Size = new System.Drawing.Size(515, 345);
            // 
            // usrctlCalReceiver
            // 
            this.Controls.Add(this.fraReceiver);
            this.Controls.Add(this.CalibrateReceiver);
            this.Controls.Add(this.FldCalInstructions1);
            this.AutoScroll = true;
            this.Name = "usrctlCalReceiver";
            this.Size = new System.Drawing.Size(900, 393);
            this.Controls.SetChildIndex(this.fraReceiver, 0);
            this.Controls.SetChildIndex(this.CalibrateReceiver, 0);
            this.Controls.SetChildIndex(this.FldCalInstructions1, 0);
            this.fraReceiver.ResumeLayout(false);
            this.ResumeLayout(false);
        }
    }
}
