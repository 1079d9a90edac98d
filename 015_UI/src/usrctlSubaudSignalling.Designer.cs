namespace UI
{
	[global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
	internal class usrctlSubaudSignalling : UI.XPAUserControlBase
	{
		private System.ComponentModel.IContainer components;
		private fldGridField grdSubaudSignalling;

		[System.Diagnostics.DebuggerNonUserCode()]
		public usrctlSubaudSignalling()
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

		//NOTE: The following procedure is required by the Windows Form Designer
		//It can be modified using the Windows Form Designer.  
		//Do not modify it using the code editor.
		[System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
		[System.Diagnostics.DebuggerStepThrough()]
		private void InitializeComponent()
		{
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlSubaudSignalling));
			this.grdSubaudSignalling = new UI.fldGridField();
			this.SuspendLayout();
			// grdSubaudSignalling
			this.grdSubaudSignalling.AllowUserToDeleteRows = true;
			this.grdSubaudSignalling.BackColor = System.Drawing.SystemColors.Control;
			this.grdSubaudSignalling.ButtonAdd = true;
			this.grdSubaudSignalling.ButtonDelete = true;
			this.grdSubaudSignalling.ButtonRepeat = false;
			resources.ApplyResources(this.grdSubaudSignalling, "grdSubaudSignalling");
			this.grdSubaudSignalling.Fields = "|DSDBM_PROG_SIGNALLING_LABEL|2000  |Text|0||DSDBM_40_TX_SIGNALLING_UI|1000  " + "|Combo|0||DSDBM_40_RX_SIGNALLING_UI|0|Combo|0|";
			this.grdSubaudSignalling.ID = "SubAudSignalling";
			this.grdSubaudSignalling.Name = "grdSubaudSignalling";

			// usrctlSubaudSignalling
			this.Controls.Add(this.grdSubaudSignalling);
			this.Name = "usrctlSubaudSignalling";
			resources.ApplyResources(this, "$this");
			this.Controls.SetChildIndex(this.grdSubaudSignalling, 0);
			this.ResumeLayout(false);
		}
	}
}
