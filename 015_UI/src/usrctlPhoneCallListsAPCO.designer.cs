namespace UI
{
	[global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
	internal class usrctlPhoneCallListsAPCO:  XPAUserControlBase
    {

		[System.Diagnostics.DebuggerNonUserCode()]
		public usrctlPhoneCallListsAPCO()
		{
			InitializeComponent();
		}

		#region Windows Form Designer generated code
		//UserControl overrides dispose to clean up the component list.
		[System.Diagnostics.DebuggerNonUserCode()]
		protected override void Dispose(bool disposing)
		{
			try 
			{
				if (disposing) {
					if ((components != null)) {
						components.Dispose();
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
		private fldFrame fldFrame1;
		private fldGridField grdPhoneCallLists;
		private fldFrame fldFrame2;
		private fldGridField grdPhoneCallIDs;
		private fldPageNavigator CurrentPhoneCallListNavigator;
		//NOTE: The following procedure is required by the Windows Form Designer
		//It can be modified using the Windows Form Designer.  
		//Do not modify it using the code editor.
		[System.Diagnostics.DebuggerStepThrough(), System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlPhoneCallListsAPCO));
            this.fldFrame1 = new UI.fldFrame();
            this.grdPhoneCallLists = new UI.fldGridField();
            this.fldFrame2 = new UI.fldFrame();
            this.grdPhoneCallIDs = new UI.fldGridField();
            this.CurrentPhoneCallListNavigator = new UI.fldPageNavigator();
            this.fldFrame1.SuspendLayout();
            this.fldFrame2.SuspendLayout();
            this.SuspendLayout();
            // 
            // fldFrame1
            // 
            resources.ApplyResources(this.fldFrame1, "fldFrame1");
            this.fldFrame1.Controls.Add(this.grdPhoneCallLists);
            this.fldFrame1.Name = "fldFrame1";
            this.fldFrame1.TabStop = false;
            // 
            // grdPhoneCallLists
            // 
            this.grdPhoneCallLists.AllowUserToDeleteRows = true;
            resources.ApplyResources(this.grdPhoneCallLists, "grdPhoneCallLists");
            this.grdPhoneCallLists.BackColor = System.Drawing.SystemColors.Control;
            this.grdPhoneCallLists.ButtonAdd = false;
            this.grdPhoneCallLists.ButtonDelete = false;
            this.grdPhoneCallLists.ButtonRepeat = false;
            this.grdPhoneCallLists.Fields = "|DSDBM_APCO_PHONE_CALL_LIST_VFIELD_LABEL|0     |Text|0|000000";
            this.grdPhoneCallLists.ID = "PhoneCallLists";
            this.grdPhoneCallLists.Name = "grdPhoneCallLists";
            // 
            // fldFrame2
            // 
            resources.ApplyResources(this.fldFrame2, "fldFrame2");
            this.fldFrame2.Controls.Add(this.grdPhoneCallIDs);
            this.fldFrame2.Name = "fldFrame2";
            this.fldFrame2.TabStop = false;
            // 
            // grdPhoneCallIDs
            // 
            this.grdPhoneCallIDs.AllowUserToDeleteRows = true;
            resources.ApplyResources(this.grdPhoneCallIDs, "grdPhoneCallIDs");
            this.grdPhoneCallIDs.BackColor = System.Drawing.SystemColors.Control;
            this.grdPhoneCallIDs.ButtonAdd = true;
            this.grdPhoneCallIDs.ButtonDelete = true;
            this.grdPhoneCallIDs.ButtonRepeat = false;
            this.grdPhoneCallIDs.Fields = "|DSDBM_APCO_VIRTUAL_PHONE_CALL_ID|1200  |Text|0|0\r\n|DSDBM_APCO_VIRTUAL_PHONE_CALL_STR" +
    "ING|1500  |Text|0|0\r\n|DSDBM_APCO_VIRTUAL_PHONE_CALLID_LABEL|0     |Text|0|0";
            this.grdPhoneCallIDs.ID = "PhoneCallIDs";
            this.grdPhoneCallIDs.Name = "grdPhoneCallIDs";
            this.grdPhoneCallIDs.ParentGrid = this.grdPhoneCallLists;
            // 
            // CurrentPhoneCallListNavigator
            // 
            resources.ApplyResources(this.CurrentPhoneCallListNavigator, "CurrentPhoneCallListNavigator");
            this.CurrentPhoneCallListNavigator.BackColor = System.Drawing.SystemColors.Control;
            this.CurrentPhoneCallListNavigator.ButtonAdd = true;
            this.CurrentPhoneCallListNavigator.ButtonDelete = true;
            this.CurrentPhoneCallListNavigator.ButtonRepeat = false;
            this.CurrentPhoneCallListNavigator.Cursor = System.Windows.Forms.Cursors.Default;
            this.CurrentPhoneCallListNavigator.GridControl = this.grdPhoneCallLists;
            this.CurrentPhoneCallListNavigator.GridID = "PhoneCallLists";
            this.CurrentPhoneCallListNavigator.GuideUIID = "DSDBM_APCO_PHONE_CALL_LIST_VFIELD_LABEL";
            this.CurrentPhoneCallListNavigator.Name = "CurrentPhoneCallListNavigator";
            this.CurrentPhoneCallListNavigator.NavigatorStream = 1;
            this.CurrentPhoneCallListNavigator.PositionStorageUIID = "DSDBM_APCO_CURRENT_PHONE_CALLLIST_SET_ID";
            // 
            // usrctlPhoneCallListsAPCO
            // 
            this.Controls.Add(this.fldFrame1);
            this.Controls.Add(this.fldFrame2);
            this.Controls.Add(this.CurrentPhoneCallListNavigator);
            this.Name = "usrctlPhoneCallListsAPCO";
            resources.ApplyResources(this, "$this");
            this.Controls.SetChildIndex(this.CurrentPhoneCallListNavigator, 0);
            this.Controls.SetChildIndex(this.fldFrame2, 0);
            this.Controls.SetChildIndex(this.fldFrame1, 0);
            this.fldFrame1.ResumeLayout(false);
            this.fldFrame2.ResumeLayout(false);
            this.ResumeLayout(false);

        }
		#endregion
	}
}
