using System.Diagnostics;
using System.ComponentModel;
using Microsoft.VisualBasic.CompilerServices;

namespace UI
{
	[DesignerGenerated()]
	internal class usrctlCalFinalGateBias2 : XPAUserControlBase
	{
	
		[DebuggerNonUserCode()]
		public usrctlCalFinalGateBias2()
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(UI.usrctlCalFinalGateBias2));
            this.fldFrame2 = new UI.fldFrame();
            this.Label2 = new System.Windows.Forms.Label();
            this.txtBias2CurrentValueD = new UI.fldTextField();
            this.txtBias2CurrentValueA = new UI.fldTextField();
            this.txtBias2TargetCurrentD = new UI.fldTextField();
            this.txtBias2TargetCurrentA = new UI.fldTextField();
            this.Label1 = new System.Windows.Forms.Label();
            this.fldSliderField4 = new UI.fldSliderField();
            this.txtBias2StandbyCurrent = new UI.fldTextField();
            this.fldSliderField1 = new UI.fldSliderField();
            this.cmdSetBias2StandbyCurrent = new UI.fldTrigger();
            this.FldCalInstructions1 = new UI.fldCalInstructions();
            this.fldFrame2.SuspendLayout();
            this.SuspendLayout();
            // 
            // fldFrame2
            // 
            resources.ApplyResources(this.fldFrame2, "fldFrame2");
            this.fldFrame2.Controls.Add(this.Label2);
            this.fldFrame2.Controls.Add(this.txtBias2CurrentValueD);
            this.fldFrame2.Controls.Add(this.txtBias2CurrentValueA);
            this.fldFrame2.Controls.Add(this.txtBias2TargetCurrentD);
            this.fldFrame2.Controls.Add(this.txtBias2TargetCurrentA);
            this.fldFrame2.Controls.Add(this.Label1);
            this.fldFrame2.Controls.Add(this.fldSliderField4);
            this.fldFrame2.Controls.Add(this.txtBias2StandbyCurrent);
            this.fldFrame2.Controls.Add(this.fldSliderField1);
            this.fldFrame2.Controls.Add(this.cmdSetBias2StandbyCurrent);
            this.fldFrame2.Name = "fldFrame2";
            this.fldFrame2.TabStop = false;
            // 
            // Label2
            // 
            resources.ApplyResources(this.Label2, "Label2");
            this.Label2.Name = "Label2";
            // 
            // txtBias2CurrentValueD
            // 
            resources.ApplyResources(this.txtBias2CurrentValueD, "txtBias2CurrentValueD");
            this.txtBias2CurrentValueD.Caption = "Bias2CurrentValueD";
            this.txtBias2CurrentValueD.ID = "Bias2CurrentValueD";
            this.txtBias2CurrentValueD.LabelWidthFactor = 0.02;
            this.txtBias2CurrentValueD.Name = "txtBias2CurrentValueD";
            this.txtBias2CurrentValueD.NavigatorStream = 0;
            this.txtBias2CurrentValueD.ReadOnly = true;
            // 
            // txtBias2CurrentValueA
            // 
            resources.ApplyResources(this.txtBias2CurrentValueA, "txtBias2CurrentValueA");
            this.txtBias2CurrentValueA.Caption = "Bias2CurrentValueA";
            this.txtBias2CurrentValueA.ID = "Bias2CurrentValueA";
            this.txtBias2CurrentValueA.LabelWidthFactor = 0.02;
            this.txtBias2CurrentValueA.Name = "txtBias2CurrentValueA";
            this.txtBias2CurrentValueA.NavigatorStream = 0;
            this.txtBias2CurrentValueA.ReadOnly = true;
            // 
            // txtBias2TargetCurrentD
            // 
            this.txtBias2TargetCurrentD.Caption = "Bias2TargetCurrentD";
            resources.ApplyResources(this.txtBias2TargetCurrentD, "txtBias2TargetCurrentD");
            this.txtBias2TargetCurrentD.ID = "Bias2TargetCurrentD";
            this.txtBias2TargetCurrentD.LabelWidthFactor = 0.6;
            this.txtBias2TargetCurrentD.Name = "txtBias2TargetCurrentD";
            this.txtBias2TargetCurrentD.NavigatorStream = 0;
            this.txtBias2TargetCurrentD.ReadOnly = true;
            // 
            // txtBias2TargetCurrentA
            // 
            this.txtBias2TargetCurrentA.Caption = "Bias2TargetCurrentA";
            resources.ApplyResources(this.txtBias2TargetCurrentA, "txtBias2TargetCurrentA");
            this.txtBias2TargetCurrentA.ID = "Bias2TargetCurrentA";
            this.txtBias2TargetCurrentA.LabelWidthFactor = 0.6;
            this.txtBias2TargetCurrentA.Name = "txtBias2TargetCurrentA";
            this.txtBias2TargetCurrentA.NavigatorStream = 0;
            this.txtBias2TargetCurrentA.ReadOnly = true;
            // 
            // Label1
            // 
            resources.ApplyResources(this.Label1, "Label1");
            this.Label1.Name = "Label1";
            // 
            // fldSliderField4
            // 
            resources.ApplyResources(this.fldSliderField4, "fldSliderField4");
            this.fldSliderField4.ID = "Bias2DACSliderD";
            this.fldSliderField4.Name = "fldSliderField4";
            this.fldSliderField4.SafetyMarginParameter = "FinalGateBias";
            // 
            // txtBias2StandbyCurrent
            // 
            this.txtBias2StandbyCurrent.Caption = "Bias2StandbyCurrent";
            resources.ApplyResources(this.txtBias2StandbyCurrent, "txtBias2StandbyCurrent");
            this.txtBias2StandbyCurrent.ID = "Bias2StandbyCurrent";
            this.txtBias2StandbyCurrent.LabelWidthFactor = 0.6;
            this.txtBias2StandbyCurrent.Name = "txtBias2StandbyCurrent";
            this.txtBias2StandbyCurrent.NavigatorStream = 0;
            this.txtBias2StandbyCurrent.ReadOnly = false;
            // 
            // fldSliderField1
            // 
            resources.ApplyResources(this.fldSliderField1, "fldSliderField1");
            this.fldSliderField1.ID = "Bias2DACSliderA";
            this.fldSliderField1.Name = "fldSliderField1";
            this.fldSliderField1.SafetyMarginParameter = "FinalGateBias";
            // 
            // cmdSetBias2StandbyCurrent
            // 
            resources.ApplyResources(this.cmdSetBias2StandbyCurrent, "cmdSetBias2StandbyCurrent");
            this.cmdSetBias2StandbyCurrent.ID = "SetBias2StandbyCurrent";
            this.cmdSetBias2StandbyCurrent.Name = "cmdSetBias2StandbyCurrent";
            this.cmdSetBias2StandbyCurrent.NavigatorStream = 0;
            // 
            // FldCalInstructions1
            // 
            resources.ApplyResources(this.FldCalInstructions1, "FldCalInstructions1");
            this.FldCalInstructions1.GoToStepNumber = 1;
            this.FldCalInstructions1.ID = "FINALBIAS2_INSTRUCTIONS";
            this.FldCalInstructions1.Name = "FldCalInstructions1";
            // 
            // usrctlCalFinalGateBias2
            // 
            this.Controls.Add(this.FldCalInstructions1);
            this.Controls.Add(this.fldFrame2);
            this.Name = "usrctlCalFinalGateBias2";
            resources.ApplyResources(this, "$this");
            this.Controls.SetChildIndex(this.fldFrame2, 0);
            this.Controls.SetChildIndex(this.FldCalInstructions1, 0);
            this.fldFrame2.ResumeLayout(false);
            this.fldFrame2.PerformLayout();
            this.ResumeLayout(false);

        }
		private fldFrame fldFrame2;
		private fldTextField txtBias2CurrentValueD;
		private fldTextField txtBias2CurrentValueA;
		private fldTextField txtBias2StandbyCurrent;
		private fldTextField txtBias2TargetCurrentA;
		private fldTextField txtBias2TargetCurrentD;
		private fldSliderField fldSliderField1;
		internal System.Windows.Forms.Label Label1;
		private fldSliderField fldSliderField4;
		internal System.Windows.Forms.Label Label2;
		private fldTrigger cmdSetBias2StandbyCurrent;
		internal fldCalInstructions FldCalInstructions1;
	}
}
