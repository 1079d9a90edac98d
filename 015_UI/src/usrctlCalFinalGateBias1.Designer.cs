using System.Diagnostics;
using System.ComponentModel;
using Microsoft.VisualBasic.CompilerServices;

namespace UI
{
	[DesignerGenerated()]
	internal class usrctlCalFinalGateBias1 : XPAUserControlBase
	{
	
		[DebuggerNonUserCode()]
		public usrctlCalFinalGateBias1()
		{
			InitializeComponent();
		}
	
		//UserControl overrides dispose to clean up the component list.
		[DebuggerNonUserCode()]
		protected override void Dispose(bool disposing)
		{
			try {
				if (disposing && components != null) {
					components.Dispose();
				}
			}
			finally {
				base.Dispose(disposing);
			}
		}
	
		//Required by the Windows Form Designer
		private System.ComponentModel.IContainer components;
	
		//NOTE: The following procedure is required by the Windows Form Designer
		//It can be modified using the Windows Form Designer.  
		//Do not modify it using the code editor.
		[DebuggerStepThrough()]
		private void InitializeComponent()
		{
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(UI.usrctlCalFinalGateBias1));
            this.fldFrame2 = new UI.fldFrame();
            this.Label2 = new System.Windows.Forms.Label();
            this.txtBias1CurrentValueA = new UI.fldTextField();
            this.txtBias1CurrentValueD = new UI.fldTextField();
            this.Label1 = new System.Windows.Forms.Label();
            this.Bias1TargetCurrentD = new UI.fldTextField();
            this.Bias1TargetCurrentA = new UI.fldTextField();
            this.Bias1DACSliderD = new UI.fldSliderField();
            this.Bias1StandbyCurrent = new UI.fldTextField();
            this.Bias1DACSliderA = new UI.fldSliderField();
            this.cmdSetBias1StandbyCurrent = new UI.fldTrigger();
            this.FldCalInstructions1 = new UI.fldCalInstructions();
            this.fldFrame2.SuspendLayout();
            this.SuspendLayout();
            // 
            // fldFrame2
            // 
            resources.ApplyResources(this.fldFrame2, "fldFrame2");
            this.fldFrame2.Controls.Add(this.Label2);
            this.fldFrame2.Controls.Add(this.txtBias1CurrentValueA);
            this.fldFrame2.Controls.Add(this.txtBias1CurrentValueD);
            this.fldFrame2.Controls.Add(this.Label1);
            this.fldFrame2.Controls.Add(this.Bias1TargetCurrentD);
            this.fldFrame2.Controls.Add(this.Bias1TargetCurrentA);
            this.fldFrame2.Controls.Add(this.Bias1DACSliderD);
            this.fldFrame2.Controls.Add(this.Bias1StandbyCurrent);
            this.fldFrame2.Controls.Add(this.Bias1DACSliderA);
            this.fldFrame2.Controls.Add(this.cmdSetBias1StandbyCurrent);
            this.fldFrame2.Name = "fldFrame2";
            this.fldFrame2.TabStop = false;
            // 
            // Label2
            // 
            resources.ApplyResources(this.Label2, "Label2");
            this.Label2.Name = "Label2";
            // 
            // txtBias1CurrentValueA
            // 
            resources.ApplyResources(this.txtBias1CurrentValueA, "txtBias1CurrentValueA");
            this.txtBias1CurrentValueA.Caption = "Bias1CurrentValueA";
            this.txtBias1CurrentValueA.ID = "Bias1CurrentValueA";
            this.txtBias1CurrentValueA.LabelWidthFactor = 0.02;
            this.txtBias1CurrentValueA.Name = "txtBias1CurrentValueA";
            this.txtBias1CurrentValueA.NavigatorStream = 0;
            this.txtBias1CurrentValueA.ReadOnly = true;
            // 
            // txtBias1CurrentValueD
            // 
            resources.ApplyResources(this.txtBias1CurrentValueD, "txtBias1CurrentValueD");
            this.txtBias1CurrentValueD.Caption = "Bias1CurrentValueD";
            this.txtBias1CurrentValueD.ID = "Bias1CurrentValueD";
            this.txtBias1CurrentValueD.LabelWidthFactor = 0.02;
            this.txtBias1CurrentValueD.Name = "txtBias1CurrentValueD";
            this.txtBias1CurrentValueD.NavigatorStream = 0;
            this.txtBias1CurrentValueD.ReadOnly = true;
            // 
            // Label1
            // 
            resources.ApplyResources(this.Label1, "Label1");
            this.Label1.Name = "Label1";
            // 
            // Bias1TargetCurrentD
            // 
            this.Bias1TargetCurrentD.Caption = "Bias1TargetCurrentD";
            resources.ApplyResources(this.Bias1TargetCurrentD, "Bias1TargetCurrentD");
            this.Bias1TargetCurrentD.ID = "Bias1TargetCurrentD";
            this.Bias1TargetCurrentD.LabelWidthFactor = 0.6;
            this.Bias1TargetCurrentD.Name = "Bias1TargetCurrentD";
            this.Bias1TargetCurrentD.NavigatorStream = 0;
            this.Bias1TargetCurrentD.ReadOnly = true;
            // 
            // Bias1TargetCurrentA
            // 
            this.Bias1TargetCurrentA.Caption = "Bias1TargetCurrentA";
            resources.ApplyResources(this.Bias1TargetCurrentA, "Bias1TargetCurrentA");
            this.Bias1TargetCurrentA.ID = "Bias1TargetCurrentA";
            this.Bias1TargetCurrentA.LabelWidthFactor = 0.6;
            this.Bias1TargetCurrentA.Name = "Bias1TargetCurrentA";
            this.Bias1TargetCurrentA.NavigatorStream = 0;
            this.Bias1TargetCurrentA.ReadOnly = true;
            // 
            // Bias1DACSliderD
            // 
            resources.ApplyResources(this.Bias1DACSliderD, "Bias1DACSliderD");
            this.Bias1DACSliderD.ID = "Bias1DACSliderD";
            this.Bias1DACSliderD.Name = "Bias1DACSliderD";
            this.Bias1DACSliderD.SafetyMarginParameter = "FinalGateBias";
            // 
            // Bias1StandbyCurrent
            // 
            this.Bias1StandbyCurrent.Caption = "Bias1StandbyCurrent";
            resources.ApplyResources(this.Bias1StandbyCurrent, "Bias1StandbyCurrent");
            this.Bias1StandbyCurrent.ID = "Bias1StandbyCurrent";
            this.Bias1StandbyCurrent.LabelWidthFactor = 0.6;
            this.Bias1StandbyCurrent.Name = "Bias1StandbyCurrent";
            this.Bias1StandbyCurrent.NavigatorStream = 0;
            this.Bias1StandbyCurrent.ReadOnly = false;
            // 
            // Bias1DACSliderA
            // 
            resources.ApplyResources(this.Bias1DACSliderA, "Bias1DACSliderA");
            this.Bias1DACSliderA.ID = "Bias1DACSliderA";
            this.Bias1DACSliderA.Name = "Bias1DACSliderA";
            this.Bias1DACSliderA.SafetyMarginParameter = "FinalGateBias";
            // 
            // cmdSetBias1StandbyCurrent
            // 
            resources.ApplyResources(this.cmdSetBias1StandbyCurrent, "cmdSetBias1StandbyCurrent");
            this.cmdSetBias1StandbyCurrent.ID = "SetBias1StandbyCurrent";
            this.cmdSetBias1StandbyCurrent.Name = "cmdSetBias1StandbyCurrent";
            this.cmdSetBias1StandbyCurrent.NavigatorStream = 0;
            // 
            // FldCalInstructions1
            // 
            resources.ApplyResources(this.FldCalInstructions1, "FldCalInstructions1");
            this.FldCalInstructions1.GoToStepNumber = 1;
            this.FldCalInstructions1.ID = "FINALBIAS1_INSTRUCTIONS";
            this.FldCalInstructions1.Name = "FldCalInstructions1";
            // 
            // usrctlCalFinalGateBias1
            // 
            this.Controls.Add(this.FldCalInstructions1);
            this.Controls.Add(this.fldFrame2);
            this.Name = "usrctlCalFinalGateBias1";
            resources.ApplyResources(this, "$this");
            this.Controls.SetChildIndex(this.fldFrame2, 0);
            this.Controls.SetChildIndex(this.FldCalInstructions1, 0);
            this.fldFrame2.ResumeLayout(false);
            this.fldFrame2.PerformLayout();
            this.ResumeLayout(false);

        }
		private fldFrame fldFrame2;
		private fldTextField txtBias1CurrentValueA;
		private fldTextField txtBias1CurrentValueD;
		internal System.Windows.Forms.Label Label1;
		private fldTextField Bias1TargetCurrentD;
		private fldTextField Bias1TargetCurrentA;
		private fldSliderField Bias1DACSliderD;
		private fldTextField Bias1StandbyCurrent;
		private fldSliderField Bias1DACSliderA;
        private fldTrigger cmdSetBias1StandbyCurrent;
		internal System.Windows.Forms.Label Label2;
		internal fldCalInstructions FldCalInstructions1;
	}
}
