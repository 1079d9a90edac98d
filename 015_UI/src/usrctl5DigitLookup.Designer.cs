using System.Data;
using System.Drawing;
using System.Diagnostics;
using System.Text;
using System.Windows.Forms;
using Transformer;
using Garteno.Utilities;
using Garteno.DataSchema;

namespace UI
{
	[Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
	internal partial class usrctl5DigitLookup : XPAUserControlBase
	{

		[System.Diagnostics.DebuggerNonUserCode()]
		public usrctl5DigitLookup() : base()
		{
			//This call added by the designer
			InitializeComponent();
		}

		//UserControl1 overrides dispose to clean up the component list.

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

		private System.ComponentModel.IContainer components;

		//NOTE: The following procedure is required by the Windows Form Designer
		//It can be modified using the Windows Form Designer.  
		//Do not modify it using the code editor.
		[System.Diagnostics.DebuggerStepThrough()]
		[System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
		private void InitializeComponent()
		{
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctl5DigitLookup));
			this.fldPageNavigator1 = new fldPageNavigator();
			this.grd5DigitLookup = new fldGridField();
			this.SuspendLayout();
			// 
			// fldPageNavigator1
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
			this.fldPageNavigator1.NavigatorStream = global::UI.NavigatorStreamEnum.StreamDefault;
			this.fldPageNavigator1.Position = 0;
			this.fldPageNavigator1.PositionStorageUIID = "DSDBM_CURRENT_MPT_NETWORK_ID";
			this.fldPageNavigator1.SubNavigator = "";
			// 
			// grd5DigitLookup
			// 
			this.grd5DigitLookup.AllowUserToDeleteRows = true;
			resources.ApplyResources(this.grd5DigitLookup, "grd5DigitLookup");
			this.grd5DigitLookup.BackColor = System.Drawing.SystemColors.Control;
			this.grd5DigitLookup.ButtonAdd = true;
			this.grd5DigitLookup.ButtonDelete = true;
			this.grd5DigitLookup.ButtonRepeat = false;
			this.grd5DigitLookup.Fields = resources.GetString("grd5DigitLookup.Fields");
			this.grd5DigitLookup.ID = "grd5DigitLookup";
			this.grd5DigitLookup.Name = "grd5DigitLookup";
			// 
			// usrctl5DigitLookup
			// 
			this.Controls.Add(this.grd5DigitLookup);
			this.Controls.Add(this.fldPageNavigator1);
			this.Name = "usrctl5DigitLookup";
			resources.ApplyResources(this, "$this");
			this.Controls.SetChildIndex(this.fldPageNavigator1, 0);
			this.Controls.SetChildIndex(this.grd5DigitLookup, 0);
			this.ResumeLayout(false);

		}

		private fldPageNavigator fldPageNavigator1;
		private fldGridField grd5DigitLookup;
	}
}
