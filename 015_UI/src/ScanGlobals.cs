using System.Diagnostics;
using System.Windows.Forms;

namespace UI
{
    /// <summary>
    /// The global scanning panel of the scan groups pages: the global scanning threshold that scan groups
    /// use when they take the global value.
    /// </summary>
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    public class ScanGlobals : UserControl
    {
        [DebuggerNonUserCode()]
        public ScanGlobals()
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
        private fldTextField DSDBM_GLOBAL_SCANNING_THRESHOLD;
        private fldFrame fraScanningThreshold;

        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            this.DSDBM_GLOBAL_SCANNING_THRESHOLD = new fldTextField();
            this.fraScanningThreshold = new fldFrame();
            this.fraScanningThreshold.SuspendLayout();
            this.SuspendLayout();
            // 
            // DSDBM_GLOBAL_SCANNING_THRESHOLD
            // 
            this.DSDBM_GLOBAL_SCANNING_THRESHOLD.Caption = "Global scanning threshold";
            this.DSDBM_GLOBAL_SCANNING_THRESHOLD.ID = "DSDBM_GLOBAL_SCANNING_THRESHOLD";
            this.DSDBM_GLOBAL_SCANNING_THRESHOLD.LabelWidthFactor = 0.6;
            this.DSDBM_GLOBAL_SCANNING_THRESHOLD.Location = new System.Drawing.Point(8, 18);
            this.DSDBM_GLOBAL_SCANNING_THRESHOLD.Name = "DSDBM_GLOBAL_SCANNING_THRESHOLD";
            this.DSDBM_GLOBAL_SCANNING_THRESHOLD.NavigatorStream = 0;
            this.DSDBM_GLOBAL_SCANNING_THRESHOLD.ReadOnly = false;
            this.DSDBM_GLOBAL_SCANNING_THRESHOLD.Size = new System.Drawing.Size(390, 24);
            // 
            // fraScanningThreshold
            // 
            this.fraScanningThreshold.Controls.Add(this.DSDBM_GLOBAL_SCANNING_THRESHOLD);
            this.fraScanningThreshold.Location = new System.Drawing.Point(8, 6);
            this.fraScanningThreshold.Name = "fraScanningThreshold";
            this.fraScanningThreshold.Size = new System.Drawing.Size(406, 48);
            this.fraScanningThreshold.TabStop = false;
            this.fraScanningThreshold.Text = "Scanning threshold";
            // 
            // ScanGlobals
            // 
            this.Controls.Add(this.fraScanningThreshold);
            this.Name = "ScanGlobals";
            this.Size = new System.Drawing.Size(848, 100);
            this.fraScanningThreshold.ResumeLayout(false);
            this.ResumeLayout(false);
        }
    }
}
