using System.Diagnostics;
using System.Windows.Forms;

namespace UI
{
    /// <summary>
    /// The calibration specifications page: the band, whose change makes the tier reload its
    /// calibration defaults.
    /// </summary>
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    internal class usrctlCalSpecifications : XPAUserControlBase
    {
        [DebuggerNonUserCode()]
        public usrctlCalSpecifications()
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
        private fldComboField Band_t9k_cal;
        private fldFrame fraSpecifications;

        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            this.Band_t9k_cal = new fldComboField();
            this.fraSpecifications = new fldFrame();
            this.fraSpecifications.SuspendLayout();
            this.SuspendLayout();
            // 
            // Band_t9k_cal
            // 
            this.Band_t9k_cal.Caption = "Band cal";
            this.Band_t9k_cal.ID = "Band_t9k_cal";
            this.Band_t9k_cal.LabelWidthFactor = 0.6;
            this.Band_t9k_cal.Location = new System.Drawing.Point(8, 18);
            this.Band_t9k_cal.Name = "Band_t9k_cal";
            this.Band_t9k_cal.NavigatorStream = 0;
            this.Band_t9k_cal.Size = new System.Drawing.Size(346, 24);
            // 
            // fraSpecifications
            // 
            this.fraSpecifications.Controls.Add(this.Band_t9k_cal);
            this.fraSpecifications.Location = new System.Drawing.Point(8, 6);
            this.fraSpecifications.Name = "fraSpecifications";
            this.fraSpecifications.Size = new System.Drawing.Size(362, 50);
            this.fraSpecifications.TabStop = false;
            this.fraSpecifications.Text = "Specifications";
            // 
            // usrctlCalSpecifications
            // 
            this.Controls.Add(this.fraSpecifications);
            this.AutoScroll = true;
            this.Name = "usrctlCalSpecifications";
            this.Size = new System.Drawing.Size(376, 62);
            this.Controls.SetChildIndex(this.fraSpecifications, 0);
            this.fraSpecifications.ResumeLayout(false);
            this.ResumeLayout(false);
        }
    }
}
