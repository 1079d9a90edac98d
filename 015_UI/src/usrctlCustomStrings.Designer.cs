using System.Drawing;
using System.Windows.Forms;
namespace UI
{
	[global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated]
	internal class usrctlCustomStrings : XPAUserControlBase
	{
		[System.Diagnostics.DebuggerNonUserCode()]
		public usrctlCustomStrings()
		{
			InitializeComponent();
		}

		//UserControl overrides dispose to clean up the component list.
		[System.Diagnostics.DebuggerNonUserCode()]
		protected override void Dispose(bool disposing)
		{
			try {
				if (disposing && components != null) {
					components.Dispose();
				}
			} finally {
				base.Dispose(disposing);
			}
		}
		
		//Required by the Windows Form Designer
		private System.ComponentModel.IContainer components;
		
		//NOTE: The following procedure is required by the Windows Form Designer
		//It can be modified using the Windows Form Designer.  
		//Do not modify it using the code editor.
		[System.Diagnostics.DebuggerStepThrough()]
		[System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
		private void InitializeComponent()
		{
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlCustomStrings));
			this._addressBookLabelsGrid = new fldGridField();
			this.SuspendLayout();
			//_addressBookLabelsGrid
			this._addressBookLabelsGrid.AllowUserToDeleteRows = false;
			this._addressBookLabelsGrid.BackColor = SystemColors.Control;
			this._addressBookLabelsGrid.ButtonAdd = false;
			this._addressBookLabelsGrid.ButtonDelete = false;
			this._addressBookLabelsGrid.ButtonRepeat = false;
			resources.ApplyResources(this._addressBookLabelsGrid, "_addressBookLabelsGrid");
			this._addressBookLabelsGrid.Fields = "|DSDBM_INFO_STRING_ID|600   |Text|0|-1" + Microsoft.VisualBasic.Strings.ChrW(13) + Microsoft.VisualBasic.Strings.ChrW(10) + "|DSDBM_INFO_STRINGS_STRING|4000  |Text|0|-1" + Microsoft.VisualBasic.Strings.ChrW(13) + Microsoft.VisualBasic.Strings.ChrW(10) + "|DSDBM_INFO_STRINGS_CUSTOM_STRING|4000  |Text|0|-1";
			this._addressBookLabelsGrid.ID = "CustomStrings";
			this._addressBookLabelsGrid.Name = "_addressBookLabelsGrid";
			this._addressBookLabelsGrid.ShowFind = true;
			//usrctlCustomStrings
			this.Controls.Add(this._addressBookLabelsGrid);
			this.Name = "usrctlCustomStrings";
			resources.ApplyResources(this, "$this");
			this.Controls.SetChildIndex(this._addressBookLabelsGrid, 0);
			this.ResumeLayout(false);
		}
		private fldGridField _addressBookLabelsGrid;
	}
}
