using Microsoft.VisualBasic;
namespace UI
{
	[global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
	internal class usrctlMptPresetCalls : XPAUserControlBase
	{
		
		[System.Diagnostics.DebuggerNonUserCode()]
		public usrctlMptPresetCalls()
		{
			InitializeComponent();
		}
		
		//UserControl overrides dispose to clean up the component list.
		[System.Diagnostics.DebuggerNonUserCode()]
		protected override void Dispose(bool disposing)
		{
			try {
				if (disposing && this.components != null) {
					this.components.Dispose();
				}
			}
			finally {
				base.Dispose(disposing);
			}
		}
		
		//Required by the Windows Form Designer
		private System.ComponentModel.IContainer components;
		
		//NOTE: The following procedure is required by the Windows Form Designer
		//It can be modified using the Windows Form Designer.  
		//Do not modify it using the code editor.
        private fldPageNavigator fldPageNavigator1;
        private fldGridField fldGridMptPresetCalls;

        [System.Diagnostics.DebuggerStepThrough()]
		[System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
		private void InitializeComponent()
		{
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlMptPresetCalls));
            this.fldPageNavigator1 = new UI.fldPageNavigator();
            this.fldGridMptPresetCalls = new UI.fldGridField();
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
            this.fldPageNavigator1.NavigatorStream = ((short)(0));
            this.fldPageNavigator1.Position = 0;
            this.fldPageNavigator1.PositionStorageUIID = "DSDBM_CURRENT_MPT_NETWORK_ID";
            this.fldPageNavigator1.SubNavigator = "";
            // 
            // fldGridMptPresetCalls
            // 
            this.fldGridMptPresetCalls.AllowUserToDeleteRows = true;
            resources.ApplyResources(this.fldGridMptPresetCalls, "fldGridMptPresetCalls");
            this.fldGridMptPresetCalls.BackColor = System.Drawing.SystemColors.Control;
            this.fldGridMptPresetCalls.ButtonAdd = true;
            this.fldGridMptPresetCalls.ButtonDelete = true;
            this.fldGridMptPresetCalls.ButtonRepeat = false;
            this.fldGridMptPresetCalls.Fields = "|DSDBM_MPT_PRESET_CALL_ID|600   |ID Tracker|0||DSDBM_MPT_PRESET_CALL_LABEL|2800  |Text|0||D" +
    "SDBM_MPT_PRESET_CALL_STRING|2800  |Text|0|";
            this.fldGridMptPresetCalls.ID = "MptPresetCalls";
            this.fldGridMptPresetCalls.Name = "fldGridMptPresetCalls";
            // 
            // usrctlMptPresetCalls
            // 
            this.Controls.Add(this.fldPageNavigator1);
            this.Controls.Add(this.fldGridMptPresetCalls);
            this.Name = "usrctlMptPresetCalls";
            resources.ApplyResources(this, "$this");
            this.Controls.SetChildIndex(this.fldGridMptPresetCalls, 0);
            this.Controls.SetChildIndex(this.fldPageNavigator1, 0);
            this.ResumeLayout(false);
        }
	}
}
