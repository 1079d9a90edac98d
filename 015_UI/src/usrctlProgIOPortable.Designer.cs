using System.Diagnostics;
using XpaCore;
using System.Windows.Forms;

using System.Diagnostics.CodeAnalysis;
namespace UI
{
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    class usrctlProgIOPortable : UI.XPAUserControlBase
    {

        //UserControl overrides dispose to clean up the component list.
    [DebuggerNonUserCode()]
        public usrctlProgIOPortable() : base()
        {

            //This call is required by the Windows Form Designer.
            this.InitializeComponent();
        }
    [DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            try
            {
                if (disposing && this.components != null)
                {
                    this.components.Dispose();
                }
            }
            finally
            {
                base.Dispose(disposing);
            }
        }

        //Required by the Windows Form Designer
        private System.ComponentModel.IContainer components;
        private TabPage TabPage0;
        private fldGridField grdAudioIO;
        private System.Windows.Forms.TabControl TabControl;
        [SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
    [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlProgIOPortable));
            this.TabControl = new System.Windows.Forms.TabControl();
            this.TabPage0 = new TabPage();
            this.grdAudioIO = new fldGridField();
            this.TabControl.SuspendLayout();
            this.TabPage0.SuspendLayout();
            this.SuspendLayout();
            //
            //TabControl
            //
            resources.ApplyResources(this.TabControl, "TabControl");
            this.TabControl.Controls.Add(this.TabPage0);
            this.TabControl.Multiline = true;
            this.TabControl.Name = "TabControl";
            this.TabControl.SelectedIndex = 0;
            this.TabControl.SizeMode = TabSizeMode.FillToRight;
            //
            //TabPage0
            //
            this.TabPage0.BackColor = System.Drawing.SystemColors.Control;
            this.TabPage0.Controls.Add(this.grdAudioIO);
            resources.ApplyResources(this.TabPage0, "TabPage0");
            this.TabPage0.Name = "TabPage0";
            //
            //grdAudioIO
            //
            this.grdAudioIO.AllowUserToDeleteRows = false;
            resources.ApplyResources(this.grdAudioIO, "grdAudioIO");
            this.grdAudioIO.BackColor = System.Drawing.SystemColors.Control;
            this.grdAudioIO.ButtonAdd = false;
            this.grdAudioIO.ButtonDelete = false;
            this.grdAudioIO.ButtonRepeat = false;
            this.grdAudioIO.Fields = resources.GetString("grdAudioIO.Fields");
            this.grdAudioIO.ID = "AudioIO";
            this.grdAudioIO.Name = "grdAudioIO";
            this.grdAudioIO.Sortable = false;
            //
            //usrctlProgIOPortable
            //
            this.Controls.Add(this.TabControl);
            this.Name = "usrctlProgIOPortable";
            resources.ApplyResources(this, "$this");
            this.Controls.SetChildIndex(this.TabControl, 0);
            this.TabControl.ResumeLayout(false);
            this.TabPage0.ResumeLayout(false);
            this.ResumeLayout(false);

        }
    }
}
