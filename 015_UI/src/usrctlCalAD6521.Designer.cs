using System.Windows.Forms;

namespace UI
{
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    internal class usrctlCalAD6521 : XPAUserControlBase
    {
        [System.Diagnostics.DebuggerNonUserCode()]
        public usrctlCalAD6521()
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

        //NOTE: The following procedure is required by the UserControl Designer
        //It can be modified using the UserControl Designer.  
        //Do not modify it using the code editor.
        [System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlCalAD6521));
            this.fraCalibrationControls = new UI.fldFrame();
            this.fldTextField1 = new UI.fldTextField();
            this.fldTrigger1 = new UI.fldTrigger();
            this.FldCalInstructions1 = new UI.fldCalInstructions();
            this.fraCalibrationControls.SuspendLayout();
            this.SuspendLayout();
            // fraCalibrationControls
            resources.ApplyResources(this.fraCalibrationControls, "fraCalibrationControls");
            this.fraCalibrationControls.Controls.Add(this.fldTextField1);
            this.fraCalibrationControls.Controls.Add(this.fldTrigger1);
            this.fraCalibrationControls.Name = "fraCalibrationControls";
            this.fraCalibrationControls.TabStop = false;
            // fldTextField1
            this.fldTextField1.Caption = "Supply Voltage";
            resources.ApplyResources(this.fldTextField1, "fldTextField1");
            this.fldTextField1.ID = "AD6521_Vsupply_ref";
            this.fldTextField1.LabelWidthFactor = 0.5;
            this.fldTextField1.Name = "fldTextField1";
            this.fldTextField1.NavigatorStream = global::UI.NavigatorStreamEnum.PRIMARY_STREAM;
            this.fldTextField1.ReadOnly = false;
            // fldTrigger1
            resources.ApplyResources(this.fldTrigger1, "fldTrigger1");
            this.fldTrigger1.ID = "CalibrateAD6521VoltRef";
            this.fldTrigger1.Name = "fldTrigger1";
            this.fldTrigger1.NavigatorStream = global::UI.NavigatorStreamEnum.PRIMARY_STREAM;
            // FldCalInstructions1
            resources.ApplyResources(this.FldCalInstructions1, "FldCalInstructions1");
            this.FldCalInstructions1.ID = "AD6521_INSTRUCTIONS";
            this.FldCalInstructions1.Name = "FldCalInstructions1";
            // usrctlCalAD6521
            this.Controls.Add(this.FldCalInstructions1);
            this.Controls.Add(this.fraCalibrationControls);
            this.Name = "usrctlCalAD6521";
            resources.ApplyResources(this, "$this");
            this.Controls.SetChildIndex(this.fraCalibrationControls, 0);
            this.Controls.SetChildIndex(this.FldCalInstructions1, 0);
            this.fraCalibrationControls.ResumeLayout(false);
            this.ResumeLayout(false);

        }
        private System.ComponentModel.IContainer components;
        private fldFrame fraCalibrationControls;
        private fldTextField fldTextField1;
        private fldTrigger fldTrigger1;
        internal fldCalInstructions FldCalInstructions1;
    }
}
