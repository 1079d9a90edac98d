namespace UI
{
	using Microsoft.VisualBasic;
	using System;
	using System.Windows.Forms;
	using System.Drawing;
	
	[global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
	internal class usrctlDMRConventionalLoneWorker : XPAUserControlBase
	{
		[System.Diagnostics.DebuggerNonUserCode()]
		public usrctlDMRConventionalLoneWorker() : base()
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
		private fldFrame frmUserKeyPress;
		private fldTextField fldtxtLoneWorkerCheckTime;
		private fldTextField fldtxtLoneWorkerResetTime;
		private fldComboField cboLoneWorkerPowerUpType;
		private fldComboField cboLoneWorkerEmergencyType;
		private fldCheckboxField chkLoneWorkerDisplayEnabled;
		private fldTextField fldtxtLoneWorkerDelayTime;
		
		//NOTE: The following procedure is required by the Windows Form Designer
		//It can be modified using the Windows Form Designer.  
		//Do not modify it using the code editor.
		[System.Diagnostics.DebuggerStepThrough()]
		[System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
		private void InitializeComponent()
		{
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlDMRConventionalLoneWorker));
			this.frmUserKeyPress = new fldFrame();
			this.fldtxtLoneWorkerDelayTime = new fldTextField();
			this.fldtxtLoneWorkerCheckTime = new fldTextField();
			this.fldtxtLoneWorkerResetTime = new fldTextField();
			this.cboLoneWorkerPowerUpType = new fldComboField();
			this.cboLoneWorkerEmergencyType = new fldComboField();
			this.chkLoneWorkerDisplayEnabled = new fldCheckboxField();
			this.frmUserKeyPress.SuspendLayout();
			this.SuspendLayout();
			this.frmUserKeyPress.BackColor = System.Drawing.SystemColors.Control;
			this.frmUserKeyPress.Controls.Add(this.fldtxtLoneWorkerDelayTime);
			this.frmUserKeyPress.Controls.Add(this.fldtxtLoneWorkerCheckTime);
			this.frmUserKeyPress.Controls.Add(this.fldtxtLoneWorkerResetTime);
			resources.ApplyResources(this.frmUserKeyPress, "frmUserKeyPress");
			this.frmUserKeyPress.Name = "frmUserKeyPress";
			this.frmUserKeyPress.TabStop = false;
			this.fldtxtLoneWorkerDelayTime.BackColor = System.Drawing.SystemColors.Control;
			this.fldtxtLoneWorkerDelayTime.Caption = "DSDBM_LONEWORKER_DELAY_TIME";
			resources.ApplyResources(this.fldtxtLoneWorkerDelayTime, "fldtxtLoneWorkerDelayTime");
			this.fldtxtLoneWorkerDelayTime.ID = "DSDBM_LONEWORKER_DELAY_TIME";
			this.fldtxtLoneWorkerDelayTime.LabelWidthFactor = 0.6D;
			this.fldtxtLoneWorkerDelayTime.Name = "fldtxtLoneWorkerDelayTime";
			this.fldtxtLoneWorkerDelayTime.NavigatorStream = 0;
			this.fldtxtLoneWorkerDelayTime.ReadOnly = false;
			this.fldtxtLoneWorkerCheckTime.BackColor = System.Drawing.SystemColors.Control;
			this.fldtxtLoneWorkerCheckTime.Caption = "DSDBM_LONEWORKER_CHECKING_TIME";
			resources.ApplyResources(this.fldtxtLoneWorkerCheckTime, "fldtxtLoneWorkerCheckTime");
			this.fldtxtLoneWorkerCheckTime.ID = "DSDBM_LONEWORKER_CHECKING_TIME";
			this.fldtxtLoneWorkerCheckTime.LabelWidthFactor = 0.6D;
			this.fldtxtLoneWorkerCheckTime.Name = "fldtxtLoneWorkerCheckTime";
			this.fldtxtLoneWorkerCheckTime.NavigatorStream = 0;
			this.fldtxtLoneWorkerCheckTime.ReadOnly = false;
			this.fldtxtLoneWorkerResetTime.BackColor = System.Drawing.SystemColors.Control;
			this.fldtxtLoneWorkerResetTime.Caption = "DSDBM_LONEWORKER_RESET_TIME";
			resources.ApplyResources(this.fldtxtLoneWorkerResetTime, "fldtxtLoneWorkerResetTime");
			this.fldtxtLoneWorkerResetTime.ID = "DSDBM_LONEWORKER_RESET_TIME";
			this.fldtxtLoneWorkerResetTime.LabelWidthFactor = 0.6D;
			this.fldtxtLoneWorkerResetTime.Name = "fldtxtLoneWorkerResetTime";
			this.fldtxtLoneWorkerResetTime.NavigatorStream = 0;
			this.fldtxtLoneWorkerResetTime.ReadOnly = false;
			this.cboLoneWorkerPowerUpType.AllowDrop = true;
			this.cboLoneWorkerPowerUpType.BackColor = System.Drawing.SystemColors.Control;
			this.cboLoneWorkerPowerUpType.Caption = "DSDBM_LONEWORKER_STARTUP";
			resources.ApplyResources(this.cboLoneWorkerPowerUpType, "cboLoneWorkerPowerUpType");
			this.cboLoneWorkerPowerUpType.ID = "DSDBM_LONEWORKER_STARTUP";
			this.cboLoneWorkerPowerUpType.LabelWidthFactor = 0.65D;
			this.cboLoneWorkerPowerUpType.Name = "cboLoneWorkerPowerUpType";
			this.cboLoneWorkerPowerUpType.NavigatorStream = 0;
			this.cboLoneWorkerEmergencyType.AllowDrop = true;
			this.cboLoneWorkerEmergencyType.BackColor = System.Drawing.SystemColors.Control;
			this.cboLoneWorkerEmergencyType.Caption = "DSDBM_LONEWORKER_EMERGENCY_TYPE_CONVENTIONAL_OR_P25";
			resources.ApplyResources(this.cboLoneWorkerEmergencyType, "cboLoneWorkerEmergencyType");
			this.cboLoneWorkerEmergencyType.ID = "DSDBM_LONEWORKER_EMERGENCY_TYPE_CONVENTIONAL_OR_P25";
			this.cboLoneWorkerEmergencyType.LabelWidthFactor = 0.65D;
			this.cboLoneWorkerEmergencyType.Name = "cboLoneWorkerEmergencyType";
			this.cboLoneWorkerEmergencyType.NavigatorStream = 0;
			this.chkLoneWorkerDisplayEnabled.AllowDrop = true;
			this.chkLoneWorkerDisplayEnabled.BackColor = System.Drawing.SystemColors.Control;
			this.chkLoneWorkerDisplayEnabled.Caption = "DSDBM_LONEWORKER_ENABLE_DISPLAY";
			resources.ApplyResources(this.chkLoneWorkerDisplayEnabled, "chkLoneWorkerDisplayEnabled");
			this.chkLoneWorkerDisplayEnabled.ID = "DSDBM_LONEWORKER_ENABLE_DISPLAY";
			this.chkLoneWorkerDisplayEnabled.LabelWidthFactor = 0.65D;
			this.chkLoneWorkerDisplayEnabled.Name = "chkLoneWorkerDisplayEnabled";
			this.chkLoneWorkerDisplayEnabled.NavigatorStream = 0;
			this.chkLoneWorkerDisplayEnabled.Value = System.Convert.ToInt16(0);
			this.Controls.Add(this.frmUserKeyPress);
			this.Controls.Add(this.cboLoneWorkerPowerUpType);
			this.Controls.Add(this.cboLoneWorkerEmergencyType);
			this.Controls.Add(this.chkLoneWorkerDisplayEnabled);
			this.Name = "usrctlDMRConventionalLoneWorker";
			resources.ApplyResources(this, "$this");
			this.Controls.SetChildIndex(this.chkLoneWorkerDisplayEnabled, 0);
			this.Controls.SetChildIndex(this.cboLoneWorkerEmergencyType, 0);
			this.Controls.SetChildIndex(this.cboLoneWorkerPowerUpType, 0);
			this.Controls.SetChildIndex(this.frmUserKeyPress, 0);
			this.frmUserKeyPress.ResumeLayout(false);
			this.ResumeLayout(false);
		}
	}
}
