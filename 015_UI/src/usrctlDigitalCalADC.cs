using System.Diagnostics;
using System.Windows.Forms;

namespace UI
{
    /// <summary>
    /// The ADC reference calibration page of the TMB/TPD tiers.
    /// Calibration page of the calibration tiers (028); its fields, triggers and instructions are the ones
    /// that the tier's test initialisation, trigger, field and form-validation handlers name under this page.
    /// </summary>
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    internal class usrctlDigitalCalADC : XPAUserControlBase
    {
        [DebuggerNonUserCode()]
        public usrctlDigitalCalADC()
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
        private fldTextField DSDBM_PCA_FIELD_ADC_VSUPPLY_REF;
        private fldTextField DSDBM_ADC_OFFSET;
        private fldFrame fraAdcReference;
        private fldTrigger CalibrateAdcReference;
        internal fldCalInstructions FldCalInstructions1;

        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            this.DSDBM_PCA_FIELD_ADC_VSUPPLY_REF = new fldTextField();
            this.DSDBM_ADC_OFFSET = new fldTextField();
            this.fraAdcReference = new fldFrame();
            this.CalibrateAdcReference = new fldTrigger();
            this.FldCalInstructions1 = new fldCalInstructions();
            this.fraAdcReference.SuspendLayout();
            this.SuspendLayout();
            // 
            // DSDBM_PCA_FIELD_ADC_VSUPPLY_REF
            // 
            this.DSDBM_PCA_FIELD_ADC_VSUPPLY_REF.Caption = "PCA field ADC vsupply REF";
            this.DSDBM_PCA_FIELD_ADC_VSUPPLY_REF.ID = "DSDBM_PCA_FIELD_ADC_VSUPPLY_REF";
            this.DSDBM_PCA_FIELD_ADC_VSUPPLY_REF.LabelWidthFactor = 0.6;
            this.DSDBM_PCA_FIELD_ADC_VSUPPLY_REF.Location = new System.Drawing.Point(8, 18);
            this.DSDBM_PCA_FIELD_ADC_VSUPPLY_REF.Name = "DSDBM_PCA_FIELD_ADC_VSUPPLY_REF";
            this.DSDBM_PCA_FIELD_ADC_VSUPPLY_REF.NavigatorStream = 0;
            this.DSDBM_PCA_FIELD_ADC_VSUPPLY_REF.ReadOnly = false;
            this.DSDBM_PCA_FIELD_ADC_VSUPPLY_REF.Size = new System.Drawing.Size(346, 24);
            // 
            // DSDBM_ADC_OFFSET
            // 
            this.DSDBM_ADC_OFFSET.Caption = "ADC offset";
            this.DSDBM_ADC_OFFSET.ID = "DSDBM_ADC_OFFSET";
            this.DSDBM_ADC_OFFSET.LabelWidthFactor = 0.6;
            this.DSDBM_ADC_OFFSET.Location = new System.Drawing.Point(8, 44);
            this.DSDBM_ADC_OFFSET.Name = "DSDBM_ADC_OFFSET";
            this.DSDBM_ADC_OFFSET.NavigatorStream = 0;
            this.DSDBM_ADC_OFFSET.ReadOnly = true;
            this.DSDBM_ADC_OFFSET.Size = new System.Drawing.Size(346, 24);
            // 
            // fraAdcReference
            // 
            this.fraAdcReference.Controls.Add(this.DSDBM_PCA_FIELD_ADC_VSUPPLY_REF);
            this.fraAdcReference.Controls.Add(this.DSDBM_ADC_OFFSET);
            this.fraAdcReference.Location = new System.Drawing.Point(8, 6);
            this.fraAdcReference.Name = "fraAdcReference";
            this.fraAdcReference.Size = new System.Drawing.Size(362, 76);
            this.fraAdcReference.TabStop = false;
            this.fraAdcReference.Text = "ADC reference";
            // 
            // CalibrateAdcReference
            // 
            this.CalibrateAdcReference.ID = "CalibrateAdcReference";
            this.CalibrateAdcReference.Caption = "Calibrate";
            this.CalibrateAdcReference.Location = new System.Drawing.Point(380, 6);
            this.CalibrateAdcReference.Name = "CalibrateAdcReference";
            this.CalibrateAdcReference.NavigatorStream = 0;
            this.CalibrateAdcReference.Size = new System.Drawing.Size(160, 28);
            // 
            // FldCalInstructions1
            // 
            this.FldCalInstructions1.ID = "DSDBM_PCA_FIELD_ADC_INSTRUCTIONS";
            this.FldCalInstructions1.Location = new System.Drawing.Point(380, 42);
            this.FldCalInstructions1.Name = "FldCalInstructions1";
            this.FldCalInstructions1.Size = new System.Drawing.Size(515, 345);
            // 
            // usrctlDigitalCalADC
            // 
            this.Controls.Add(this.fraAdcReference);
            this.Controls.Add(this.CalibrateAdcReference);
            this.Controls.Add(this.FldCalInstructions1);
            this.AutoScroll = true;
            this.Name = "usrctlDigitalCalADC";
            this.Size = new System.Drawing.Size(900, 393);
            this.Controls.SetChildIndex(this.fraAdcReference, 0);
            this.Controls.SetChildIndex(this.CalibrateAdcReference, 0);
            this.Controls.SetChildIndex(this.FldCalInstructions1, 0);
            this.fraAdcReference.ResumeLayout(false);
            this.ResumeLayout(false);
        }
    }
}
