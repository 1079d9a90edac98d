using System.Diagnostics;
using System.Windows.Forms;

namespace UI
{
    /// <summary>
    /// The move sense calibration page of the portables.
    /// Calibration page of the calibration tiers (028); its fields, triggers and instructions are the ones
    /// that the tier's test initialisation, trigger, field and form-validation handlers name under this page.
    /// </summary>
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    internal class usrctlMoveSense : XPAUserControlBase
    {
        [DebuggerNonUserCode()]
        public usrctlMoveSense()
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
        private fldTextField DSDBM_ACCELEROMETER_X_DACVALUE;
        private fldTextField DSDBM_ACCELEROMETER_Y_DACVALUE;
        private fldTextField DSDBM_PA_TEMP_ADCVALUE;
        private fldFrame fraMoveSense;
        private fldTrigger CalibrateMoveSense;
        internal fldCalInstructions FldCalInstructions1;

        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            this.DSDBM_ACCELEROMETER_X_DACVALUE = new fldTextField();
            this.DSDBM_ACCELEROMETER_Y_DACVALUE = new fldTextField();
            this.DSDBM_PA_TEMP_ADCVALUE = new fldTextField();
            this.fraMoveSense = new fldFrame();
            this.CalibrateMoveSense = new fldTrigger();
            this.FldCalInstructions1 = new fldCalInstructions();
            this.fraMoveSense.SuspendLayout();
            this.SuspendLayout();
            // 
            // DSDBM_ACCELEROMETER_X_DACVALUE
            // 
            this.DSDBM_ACCELEROMETER_X_DACVALUE.Caption = "Accelerometer X dacvalue";
            this.DSDBM_ACCELEROMETER_X_DACVALUE.ID = "DSDBM_ACCELEROMETER_X_DACVALUE";
            this.DSDBM_ACCELEROMETER_X_DACVALUE.LabelWidthFactor = 0.6;
            this.DSDBM_ACCELEROMETER_X_DACVALUE.Location = new System.Drawing.Point(8, 18);
            this.DSDBM_ACCELEROMETER_X_DACVALUE.Name = "DSDBM_ACCELEROMETER_X_DACVALUE";
            this.DSDBM_ACCELEROMETER_X_DACVALUE.NavigatorStream = 0;
            this.DSDBM_ACCELEROMETER_X_DACVALUE.ReadOnly = true;
            this.DSDBM_ACCELEROMETER_X_DACVALUE.Size = new System.Drawing.Size(346, 24);
            // 
            // DSDBM_ACCELEROMETER_Y_DACVALUE
            // 
            this.DSDBM_ACCELEROMETER_Y_DACVALUE.Caption = "Accelerometer Y dacvalue";
            this.DSDBM_ACCELEROMETER_Y_DACVALUE.ID = "DSDBM_ACCELEROMETER_Y_DACVALUE";
            this.DSDBM_ACCELEROMETER_Y_DACVALUE.LabelWidthFactor = 0.6;
            this.DSDBM_ACCELEROMETER_Y_DACVALUE.Location = new System.Drawing.Point(8, 44);
            this.DSDBM_ACCELEROMETER_Y_DACVALUE.Name = "DSDBM_ACCELEROMETER_Y_DACVALUE";
            this.DSDBM_ACCELEROMETER_Y_DACVALUE.NavigatorStream = 0;
            this.DSDBM_ACCELEROMETER_Y_DACVALUE.ReadOnly = true;
            this.DSDBM_ACCELEROMETER_Y_DACVALUE.Size = new System.Drawing.Size(346, 24);
            // 
            // DSDBM_PA_TEMP_ADCVALUE
            // 
            this.DSDBM_PA_TEMP_ADCVALUE.Caption = "PA TEMP adcvalue";
            this.DSDBM_PA_TEMP_ADCVALUE.ID = "DSDBM_PA_TEMP_ADCVALUE";
            this.DSDBM_PA_TEMP_ADCVALUE.LabelWidthFactor = 0.6;
            this.DSDBM_PA_TEMP_ADCVALUE.Location = new System.Drawing.Point(8, 70);
            this.DSDBM_PA_TEMP_ADCVALUE.Name = "DSDBM_PA_TEMP_ADCVALUE";
            this.DSDBM_PA_TEMP_ADCVALUE.NavigatorStream = 0;
            this.DSDBM_PA_TEMP_ADCVALUE.ReadOnly = true;
            this.DSDBM_PA_TEMP_ADCVALUE.Size = new System.Drawing.Size(346, 24);
            // 
            // fraMoveSense
            // 
            this.fraMoveSense.Controls.Add(this.DSDBM_ACCELEROMETER_X_DACVALUE);
            this.fraMoveSense.Controls.Add(this.DSDBM_ACCELEROMETER_Y_DACVALUE);
            this.fraMoveSense.Controls.Add(this.DSDBM_PA_TEMP_ADCVALUE);
            this.fraMoveSense.Location = new System.Drawing.Point(8, 6);
            this.fraMoveSense.Name = "fraMoveSense";
            this.fraMoveSense.Size = new System.Drawing.Size(362, 102);
            this.fraMoveSense.TabStop = false;
            this.fraMoveSense.Text = "Move sense";
            // 
            // CalibrateMoveSense
            // 
            this.CalibrateMoveSense.ID = "CalibrateMoveSense";
            this.CalibrateMoveSense.Caption = "Calibrate";
            this.CalibrateMoveSense.Location = new System.Drawing.Point(380, 6);
            this.CalibrateMoveSense.Name = "CalibrateMoveSense";
            this.CalibrateMoveSense.NavigatorStream = 0;
            this.CalibrateMoveSense.Size = new System.Drawing.Size(160, 28);
            // 
            // FldCalInstructions1
            // 
            this.FldCalInstructions1.ID = "MOVESENSE_INSTRUCTIONS";
            this.FldCalInstructions1.Location = new System.Drawing.Point(380, 42);
            this.FldCalInstructions1.Name = "FldCalInstructions1";
            this.FldCalInstructions1.Size = new System.Drawing.Size(515, 345);
            // 
            // usrctlMoveSense
            // 
            this.Controls.Add(this.fraMoveSense);
            this.Controls.Add(this.CalibrateMoveSense);
            this.Controls.Add(this.FldCalInstructions1);
            this.AutoScroll = true;
            this.Name = "usrctlMoveSense";
            this.Size = new System.Drawing.Size(900, 393);
            this.Controls.SetChildIndex(this.fraMoveSense, 0);
            this.Controls.SetChildIndex(this.CalibrateMoveSense, 0);
            this.Controls.SetChildIndex(this.FldCalInstructions1, 0);
            this.fraMoveSense.ResumeLayout(false);
            this.ResumeLayout(false);
        }
    }
}
