using System.Diagnostics;
using System.Drawing;
using System.Windows.Forms;
using Microsoft.VisualBasic.CompilerServices;


namespace UI
{
	[DesignerGenerated()]
	class usrctlMPTConvModePresets : XPAUserControlBase
	{
		
		private System.ComponentModel.IContainer components;
		
		[DebuggerNonUserCode()]
		public usrctlMPTConvModePresets()
		{
			InitializeComponent();
		}
		
		//UserControl overrides dispose to clean up the component list.
		[DebuggerNonUserCode()]
		protected override void Dispose(bool disposing)
		{
			try {
				if ((disposing) && (components != null)) {
					components.Dispose();
				}
			}
			finally {
				base.Dispose(disposing);
			}
		}
		
		[DebuggerStepThrough()]
		[System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
		private void InitializeComponent()
		{
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlMPTConvModePresets));
			this.fldPageNavigator1 = new fldPageNavigator();
			this.fldGridField1 = new fldGridField();
			this.SuspendLayout();
			//
			//fldPageNavigator1
			//
			resources.ApplyResources(this.fldPageNavigator1, "fldPageNavigator1");
			this.fldPageNavigator1.BackColor = System.Drawing.SystemColors.Control;
			this.fldPageNavigator1.ButtonAdd = false;
			this.fldPageNavigator1.ButtonDelete = false;
			this.fldPageNavigator1.ButtonRepeat = false;
			this.fldPageNavigator1.Cursor = System.Windows.Forms.Cursors.Default;
			this.fldPageNavigator1.GridControl = null;
			this.fldPageNavigator1.GridID = null;
			this.fldPageNavigator1.GuideUIID = "DSDBM_MPT_NETWORK_LABEL";
			this.fldPageNavigator1.NumberRecords = 0;
			this.fldPageNavigator1.Name = "fldPageNavigator1";
			this.fldPageNavigator1.NavigatorStream = 0;
			this.fldPageNavigator1.Position = 0;
			this.fldPageNavigator1.PositionStorageUIID = "DSDBM_CURRENT_MPT_NETWORK_ID";
			this.fldPageNavigator1.SubNavigator = "";
			//
			//fldGridField1
			//
			this.fldGridField1.AllowUserToDeleteRows = true;
			resources.ApplyResources(this.fldGridField1, "fldGridField1");
			this.fldGridField1.BackColor = System.Drawing.SystemColors.Control;
			this.fldGridField1.ButtonAdd = true;
			this.fldGridField1.ButtonDelete = true;
			this.fldGridField1.ButtonRepeat = false;
			this.fldGridField1.Fields = resources.GetString("fldGridField1.Fields");
			this.fldGridField1.ID = "MptConvModePresets";
			this.fldGridField1.Name = "fldGridField1";
			//
			//usrctlMPTConvModePresets
			//
			this.Controls.Add(this.fldPageNavigator1);
			this.Controls.Add(this.fldGridField1);
			this.Name = "usrctlMPTConvModePresets";
			resources.ApplyResources(this, "$this");
			this.Controls.SetChildIndex(this.fldGridField1, 0);
			this.Controls.SetChildIndex(this.fldPageNavigator1, 0);
			this.ResumeLayout(false);

		}
		private fldPageNavigator fldPageNavigator1;
		private fldGridField fldGridField1;
	}
}
