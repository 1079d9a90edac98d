using System.Diagnostics;
using System.Windows.Forms;

namespace UI
{
    /// <summary>
    /// The mixed mode scanning panel of the scan groups pages: the scan thresholds that override the calibrated
    /// ones, editable while the override is set.
    /// </summary>
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    public class MixedModeScanGlobals : UserControl
    {
        [DebuggerNonUserCode()]
        public MixedModeScanGlobals()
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
        private fldCheckboxField DSDBM_OVERRIDE_CAL_SCAN_THRESHOLDS;
        private fldTextField DSDBM_SCAN_THRESHOLD_HARD;
        private fldTextField DSDBM_SCAN_THRESHOLD_CITY;
        private fldTextField DSDBM_SCAN_THRESHOLD_COUNTRY;
        private fldFrame fraMixedModeScanThresholds;

        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            this.DSDBM_OVERRIDE_CAL_SCAN_THRESHOLDS = new fldCheckboxField();
            this.DSDBM_SCAN_THRESHOLD_HARD = new fldTextField();
            this.DSDBM_SCAN_THRESHOLD_CITY = new fldTextField();
            this.DSDBM_SCAN_THRESHOLD_COUNTRY = new fldTextField();
            this.fraMixedModeScanThresholds = new fldFrame();
            this.fraMixedModeScanThresholds.SuspendLayout();
            this.SuspendLayout();
            // 
            // DSDBM_OVERRIDE_CAL_SCAN_THRESHOLDS
            // 
            this.DSDBM_OVERRIDE_CAL_SCAN_THRESHOLDS.Caption = "Override cal scan thresholds";
            this.DSDBM_OVERRIDE_CAL_SCAN_THRESHOLDS.ID = "DSDBM_OVERRIDE_CAL_SCAN_THRESHOLDS";
            this.DSDBM_OVERRIDE_CAL_SCAN_THRESHOLDS.LabelWidthFactor = 0.6;
            this.DSDBM_OVERRIDE_CAL_SCAN_THRESHOLDS.Location = new System.Drawing.Point(8, 18);
            this.DSDBM_OVERRIDE_CAL_SCAN_THRESHOLDS.Name = "DSDBM_OVERRIDE_CAL_SCAN_THRESHOLDS";
            this.DSDBM_OVERRIDE_CAL_SCAN_THRESHOLDS.NavigatorStream = 0;
            this.DSDBM_OVERRIDE_CAL_SCAN_THRESHOLDS.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_SCAN_THRESHOLD_HARD
            // 
            this.DSDBM_SCAN_THRESHOLD_HARD.Caption = "Scan threshold hard";
            this.DSDBM_SCAN_THRESHOLD_HARD.ID = "DSDBM_SCAN_THRESHOLD_HARD";
            this.DSDBM_SCAN_THRESHOLD_HARD.LabelWidthFactor = 0.6;
            this.DSDBM_SCAN_THRESHOLD_HARD.Location = new System.Drawing.Point(8, 44);
            this.DSDBM_SCAN_THRESHOLD_HARD.Name = "DSDBM_SCAN_THRESHOLD_HARD";
            this.DSDBM_SCAN_THRESHOLD_HARD.NavigatorStream = 0;
            this.DSDBM_SCAN_THRESHOLD_HARD.ReadOnly = false;
            this.DSDBM_SCAN_THRESHOLD_HARD.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_SCAN_THRESHOLD_CITY
            // 
            this.DSDBM_SCAN_THRESHOLD_CITY.Caption = "Scan threshold city";
            this.DSDBM_SCAN_THRESHOLD_CITY.ID = "DSDBM_SCAN_THRESHOLD_CITY";
            this.DSDBM_SCAN_THRESHOLD_CITY.LabelWidthFactor = 0.6;
            this.DSDBM_SCAN_THRESHOLD_CITY.Location = new System.Drawing.Point(8, 70);
            this.DSDBM_SCAN_THRESHOLD_CITY.Name = "DSDBM_SCAN_THRESHOLD_CITY";
            this.DSDBM_SCAN_THRESHOLD_CITY.NavigatorStream = 0;
            this.DSDBM_SCAN_THRESHOLD_CITY.ReadOnly = false;
            this.DSDBM_SCAN_THRESHOLD_CITY.Size = new System.Drawing.Size(390, 24);
            // 
            // DSDBM_SCAN_THRESHOLD_COUNTRY
            // 
            this.DSDBM_SCAN_THRESHOLD_COUNTRY.Caption = "Scan threshold country";
            this.DSDBM_SCAN_THRESHOLD_COUNTRY.ID = "DSDBM_SCAN_THRESHOLD_COUNTRY";
            this.DSDBM_SCAN_THRESHOLD_COUNTRY.LabelWidthFactor = 0.6;
            this.DSDBM_SCAN_THRESHOLD_COUNTRY.Location = new System.Drawing.Point(8, 96);
            this.DSDBM_SCAN_THRESHOLD_COUNTRY.Name = "DSDBM_SCAN_THRESHOLD_COUNTRY";
            this.DSDBM_SCAN_THRESHOLD_COUNTRY.NavigatorStream = 0;
            this.DSDBM_SCAN_THRESHOLD_COUNTRY.ReadOnly = false;
            this.DSDBM_SCAN_THRESHOLD_COUNTRY.Size = new System.Drawing.Size(390, 24);
            // 
            // fraMixedModeScanThresholds
            // 
            this.fraMixedModeScanThresholds.Controls.Add(this.DSDBM_OVERRIDE_CAL_SCAN_THRESHOLDS);
            this.fraMixedModeScanThresholds.Controls.Add(this.DSDBM_SCAN_THRESHOLD_HARD);
            this.fraMixedModeScanThresholds.Controls.Add(this.DSDBM_SCAN_THRESHOLD_CITY);
            this.fraMixedModeScanThresholds.Controls.Add(this.DSDBM_SCAN_THRESHOLD_COUNTRY);
            this.fraMixedModeScanThresholds.Location = new System.Drawing.Point(8, 6);
            this.fraMixedModeScanThresholds.Name = "fraMixedModeScanThresholds";
            this.fraMixedModeScanThresholds.Size = new System.Drawing.Size(406, 126);
            this.fraMixedModeScanThresholds.TabStop = false;
            this.fraMixedModeScanThresholds.Text = "Mixed mode scan thresholds";
            // 
            // MixedModeScanGlobals
            // 
            this.Controls.Add(this.fraMixedModeScanThresholds);
            this.Name = "MixedModeScanGlobals";
            this.Size = new System.Drawing.Size(848, 140);
            this.fraMixedModeScanThresholds.ResumeLayout(false);
            this.ResumeLayout(false);
        }
    }
}
