using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
namespace UI
{
	[global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
	public class usrctlDMRWorkgroupMatrix : XPAUserControlBase
	{
		public usrctlDMRWorkgroupMatrix()
		{
			InitializeComponent();
		} //New
		
		//UserControl overrides dispose to clean up the component list.
		[System.Diagnostics.DebuggerNonUserCode()]
		protected override void Dispose(bool disposing)
		{
			try {
				if (disposing && components != null) {
					components.Dispose();
				}
			} 
			finally {
				base.Dispose(disposing);
			}
		} //Dispose
		
		//Required by the Windows Form Designer
		private IContainer components;
		internal fldDmrMatrix _dmrMatrix;
		private fldPageNavigator _mptNetworkNavigator;
		
		//NOTE: The following procedure is required by the Windows Form Designer
		//It can be modified using the Windows Form Designer.  
		//Do not modify it using the code editor.
		[System.Diagnostics.DebuggerStepThrough()]
		private void InitializeComponent()
		{
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlDMRWorkgroupMatrix));
            this._dmrMatrix = new UI.fldDmrMatrix();
            this._mptNetworkNavigator = new UI.fldPageNavigator();
            this.SuspendLayout();
            // 
            // _dmrMatrix
            // 
            resources.ApplyResources(this._dmrMatrix, "_dmrMatrix");
            this._dmrMatrix.Name = "_dmrMatrix";
            // 
            // _mptNetworkNavigator
            // 
            resources.ApplyResources(this._mptNetworkNavigator, "_mptNetworkNavigator");
            this._mptNetworkNavigator.BackColor = System.Drawing.SystemColors.Control;
            this._mptNetworkNavigator.ButtonAdd = false;
            this._mptNetworkNavigator.ButtonDelete = false;
            this._mptNetworkNavigator.ButtonRepeat = false;
            this._mptNetworkNavigator.Cursor = System.Windows.Forms.Cursors.Default;
            this._mptNetworkNavigator.GridControl = null;
            this._mptNetworkNavigator.GridID = null;
            this._mptNetworkNavigator.GuideUIID = "DSDBM_MPT_NETWORK_LABEL";
            this._mptNetworkNavigator.NumberRecords = 0;
            this._mptNetworkNavigator.Name = "_mptNetworkNavigator";
            this._mptNetworkNavigator.NavigatorStream = 1;
            this._mptNetworkNavigator.Position = 0;
            this._mptNetworkNavigator.PositionStorageUIID = "DSDBM_CURRENT_MPT_NETWORK_ID";
            this._mptNetworkNavigator.SubNavigator = "";
            // 
            // usrctlDMRWorkgroupMatrix
            // 
            resources.ApplyResources(this, "$this");
            this.Controls.Add(this._mptNetworkNavigator);
            this.Controls.Add(this._dmrMatrix);
            this.Name = "usrctlDMRWorkgroupMatrix";
            this.Controls.SetChildIndex(this._dmrMatrix, 0);
            this.Controls.SetChildIndex(this._mptNetworkNavigator, 0);
            this.ResumeLayout(false);
		} //InitializeComponent
		
	} //usrctlDMRWorkgroupMatrix
	
} //UI
