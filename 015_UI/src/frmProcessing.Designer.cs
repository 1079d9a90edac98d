using System.ComponentModel;
using System.Diagnostics;
using System.Windows.Forms;
using Microsoft.VisualBasic.CompilerServices;

namespace UI
{
	[DesignerGenerated]
	internal class frmProcessing : Form
	{
		private IContainer components;

		public ProgressBar ProgressBar1;

		public Label lblDescription;

		public frmProcessing()
		{
			InitializeComponent();
			FormExtensions.CommonInitialiseForm(this);
		}

		public void SetProgressNoAnimation(int value)
		{
			if (value == ProgressBar1.Maximum)
			{
				ProgressBar1.Value = value;
				ProgressBar1.Value = value - 1;
			}
			else
			{
				ProgressBar1.Value = value + 1;
			}
			ProgressBar1.Value = value;
		}

		[DebuggerNonUserCode]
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

		[DebuggerStepThrough]
		private void InitializeComponent()
		{
			ComponentResourceManager resources = new ComponentResourceManager(typeof(frmProcessing));
			ProgressBar1 = new ProgressBar();
			lblDescription = new Label();
			SuspendLayout();
			resources.ApplyResources(ProgressBar1, "ProgressBar1");
			ProgressBar1.Name = "ProgressBar1";
			resources.ApplyResources(lblDescription, "lblDescription");
			lblDescription.BackColor = System.Drawing.SystemColors.Control;
			lblDescription.Name = "lblDescription";
			resources.ApplyResources(this, "$this");
			ControlBox = false;
			Controls.Add(ProgressBar1);
			Controls.Add(lblDescription);
			FormBorderStyle = FormBorderStyle.FixedDialog;
			MaximizeBox = false;
			MinimizeBox = false;
			Name = "frmProcessing";
			ResumeLayout(false);
		}
	}
}
