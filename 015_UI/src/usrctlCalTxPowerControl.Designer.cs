using System;
using System.Windows.Forms;

namespace UI
{
    [Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    class usrctlCalTxPowerControl : XPAUserControlBase
    {

        [System.Diagnostics.DebuggerNonUserCode()]
        public usrctlCalTxPowerControl()
        {
            InitializeComponent();
        }

        //UserControl overrides dispose to clean up the component list.
        [System.Diagnostics.DebuggerNonUserCode()]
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
        private fldFrame fldFrame5;
        private fldCheckboxField TxPwrCheckBoxF4;
        private fldCheckboxField TxPwrCheckBoxF3;
        private fldCheckboxField TxPwrCheckBoxF2;
        private fldCheckboxField TxPwrCheckBoxF1;
        private fldCheckboxField TxPwrCheckBoxF0;
        private fldTextField TxPwrf4;
        private fldTextField TxPwrf3;
        private fldTextField TxPwrf2;
        private fldTextField TxPwrf1;
        private fldTextField TxPwrf0;
        private fldFrame fldFrame2;
        private fldTextField TxPwrCurrentValH;
        private fldTextField TxPwrCurrentValM;
        private fldTextField TxPwrCurrentValL;
        private fldTextField TxPwrCurrentValVL;
        private fldSliderField TxPwrDACSliderH;
        private fldSliderField TxPwrDACSliderM;
        private fldSliderField TxPwrDACSliderL;
        private fldSliderField TxPwrDACSliderVL;
        private fldTextField TxPwrTargetPwrH;
        private fldTextField TxPwrTargetPwrM;
        private fldTextField TxPwrTargetPwrL;
        private fldTextField TxPwrTargetPwrVL;
        internal Label Label1;
        internal Label Label2;
        internal fldCalInstructions FldCalInstructions1;

        //Required by the Windows Form Designer
        //NOTE: The following procedure is required by the Windows Form Designer
        //It can be modified using the Windows Form Designer.  
        //Do not modify it using the code editor.
        [System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlCalTxPowerControl));
            this.fldFrame5 = new fldFrame();
            this.TxPwrCheckBoxF4 = new fldCheckboxField();
            this.TxPwrCheckBoxF3 = new fldCheckboxField();
            this.TxPwrCheckBoxF2 = new fldCheckboxField();
            this.TxPwrCheckBoxF1 = new fldCheckboxField();
            this.TxPwrCheckBoxF0 = new fldCheckboxField();
            this.TxPwrf4 = new fldTextField();
            this.TxPwrf3 = new fldTextField();
            this.TxPwrf2 = new fldTextField();
            this.TxPwrf1 = new fldTextField();
            this.TxPwrf0 = new fldTextField();
            this.fldFrame2 = new fldFrame();
            this.TxPwrCurrentValH = new fldTextField();
            this.Label2 = new Label();
            this.TxPwrTargetPwrH = new fldTextField();
            this.TxPwrCurrentValM = new fldTextField();
            this.Label1 = new Label();
            this.TxPwrCurrentValL = new fldTextField();
            this.TxPwrTargetPwrM = new fldTextField();
            this.TxPwrDACSliderH = new fldSliderField();
            this.TxPwrCurrentValVL = new fldTextField();
            this.TxPwrTargetPwrL = new fldTextField();
            this.TxPwrDACSliderM = new fldSliderField();
            this.TxPwrDACSliderL = new fldSliderField();
            this.TxPwrTargetPwrVL = new fldTextField();
            this.TxPwrDACSliderVL = new fldSliderField();
            this.FldCalInstructions1 = new fldCalInstructions();
            this.fldFrame5.SuspendLayout();
            this.fldFrame2.SuspendLayout();
            this.SuspendLayout();
			resources.ApplyResources(this.fldFrame5, "fldFrame5");
			this.fldFrame5.Controls.Add(this.TxPwrCheckBoxF4);
			this.fldFrame5.Controls.Add(this.TxPwrCheckBoxF3);
			this.fldFrame5.Controls.Add(this.TxPwrCheckBoxF2);
			this.fldFrame5.Controls.Add(this.TxPwrCheckBoxF1);
			this.fldFrame5.Controls.Add(this.TxPwrCheckBoxF0);
			this.fldFrame5.Controls.Add(this.TxPwrf4);
			this.fldFrame5.Controls.Add(this.TxPwrf3);
			this.fldFrame5.Controls.Add(this.TxPwrf2);
			this.fldFrame5.Controls.Add(this.TxPwrf1);
			this.fldFrame5.Controls.Add(this.TxPwrf0);
			this.fldFrame5.Name = "fldFrame5";
			this.fldFrame5.TabStop = false;
			// 
			// TxPwrCheckBoxF4
			// 
			this.TxPwrCheckBoxF4.Caption = "";
			resources.ApplyResources(this.TxPwrCheckBoxF4, "TxPwrCheckBoxF4");
			this.TxPwrCheckBoxF4.ID = "TxPwrCheckBoxF4";
			this.TxPwrCheckBoxF4.LabelWidthFactor = 0.02D;
			this.TxPwrCheckBoxF4.Name = "TxPwrCheckBoxF4";
			this.TxPwrCheckBoxF4.NavigatorStream = ((short)(0));
			this.TxPwrCheckBoxF4.Value = System.Convert.ToInt16(0);
			// 
			// TxPwrCheckBoxF3
			// 
			this.TxPwrCheckBoxF3.Caption = "";
			resources.ApplyResources(this.TxPwrCheckBoxF3, "TxPwrCheckBoxF3");
			this.TxPwrCheckBoxF3.ID = "TxPwrCheckBoxF3";
			this.TxPwrCheckBoxF3.LabelWidthFactor = 0.02D;
			this.TxPwrCheckBoxF3.Name = "TxPwrCheckBoxF3";
			this.TxPwrCheckBoxF3.NavigatorStream = ((short)(0));
			this.TxPwrCheckBoxF3.Value = System.Convert.ToInt16(0);
			// 
			// TxPwrCheckBoxF2
			// 
			this.TxPwrCheckBoxF2.Caption = "";
			resources.ApplyResources(this.TxPwrCheckBoxF2, "TxPwrCheckBoxF2");
			this.TxPwrCheckBoxF2.ID = "TxPwrCheckBoxF2";
			this.TxPwrCheckBoxF2.LabelWidthFactor = 0.02D;
			this.TxPwrCheckBoxF2.Name = "TxPwrCheckBoxF2";
			this.TxPwrCheckBoxF2.NavigatorStream = ((short)(0));
			this.TxPwrCheckBoxF2.Value = System.Convert.ToInt16(0);
			// 
			// TxPwrCheckBoxF1
			// 
			this.TxPwrCheckBoxF1.Caption = "";
			resources.ApplyResources(this.TxPwrCheckBoxF1, "TxPwrCheckBoxF1");
			this.TxPwrCheckBoxF1.ID = "TxPwrCheckBoxF1";
			this.TxPwrCheckBoxF1.LabelWidthFactor = 0.02D;
			this.TxPwrCheckBoxF1.Name = "TxPwrCheckBoxF1";
			this.TxPwrCheckBoxF1.NavigatorStream = ((short)(0));
			this.TxPwrCheckBoxF1.Value = System.Convert.ToInt16(0);
			// 
			// TxPwrCheckBoxF0
			// 
			this.TxPwrCheckBoxF0.Caption = "";
			resources.ApplyResources(this.TxPwrCheckBoxF0, "TxPwrCheckBoxF0");
			this.TxPwrCheckBoxF0.ID = "TxPwrCheckBoxF0";
			this.TxPwrCheckBoxF0.LabelWidthFactor = 0.02D;
			this.TxPwrCheckBoxF0.Name = "TxPwrCheckBoxF0";
			this.TxPwrCheckBoxF0.NavigatorStream = ((short)(0));
			this.TxPwrCheckBoxF0.Value = System.Convert.ToInt16(0);
			// 
			// TxPwrf4
			// 
			this.TxPwrf4.Caption = "TxPwrf4";
			resources.ApplyResources(this.TxPwrf4, "TxPwrf4");
			this.TxPwrf4.ID = "TxPwrf4";
			this.TxPwrf4.LabelWidthFactor = 0.015D;
			this.TxPwrf4.Name = "TxPwrf4";
			this.TxPwrf4.NavigatorStream = ((short)(0));
			this.TxPwrf4.ReadOnly = true;
			// 
			// TxPwrf3
			// 
			this.TxPwrf3.Caption = "TxPwrf3";
			resources.ApplyResources(this.TxPwrf3, "TxPwrf3");
			this.TxPwrf3.ID = "TxPwrf3";
			this.TxPwrf3.LabelWidthFactor = 0.015D;
			this.TxPwrf3.Name = "TxPwrf3";
			this.TxPwrf3.NavigatorStream = ((short)(0));
			this.TxPwrf3.ReadOnly = true;
			// 
			// TxPwrf2
			// 
			this.TxPwrf2.Caption = "TxPwrf2";
			resources.ApplyResources(this.TxPwrf2, "TxPwrf2");
			this.TxPwrf2.ID = "TxPwrf2";
			this.TxPwrf2.LabelWidthFactor = 0.015D;
			this.TxPwrf2.Name = "TxPwrf2";
			this.TxPwrf2.NavigatorStream = ((short)(0));
			this.TxPwrf2.ReadOnly = true;
			// 
			// TxPwrf1
			// 
			this.TxPwrf1.Caption = "TxPwrf1";
			resources.ApplyResources(this.TxPwrf1, "TxPwrf1");
			this.TxPwrf1.ID = "TxPwrf1";
			this.TxPwrf1.LabelWidthFactor = 0.015D;
			this.TxPwrf1.Name = "TxPwrf1";
			this.TxPwrf1.NavigatorStream = ((short)(0));
			this.TxPwrf1.ReadOnly = true;
			// 
			// TxPwrf0
			// 
			this.TxPwrf0.Caption = "TxPwrf0";
			resources.ApplyResources(this.TxPwrf0, "TxPwrf0");
			this.TxPwrf0.ID = "TxPwrf0";
			this.TxPwrf0.LabelWidthFactor = 0.015D;
			this.TxPwrf0.Name = "TxPwrf0";
			this.TxPwrf0.NavigatorStream = ((short)(0));
			this.TxPwrf0.ReadOnly = true;
			// 
			// fldFrame2
			// 
			resources.ApplyResources(this.fldFrame2, "fldFrame2");
			this.fldFrame2.Controls.Add(this.TxPwrCurrentValH);
			this.fldFrame2.Controls.Add(this.Label2);
			this.fldFrame2.Controls.Add(this.TxPwrTargetPwrH);
			this.fldFrame2.Controls.Add(this.TxPwrCurrentValM);
			this.fldFrame2.Controls.Add(this.Label1);
			this.fldFrame2.Controls.Add(this.TxPwrCurrentValL);
			this.fldFrame2.Controls.Add(this.TxPwrTargetPwrM);
			this.fldFrame2.Controls.Add(this.TxPwrDACSliderH);
			this.fldFrame2.Controls.Add(this.TxPwrCurrentValVL);
			this.fldFrame2.Controls.Add(this.TxPwrTargetPwrL);
			this.fldFrame2.Controls.Add(this.TxPwrDACSliderM);
			this.fldFrame2.Controls.Add(this.TxPwrDACSliderL);
			this.fldFrame2.Controls.Add(this.TxPwrTargetPwrVL);
			this.fldFrame2.Controls.Add(this.TxPwrDACSliderVL);
			this.fldFrame2.Name = "fldFrame2";
			this.fldFrame2.TabStop = false;
			// 
			// TxPwrCurrentValH
			// 
			resources.ApplyResources(this.TxPwrCurrentValH, "TxPwrCurrentValH");
			this.TxPwrCurrentValH.Caption = "TxPwrCurrentValH";
			this.TxPwrCurrentValH.ID = "TxPwrCurrentValH";
			this.TxPwrCurrentValH.LabelWidthFactor = 0.015D;
			this.TxPwrCurrentValH.Name = "TxPwrCurrentValH";
			this.TxPwrCurrentValH.NavigatorStream = ((short)(0));
			this.TxPwrCurrentValH.ReadOnly = true;
			// 
			// Label2
			// 
			resources.ApplyResources(this.Label2, "Label2");
			this.Label2.Name = "Label2";
			// 
			// TxPwrTargetPwrH
			// 
			this.TxPwrTargetPwrH.Caption = "TxPwrTargetPwrH";
			resources.ApplyResources(this.TxPwrTargetPwrH, "TxPwrTargetPwrH");
			this.TxPwrTargetPwrH.ID = "TxPwrTargetPwrH";
			this.TxPwrTargetPwrH.LabelWidthFactor = 0.7D;
			this.TxPwrTargetPwrH.Name = "TxPwrTargetPwrH";
			this.TxPwrTargetPwrH.NavigatorStream = ((short)(0));
			this.TxPwrTargetPwrH.ReadOnly = true;
			// 
			// TxPwrCurrentValM
			// 
			resources.ApplyResources(this.TxPwrCurrentValM, "TxPwrCurrentValM");
			this.TxPwrCurrentValM.Caption = "TxPwrCurrentValM";
			this.TxPwrCurrentValM.ID = "TxPwrCurrentValM";
			this.TxPwrCurrentValM.LabelWidthFactor = 0.015D;
			this.TxPwrCurrentValM.Name = "TxPwrCurrentValM";
			this.TxPwrCurrentValM.NavigatorStream = ((short)(0));
			this.TxPwrCurrentValM.ReadOnly = true;
			// 
			// Label1
			// 
			resources.ApplyResources(this.Label1, "Label1");
			this.Label1.Name = "Label1";
			// 
			// TxPwrCurrentValL
			// 
			resources.ApplyResources(this.TxPwrCurrentValL, "TxPwrCurrentValL");
			this.TxPwrCurrentValL.Caption = "TxPwrCurrentValL";
			this.TxPwrCurrentValL.ID = "TxPwrCurrentValL";
			this.TxPwrCurrentValL.LabelWidthFactor = 0.015D;
			this.TxPwrCurrentValL.Name = "TxPwrCurrentValL";
			this.TxPwrCurrentValL.NavigatorStream = ((short)(0));
			this.TxPwrCurrentValL.ReadOnly = true;
			// 
			// TxPwrTargetPwrM
			// 
			this.TxPwrTargetPwrM.Caption = "TxPwrTargetPwrM";
			resources.ApplyResources(this.TxPwrTargetPwrM, "TxPwrTargetPwrM");
			this.TxPwrTargetPwrM.ID = "TxPwrTargetPwrM";
			this.TxPwrTargetPwrM.LabelWidthFactor = 0.7D;
			this.TxPwrTargetPwrM.Name = "TxPwrTargetPwrM";
			this.TxPwrTargetPwrM.NavigatorStream = ((short)(0));
			this.TxPwrTargetPwrM.ReadOnly = true;
			// 
			// TxPwrDACSliderH
			// 
			resources.ApplyResources(this.TxPwrDACSliderH, "TxPwrDACSliderH");
			this.TxPwrDACSliderH.ID = "TxPwrDACSliderH";
			this.TxPwrDACSliderH.Name = "TxPwrDACSliderH";
			this.TxPwrDACSliderH.SafetyMarginParameter = "TxPowerControl";
			// 
			// TxPwrCurrentValVL
			// 
			resources.ApplyResources(this.TxPwrCurrentValVL, "TxPwrCurrentValVL");
			this.TxPwrCurrentValVL.Caption = "TxPwrCurrentValVL";
			this.TxPwrCurrentValVL.ID = "TxPwrCurrentValVL";
			this.TxPwrCurrentValVL.LabelWidthFactor = 0.015D;
			this.TxPwrCurrentValVL.Name = "TxPwrCurrentValVL";
			this.TxPwrCurrentValVL.NavigatorStream = ((short)(0));
			this.TxPwrCurrentValVL.ReadOnly = true;
			// 
			// TxPwrTargetPwrL
			// 
			this.TxPwrTargetPwrL.Caption = "TxPwrTargetPwrL";
			resources.ApplyResources(this.TxPwrTargetPwrL, "TxPwrTargetPwrL");
			this.TxPwrTargetPwrL.ID = "TxPwrTargetPwrL";
			this.TxPwrTargetPwrL.LabelWidthFactor = 0.7D;
			this.TxPwrTargetPwrL.Name = "TxPwrTargetPwrL";
			this.TxPwrTargetPwrL.NavigatorStream = ((short)(0));
			this.TxPwrTargetPwrL.ReadOnly = true;
			// 
			// TxPwrDACSliderM
			// 
			resources.ApplyResources(this.TxPwrDACSliderM, "TxPwrDACSliderM");
			this.TxPwrDACSliderM.ID = "TxPwrDACSliderM";
			this.TxPwrDACSliderM.Name = "TxPwrDACSliderM";
			this.TxPwrDACSliderM.SafetyMarginParameter = "TxPowerControl";
			// 
			// TxPwrDACSliderL
			// 
			resources.ApplyResources(this.TxPwrDACSliderL, "TxPwrDACSliderL");
			this.TxPwrDACSliderL.ID = "TxPwrDACSliderL";
			this.TxPwrDACSliderL.Name = "TxPwrDACSliderL";
			this.TxPwrDACSliderL.SafetyMarginParameter = "TxPowerControl";
			// 
			// TxPwrTargetPwrVL
			// 
			this.TxPwrTargetPwrVL.Caption = "TxPwrTargetPwrVL";
			resources.ApplyResources(this.TxPwrTargetPwrVL, "TxPwrTargetPwrVL");
			this.TxPwrTargetPwrVL.ID = "TxPwrTargetPwrVL";
			this.TxPwrTargetPwrVL.LabelWidthFactor = 0.7D;
			this.TxPwrTargetPwrVL.Name = "TxPwrTargetPwrVL";
			this.TxPwrTargetPwrVL.NavigatorStream = ((short)(0));
			this.TxPwrTargetPwrVL.ReadOnly = true;
			// 
			// TxPwrDACSliderVL
			// 
			resources.ApplyResources(this.TxPwrDACSliderVL, "TxPwrDACSliderVL");
			this.TxPwrDACSliderVL.ID = "TxPwrDACSliderVL";
			this.TxPwrDACSliderVL.Name = "TxPwrDACSliderVL";
			this.TxPwrDACSliderVL.SafetyMarginParameter = "TxPowerControl";
			// 
			// FldCalInstructions1
			// 
			resources.ApplyResources(this.FldCalInstructions1, "FldCalInstructions1");
			this.FldCalInstructions1.GoToStepNumber = 3;
			this.FldCalInstructions1.ID = "TXPWRCNTRL_INSTRUCTIONS";
			this.FldCalInstructions1.Name = "FldCalInstructions1";
			// 
			// usrctlCalTxPowerControl
			// 
			this.Controls.Add(this.FldCalInstructions1);
			this.Controls.Add(this.fldFrame5);
			this.Controls.Add(this.fldFrame2);
			this.Name = "usrctlCalTxPowerControl";
			resources.ApplyResources(this, "$this");
			this.Controls.SetChildIndex(this.fldFrame2, 0);
			this.Controls.SetChildIndex(this.fldFrame5, 0);
			this.Controls.SetChildIndex(this.FldCalInstructions1, 0);
			this.fldFrame5.ResumeLayout(false);
			this.fldFrame2.ResumeLayout(false);
			this.fldFrame2.PerformLayout();
			this.ResumeLayout(false);

        }
    }
}
