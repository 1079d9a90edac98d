using Microsoft.VisualBasic.CompilerServices;

namespace UI
{
    [DesignerGenerated()]
    [System.ComponentModel.ToolboxItem(true)]
    public partial class ctlFormEnabler : System.Windows.Forms.UserControl
    {

        //UserControl overrides dispose to clean up the component list.
        [System.Diagnostics.DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            try
            {
                if (disposing)
                {
                    if (components != null)
                    {
                        components.Dispose();
                    }
                    if (_ctrlItems != null)
                    {
                        foreach(var ctrlItem in _ctrlItems)
                        {
                            ctrlItem.Dispose();
                        }
                    }
                }
            }
            finally
            {
                base.Dispose(disposing);
            }
        }

        //Required by the Windows Form Designer
        private System.ComponentModel.IContainer components;

        //NOTE: The following procedure is required by the Windows Form Designer
        //It can be modified using the Windows Form Designer.  
        //Do not modify it using the code editor.
        [System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            this.Frame1 = new System.Windows.Forms.GroupBox();
            this.Label1 = new System.Windows.Forms.Label();
            this.SuspendLayout();
            this.Frame1.BackColor = System.Drawing.SystemColors.Control;
            this.Frame1.Font = new System.Drawing.Font("Microsoft Sans Serif", 8f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.Frame1.Location = new System.Drawing.Point(8, 0);
            this.Frame1.Name = "Frame1";
            this.Frame1.Size = new System.Drawing.Size(57, 54);
            this.Frame1.TabIndex = 0;
            this.Frame1.TabStop = false;
            this.Frame1.Text = "Enabler";
            this.Label1.BackColor = System.Drawing.SystemColors.Control;
            this.Label1.Font = new System.Drawing.Font("Microsoft Sans Serif", 8f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.Label1.Location = new System.Drawing.Point(8, 72);
            this.Label1.Name = "Label1";
            this.Label1.Size = new System.Drawing.Size(337, 185);
            this.Label1.TabIndex = 1;
            this.Controls.Add(this.Frame1);
            this.Controls.Add(this.Label1);
            this.Name = "ctlFormEnabler";
            this.Size = new System.Drawing.Size(355, 259);
            this.ResumeLayout(false);
        }

        private System.Windows.Forms.GroupBox Frame1;
        private System.Windows.Forms.Label Label1;
    }
}
