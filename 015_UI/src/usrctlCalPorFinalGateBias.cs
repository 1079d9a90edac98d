using System.Diagnostics;
using System.Windows.Forms;

namespace UI
{
    /// <summary>
    /// The final gate bias calibration page of the portables (A, C and D points of bias 1).
    /// Calibration page of the calibration tiers (028); its fields, triggers and instructions are the ones
    /// that the tier's test initialisation, trigger, field and form-validation handlers name under this page.
    /// </summary>
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    internal class usrctlCalPorFinalGateBias : XPAUserControlBase
    {
        [DebuggerNonUserCode()]
        public usrctlCalPorFinalGateBias()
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
        private fldTextField Bias1StandbyCurrent;
        private fldTextField Bias1TargetCurrentA;
        private fldSliderField Bias1DACSliderA;
        private fldTextField Bias1CurrentValueA;
        private fldTextField Bias1TargetCurrentC;
        private fldSliderField Bias1DACSliderC;
        private fldTextField Bias1CurrentValueC;
        private fldTextField Bias1TargetCurrentD;
        private fldSliderField Bias1DACSliderD;
        private fldTextField Bias1CurrentValueD;
        private fldFrame fraFinalBias;
        private fldTrigger SetPorBias1StandbyCurrent;
        internal fldCalInstructions FldCalInstructions1;

        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            this.Bias1StandbyCurrent = new fldTextField();
            this.Bias1TargetCurrentA = new fldTextField();
            this.Bias1DACSliderA = new fldSliderField();
            this.Bias1CurrentValueA = new fldTextField();
            this.Bias1TargetCurrentC = new fldTextField();
            this.Bias1DACSliderC = new fldSliderField();
            this.Bias1CurrentValueC = new fldTextField();
            this.Bias1TargetCurrentD = new fldTextField();
            this.Bias1DACSliderD = new fldSliderField();
            this.Bias1CurrentValueD = new fldTextField();
            this.fraFinalBias = new fldFrame();
            this.SetPorBias1StandbyCurrent = new fldTrigger();
            this.FldCalInstructions1 = new fldCalInstructions();
            this.fraFinalBias.SuspendLayout();
            this.SuspendLayout();
            // 
            // Bias1StandbyCurrent
            // 
            this.Bias1StandbyCurrent.Caption = "Bias1 standby current";
            this.Bias1StandbyCurrent.ID = "Bias1StandbyCurrent";
            this.Bias1StandbyCurrent.LabelWidthFactor = 0.6;
            this.Bias1StandbyCurrent.Location = new System.Drawing.Point(8, 18);
            this.Bias1StandbyCurrent.Name = "Bias1StandbyCurrent";
            this.Bias1StandbyCurrent.NavigatorStream = 0;
            this.Bias1StandbyCurrent.ReadOnly = false;
            this.Bias1StandbyCurrent.Size = new System.Drawing.Size(346, 24);
            // 
            // Bias1TargetCurrentA
            // 
            this.Bias1TargetCurrentA.Caption = "Bias1 target current A";
            this.Bias1TargetCurrentA.ID = "Bias1TargetCurrentA";
            this.Bias1TargetCurrentA.LabelWidthFactor = 0.6;
            this.Bias1TargetCurrentA.Location = new System.Drawing.Point(8, 44);
            this.Bias1TargetCurrentA.Name = "Bias1TargetCurrentA";
            this.Bias1TargetCurrentA.NavigatorStream = 0;
            this.Bias1TargetCurrentA.ReadOnly = true;
            this.Bias1TargetCurrentA.Size = new System.Drawing.Size(346, 24);
            // 
            // Bias1DACSliderA
            // 
            this.Bias1DACSliderA.ID = "Bias1DACSliderA";
            this.Bias1DACSliderA.SafetyMarginParameter = "FinalGateBias";
            this.Bias1DACSliderA.Location = new System.Drawing.Point(8, 70);
            this.Bias1DACSliderA.Name = "Bias1DACSliderA";
            this.Bias1DACSliderA.NavigatorStream = 0;
            this.Bias1DACSliderA.Size = new System.Drawing.Size(346, 45);
            // 
            // Bias1CurrentValueA
            // 
            this.Bias1CurrentValueA.Caption = "Bias1 current value A";
            this.Bias1CurrentValueA.ID = "Bias1CurrentValueA";
            this.Bias1CurrentValueA.LabelWidthFactor = 0.6;
            this.Bias1CurrentValueA.Location = new System.Drawing.Point(8, 117);
            this.Bias1CurrentValueA.Name = "Bias1CurrentValueA";
            this.Bias1CurrentValueA.NavigatorStream = 0;
            this.Bias1CurrentValueA.ReadOnly = true;
            this.Bias1CurrentValueA.Size = new System.Drawing.Size(346, 24);
            // 
            // Bias1TargetCurrentC
            // 
            this.Bias1TargetCurrentC.Caption = "Bias1 target current C";
            this.Bias1TargetCurrentC.ID = "Bias1TargetCurrentC";
            this.Bias1TargetCurrentC.LabelWidthFactor = 0.6;
            this.Bias1TargetCurrentC.Location = new System.Drawing.Point(8, 143);
            this.Bias1TargetCurrentC.Name = "Bias1TargetCurrentC";
            this.Bias1TargetCurrentC.NavigatorStream = 0;
            this.Bias1TargetCurrentC.ReadOnly = true;
            this.Bias1TargetCurrentC.Size = new System.Drawing.Size(346, 24);
            // 
            // Bias1DACSliderC
            // 
            this.Bias1DACSliderC.ID = "Bias1DACSliderC";
            this.Bias1DACSliderC.SafetyMarginParameter = "FinalGateBias";
            this.Bias1DACSliderC.Location = new System.Drawing.Point(8, 169);
            this.Bias1DACSliderC.Name = "Bias1DACSliderC";
            this.Bias1DACSliderC.NavigatorStream = 0;
            this.Bias1DACSliderC.Size = new System.Drawing.Size(346, 45);
            // 
            // Bias1CurrentValueC
            // 
            this.Bias1CurrentValueC.Caption = "Bias1 current value C";
            this.Bias1CurrentValueC.ID = "Bias1CurrentValueC";
            this.Bias1CurrentValueC.LabelWidthFactor = 0.6;
            this.Bias1CurrentValueC.Location = new System.Drawing.Point(8, 216);
            this.Bias1CurrentValueC.Name = "Bias1CurrentValueC";
            this.Bias1CurrentValueC.NavigatorStream = 0;
            this.Bias1CurrentValueC.ReadOnly = true;
            this.Bias1CurrentValueC.Size = new System.Drawing.Size(346, 24);
            // 
            // Bias1TargetCurrentD
            // 
            this.Bias1TargetCurrentD.Caption = "Bias1 target current D";
            this.Bias1TargetCurrentD.ID = "Bias1TargetCurrentD";
            this.Bias1TargetCurrentD.LabelWidthFactor = 0.6;
            this.Bias1TargetCurrentD.Location = new System.Drawing.Point(8, 242);
            this.Bias1TargetCurrentD.Name = "Bias1TargetCurrentD";
            this.Bias1TargetCurrentD.NavigatorStream = 0;
            this.Bias1TargetCurrentD.ReadOnly = true;
            this.Bias1TargetCurrentD.Size = new System.Drawing.Size(346, 24);
            // 
            // Bias1DACSliderD
            // 
            this.Bias1DACSliderD.ID = "Bias1DACSliderD";
            this.Bias1DACSliderD.SafetyMarginParameter = "FinalGateBias";
            this.Bias1DACSliderD.Location = new System.Drawing.Point(8, 268);
            this.Bias1DACSliderD.Name = "Bias1DACSliderD";
            this.Bias1DACSliderD.NavigatorStream = 0;
            this.Bias1DACSliderD.Size = new System.Drawing.Size(346, 45);
            // 
            // Bias1CurrentValueD
            // 
            this.Bias1CurrentValueD.Caption = "Bias1 current value D";
            this.Bias1CurrentValueD.ID = "Bias1CurrentValueD";
            this.Bias1CurrentValueD.LabelWidthFactor = 0.6;
            this.Bias1CurrentValueD.Location = new System.Drawing.Point(8, 315);
            this.Bias1CurrentValueD.Name = "Bias1CurrentValueD";
            this.Bias1CurrentValueD.NavigatorStream = 0;
            this.Bias1CurrentValueD.ReadOnly = true;
            this.Bias1CurrentValueD.Size = new System.Drawing.Size(346, 24);
            // 
            // fraFinalBias
            // 
            this.fraFinalBias.Controls.Add(this.Bias1StandbyCurrent);
            this.fraFinalBias.Controls.Add(this.Bias1TargetCurrentA);
            this.fraFinalBias.Controls.Add(this.Bias1DACSliderA);
            this.fraFinalBias.Controls.Add(this.Bias1CurrentValueA);
            this.fraFinalBias.Controls.Add(this.Bias1TargetCurrentC);
            this.fraFinalBias.Controls.Add(this.Bias1DACSliderC);
            this.fraFinalBias.Controls.Add(this.Bias1CurrentValueC);
            this.fraFinalBias.Controls.Add(this.Bias1TargetCurrentD);
            this.fraFinalBias.Controls.Add(this.Bias1DACSliderD);
            this.fraFinalBias.Controls.Add(this.Bias1CurrentValueD);
            this.fraFinalBias.Location = new System.Drawing.Point(8, 6);
            this.fraFinalBias.Name = "fraFinalBias";
            this.fraFinalBias.Size = new System.Drawing.Size(362, 347);
            this.fraFinalBias.TabStop = false;
            this.fraFinalBias.Text = "Final bias";
            // 
            // SetPorBias1StandbyCurrent
            // 
            this.SetPorBias1StandbyCurrent.ID = "SetPorBias1StandbyCurrent";
            this.SetPorBias1StandbyCurrent.Caption = "Set standby current";
            this.SetPorBias1StandbyCurrent.Location = new System.Drawing.Point(380, 6);
            this.SetPorBias1StandbyCurrent.Name = "SetPorBias1StandbyCurrent";
            this.SetPorBias1StandbyCurrent.NavigatorStream = 0;
            this.SetPorBias1StandbyCurrent.Size = new System.Drawing.Size(160, 28);
            // 
            // FldCalInstructions1
            // 
            this.FldCalInstructions1.GoToStepNumber = 1;
            this.FldCalInstructions1.ID = "FINALBIAS1_INSTRUCTIONS";
            this.FldCalInstructions1.Location = new System.Drawing.Point(380, 42);
            this.FldCalInstructions1.Name = "FldCalInstructions1";
            this.FldCalInstructions1.Size = new System.Drawing.Size(515, 345);
            // 
            // usrctlCalPorFinalGateBias
            // 
            this.Controls.Add(this.fraFinalBias);
            this.Controls.Add(this.SetPorBias1StandbyCurrent);
            this.Controls.Add(this.FldCalInstructions1);
            this.AutoScroll = true;
            this.Name = "usrctlCalPorFinalGateBias";
            this.Size = new System.Drawing.Size(900, 393);
            this.Controls.SetChildIndex(this.fraFinalBias, 0);
            this.Controls.SetChildIndex(this.SetPorBias1StandbyCurrent, 0);
            this.Controls.SetChildIndex(this.FldCalInstructions1, 0);
            this.fraFinalBias.ResumeLayout(false);
            this.ResumeLayout(false);
        }
    }
}
