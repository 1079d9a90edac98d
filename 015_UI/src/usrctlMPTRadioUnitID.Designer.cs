namespace UI
{
	[global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
	internal class usrctlMPTRadioUnitID : XPAUserControlBase
	{
		
		[System.Diagnostics.DebuggerNonUserCode()]
		public usrctlMPTRadioUnitID()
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
        private fldFrame fldFrame1;
        private fldGridField fldGridField1;
        private fldPageNavigator fldPageNavigator1;
        private fldFrame Frame4;
        private fldTextField DSDBM_MPT_INDIVIDUAL_CALL_MAX_UI;

        private fldTextField DSDBM_MPT_INDIVIDUAL_CALL_MIN_UI;
        private fldTextField DSDBM_MPT_GROUP_CALL_MIN_UI;
        private fldTextField DSDBM_MPT_GROUP_CALL_MAX_UI;
        private fldFrame Frame2;
        private fldCheckboxField DSDBM_MPT_USER_GROUP_SELECT;
        private fldGridField grdGroupMembership;
        private fldFrame Frame1;
        private fldTextField txtANNPrefix;
        private fldTextField DSDBM_MPT_RADIO_UNIT_ID_UI;
        private fldTextField txtANNLead;
        private fldTextField txtANNFleet;
        private fldTextField txtANNuid;

        [System.Diagnostics.DebuggerStepThrough()]
		[System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
		private void InitializeComponent()
		{
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlMPTRadioUnitID));
            this.fldFrame1 = new UI.fldFrame();
            this.fldGridField1 = new UI.fldGridField();
            this.fldPageNavigator1 = new UI.fldPageNavigator();
            this.Frame4 = new UI.fldFrame();
            this.DSDBM_MPT_INDIVIDUAL_CALL_MAX_UI = new UI.fldTextField();
            this.DSDBM_MPT_INDIVIDUAL_CALL_MIN_UI = new UI.fldTextField();
            this.DSDBM_MPT_GROUP_CALL_MIN_UI = new UI.fldTextField();
            this.DSDBM_MPT_GROUP_CALL_MAX_UI = new UI.fldTextField();
            this.Frame2 = new UI.fldFrame();
            this.DSDBM_MPT_USER_GROUP_SELECT = new UI.fldCheckboxField();
            this.grdGroupMembership = new UI.fldGridField();
            this.Frame1 = new UI.fldFrame();
            this.txtANNPrefix = new UI.fldTextField();
            this.DSDBM_MPT_RADIO_UNIT_ID_UI = new UI.fldTextField();
            this.txtANNLead = new UI.fldTextField();
            this.txtANNFleet = new UI.fldTextField();
            this.txtANNuid = new UI.fldTextField();
            this.fldFrame1.SuspendLayout();
            this.Frame4.SuspendLayout();
            this.Frame2.SuspendLayout();
            this.Frame1.SuspendLayout();
            this.SuspendLayout();
            // 
            // fldFrame1
            // 
            resources.ApplyResources(this.fldFrame1, "fldFrame1");
            this.fldFrame1.Controls.Add(this.fldGridField1);
            this.fldFrame1.Name = "fldFrame1";
            this.fldFrame1.TabStop = false;
            // 
            // fldGridField1
            // 
            this.fldGridField1.AllowUserToDeleteRows = false;
            resources.ApplyResources(this.fldGridField1, "fldGridField1");
            this.fldGridField1.BackColor = System.Drawing.SystemColors.Control;
            this.fldGridField1.ButtonAdd = false;
            this.fldGridField1.ButtonDelete = false;
            this.fldGridField1.ButtonRepeat = false;
            this.fldGridField1.Fields = "|DSDBM_MPT_GROUP_SCAN_VALUE|500   |Text|-1|0" + Microsoft.VisualBasic.Strings.ChrW(13) + Microsoft.VisualBasic.Strings.ChrW(10) + "|DSDBM_SCAN_GROUP_LABEL|1500  |Text|0|0";
            this.fldGridField1.ID = "ScanGroupLabel";
            this.fldGridField1.Name = "fldGridField1";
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
            this.fldPageNavigator1.NavigatorStream = ((short)(1));
            this.fldPageNavigator1.Position = 0;
            this.fldPageNavigator1.PositionStorageUIID = "DSDBM_CURRENT_MPT_NETWORK_ID";
            this.fldPageNavigator1.SubNavigator = "";
            // 
            // Frame4
            // 
            resources.ApplyResources(this.Frame4, "Frame4");
            this.Frame4.Controls.Add(this.DSDBM_MPT_INDIVIDUAL_CALL_MAX_UI);
            this.Frame4.Controls.Add(this.DSDBM_MPT_INDIVIDUAL_CALL_MIN_UI);
            this.Frame4.Controls.Add(this.DSDBM_MPT_GROUP_CALL_MIN_UI);
            this.Frame4.Controls.Add(this.DSDBM_MPT_GROUP_CALL_MAX_UI);
            this.Frame4.Name = "Frame4";
            this.Frame4.TabStop = false;
            // 
            // DSDBM_MPT_INDIVIDUAL_CALL_MAX_UI
            // 
            this.DSDBM_MPT_INDIVIDUAL_CALL_MAX_UI.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_MPT_INDIVIDUAL_CALL_MAX_UI.Caption = "DSDBM_MPT_INDIVIDUAL_CALL_MAX_UI";
            resources.ApplyResources(this.DSDBM_MPT_INDIVIDUAL_CALL_MAX_UI, "DSDBM_MPT_INDIVIDUAL_CALL_MAX_UI");
            this.DSDBM_MPT_INDIVIDUAL_CALL_MAX_UI.ID = "DSDBM_MPT_INDIVIDUAL_CALL_MAX_UI";
            this.DSDBM_MPT_INDIVIDUAL_CALL_MAX_UI.LabelWidthFactor = 0.7D;
            this.DSDBM_MPT_INDIVIDUAL_CALL_MAX_UI.Name = "DSDBM_MPT_INDIVIDUAL_CALL_MAX_UI";
            this.DSDBM_MPT_INDIVIDUAL_CALL_MAX_UI.NavigatorStream = ((short)(1));
            this.DSDBM_MPT_INDIVIDUAL_CALL_MAX_UI.ReadOnly = false;
            // 
            // DSDBM_MPT_INDIVIDUAL_CALL_MIN_UI
            // 
            this.DSDBM_MPT_INDIVIDUAL_CALL_MIN_UI.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_MPT_INDIVIDUAL_CALL_MIN_UI.Caption = "DSDBM_MPT_INDIVIDUAL_CALL_MIN_UI";
            resources.ApplyResources(this.DSDBM_MPT_INDIVIDUAL_CALL_MIN_UI, "DSDBM_MPT_INDIVIDUAL_CALL_MIN_UI");
            this.DSDBM_MPT_INDIVIDUAL_CALL_MIN_UI.ID = "DSDBM_MPT_INDIVIDUAL_CALL_MIN_UI";
            this.DSDBM_MPT_INDIVIDUAL_CALL_MIN_UI.LabelWidthFactor = 0.7D;
            this.DSDBM_MPT_INDIVIDUAL_CALL_MIN_UI.Name = "DSDBM_MPT_INDIVIDUAL_CALL_MIN_UI";
            this.DSDBM_MPT_INDIVIDUAL_CALL_MIN_UI.NavigatorStream = ((short)(1));
            this.DSDBM_MPT_INDIVIDUAL_CALL_MIN_UI.ReadOnly = false;
            // 
            // DSDBM_MPT_GROUP_CALL_MIN_UI
            // 
            this.DSDBM_MPT_GROUP_CALL_MIN_UI.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_MPT_GROUP_CALL_MIN_UI.Caption = "DSDBM_MPT_GROUP_CALL_MIN_UI";
            resources.ApplyResources(this.DSDBM_MPT_GROUP_CALL_MIN_UI, "DSDBM_MPT_GROUP_CALL_MIN_UI");
            this.DSDBM_MPT_GROUP_CALL_MIN_UI.ID = "DSDBM_MPT_GROUP_CALL_MIN_UI";
            this.DSDBM_MPT_GROUP_CALL_MIN_UI.LabelWidthFactor = 0.7D;
            this.DSDBM_MPT_GROUP_CALL_MIN_UI.Name = "DSDBM_MPT_GROUP_CALL_MIN_UI";
            this.DSDBM_MPT_GROUP_CALL_MIN_UI.NavigatorStream = ((short)(1));
            this.DSDBM_MPT_GROUP_CALL_MIN_UI.ReadOnly = false;
            // 
            // DSDBM_MPT_GROUP_CALL_MAX_UI
            // 
            this.DSDBM_MPT_GROUP_CALL_MAX_UI.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_MPT_GROUP_CALL_MAX_UI.Caption = "DSDBM_MPT_GROUP_CALL_MAX_UI";
            resources.ApplyResources(this.DSDBM_MPT_GROUP_CALL_MAX_UI, "DSDBM_MPT_GROUP_CALL_MAX_UI");
            this.DSDBM_MPT_GROUP_CALL_MAX_UI.ID = "DSDBM_MPT_GROUP_CALL_MAX_UI";
            this.DSDBM_MPT_GROUP_CALL_MAX_UI.LabelWidthFactor = 0.7D;
            this.DSDBM_MPT_GROUP_CALL_MAX_UI.Name = "DSDBM_MPT_GROUP_CALL_MAX_UI";
            this.DSDBM_MPT_GROUP_CALL_MAX_UI.NavigatorStream = ((short)(1));
            this.DSDBM_MPT_GROUP_CALL_MAX_UI.ReadOnly = false;
            // 
            // Frame2
            // 
            resources.ApplyResources(this.Frame2, "Frame2");
            this.Frame2.Controls.Add(this.DSDBM_MPT_USER_GROUP_SELECT);
            this.Frame2.Controls.Add(this.grdGroupMembership);
            this.Frame2.Name = "Frame2";
            this.Frame2.TabStop = false;
            // 
            // DSDBM_MPT_USER_GROUP_SELECT
            // 
            this.DSDBM_MPT_USER_GROUP_SELECT.AllowDrop = true;
            resources.ApplyResources(this.DSDBM_MPT_USER_GROUP_SELECT, "DSDBM_MPT_USER_GROUP_SELECT");
            this.DSDBM_MPT_USER_GROUP_SELECT.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_MPT_USER_GROUP_SELECT.Caption = "DSDBM_MPT_USER_GROUP_SELECT";
            this.DSDBM_MPT_USER_GROUP_SELECT.ID = "DSDBM_MPT_USER_GROUP_SELECT";
            this.DSDBM_MPT_USER_GROUP_SELECT.LabelWidthFactor = 0.9D;
            this.DSDBM_MPT_USER_GROUP_SELECT.Name = "DSDBM_MPT_USER_GROUP_SELECT";
            this.DSDBM_MPT_USER_GROUP_SELECT.NavigatorStream = ((short)(1));
            this.DSDBM_MPT_USER_GROUP_SELECT.Value = System.Convert.ToInt16(0);
            // 
            // grdGroupMembership
            // 
            this.grdGroupMembership.AllowUserToDeleteRows = true;
            resources.ApplyResources(this.grdGroupMembership, "grdGroupMembership");
            this.grdGroupMembership.BackColor = System.Drawing.SystemColors.Control;
            this.grdGroupMembership.ButtonAdd = true;
            this.grdGroupMembership.ButtonDelete = true;
            this.grdGroupMembership.ButtonRepeat = true;
            this.grdGroupMembership.Fields = resources.GetString("grdGroupMembership.Fields");
            this.grdGroupMembership.ID = "GroupAddressTrunking";
            this.grdGroupMembership.Name = "grdGroupMembership";
            // 
            // Frame1
            // 
            this.Frame1.Controls.Add(this.txtANNPrefix);
            this.Frame1.Controls.Add(this.DSDBM_MPT_RADIO_UNIT_ID_UI);
            this.Frame1.Controls.Add(this.txtANNLead);
            this.Frame1.Controls.Add(this.txtANNFleet);
            this.Frame1.Controls.Add(this.txtANNuid);
            resources.ApplyResources(this.Frame1, "Frame1");
            this.Frame1.Name = "Frame1";
            this.Frame1.TabStop = false;
            // 
            // txtANNPrefix
            // 
            this.txtANNPrefix.BackColor = System.Drawing.SystemColors.Control;
            this.txtANNPrefix.Caption = "";
            resources.ApplyResources(this.txtANNPrefix, "txtANNPrefix");
            this.txtANNPrefix.ID = "DSDBM_ANN_PREFIX";
            this.txtANNPrefix.LabelWidthFactor = 0.025D;
            this.txtANNPrefix.Name = "txtANNPrefix";
            this.txtANNPrefix.NavigatorStream = ((short)(1));
            this.txtANNPrefix.ReadOnly = false;
            // 
            // DSDBM_MPT_RADIO_UNIT_ID_UI
            // 
            this.DSDBM_MPT_RADIO_UNIT_ID_UI.BackColor = System.Drawing.SystemColors.Control;
            this.DSDBM_MPT_RADIO_UNIT_ID_UI.Caption = "DSDBM_MPT_RADIO_UNIT_ID_UI";
            resources.ApplyResources(this.DSDBM_MPT_RADIO_UNIT_ID_UI, "DSDBM_MPT_RADIO_UNIT_ID_UI");
            this.DSDBM_MPT_RADIO_UNIT_ID_UI.ID = "DSDBM_MPT_RADIO_UNIT_ID_UI";
            this.DSDBM_MPT_RADIO_UNIT_ID_UI.LabelWidthFactor = 0.5D;
            this.DSDBM_MPT_RADIO_UNIT_ID_UI.Name = "DSDBM_MPT_RADIO_UNIT_ID_UI";
            this.DSDBM_MPT_RADIO_UNIT_ID_UI.NavigatorStream = ((short)(1));
            this.DSDBM_MPT_RADIO_UNIT_ID_UI.ReadOnly = false;
            // 
            // txtANNLead
            // 
            this.txtANNLead.BackColor = System.Drawing.SystemColors.Control;
            this.txtANNLead.Caption = "Nokia";
            resources.ApplyResources(this.txtANNLead, "txtANNLead");
            this.txtANNLead.ID = "DSDBM_ANN_LEAD";
            this.txtANNLead.LabelWidthFactor = 0.5D;
            this.txtANNLead.Name = "txtANNLead";
            this.txtANNLead.NavigatorStream = ((short)(1));
            this.txtANNLead.ReadOnly = false;
            // 
            // txtANNFleet
            // 
            this.txtANNFleet.BackColor = System.Drawing.SystemColors.Control;
            this.txtANNFleet.Caption = "";
            resources.ApplyResources(this.txtANNFleet, "txtANNFleet");
            this.txtANNFleet.ID = "DSDBM_ANN_FLEET";
            this.txtANNFleet.LabelWidthFactor = 0.025D;
            this.txtANNFleet.Name = "txtANNFleet";
            this.txtANNFleet.NavigatorStream = ((short)(1));
            this.txtANNFleet.ReadOnly = false;
            // 
            // txtANNuid
            // 
            this.txtANNuid.BackColor = System.Drawing.SystemColors.Control;
            this.txtANNuid.Caption = "";
            resources.ApplyResources(this.txtANNuid, "txtANNuid");
            this.txtANNuid.ID = "DSDBM_ANN_UIID";
            this.txtANNuid.LabelWidthFactor = 0.025D;
            this.txtANNuid.Name = "txtANNuid";
            this.txtANNuid.NavigatorStream = ((short)(1));
            this.txtANNuid.ReadOnly = false;
            // 
            // usrctlMPTRadioUnitID
            // 
            this.Controls.Add(this.fldPageNavigator1);
            this.Controls.Add(this.fldFrame1);
            this.Controls.Add(this.Frame4);
            this.Controls.Add(this.Frame1);
            this.Controls.Add(this.Frame2);
            this.Name = "usrctlMPTRadioUnitID";
            resources.ApplyResources(this, "$this");
            this.Controls.SetChildIndex(this.Frame2, 0);
            this.Controls.SetChildIndex(this.Frame1, 0);
            this.Controls.SetChildIndex(this.Frame4, 0);
            this.Controls.SetChildIndex(this.fldFrame1, 0);
            this.Controls.SetChildIndex(this.fldPageNavigator1, 0);
            this.fldFrame1.ResumeLayout(false);
            this.Frame4.ResumeLayout(false);
            this.Frame2.ResumeLayout(false);
            this.Frame1.ResumeLayout(false);
            this.ResumeLayout(false);

		}
	}
}
