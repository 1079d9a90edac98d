using System;
using Microsoft.VisualBasic.CompilerServices;
namespace UI
{
    
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    internal class usrctlTrunkedChannelProfiles : XPAUserControlBase
{

	public usrctlTrunkedChannelProfiles()
	{
		InitializeComponent();
		if (XpaCore.CommonGlobals.IsTriModeProgTier(modProjectGlobals.TransformerInterface.TierName)) {
			this.Controls.Remove(this._frameDmr);
			this._frameMpt.Location = this._frameDmr.Location;
		}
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

	[System.Diagnostics.DebuggerStepThrough()]
	[System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
	private void InitializeComponent()
	{

		System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlTrunkedChannelProfiles));
		this.fldPageNavigator2 = new fldPageNavigator();
		this._frameSettings = new fldFrame();
		this.DSDBM_MPT_TRK_PROFILE_NAME = new fldTextField();
		this._frameMpt = new fldFrame();
		this.DSDBM_MPT_TRK_BANDWIDTH = new fldComboField();
		this.DSDBM_MPT_TRK_TX_SIGNALLING_UI = new fldComboField();
		this.DSDBM_MPT_TRK_RX_SIGNALLING_UI = new fldComboField();
		this.fldPageNavigator1 = new fldPageNavigator();
		this._frameDmr = new fldFrame();
		this.DSDBM_DMR_COLOUR_CODE = new fldTextField();
		this._frameSettings.SuspendLayout();
		this._frameMpt.SuspendLayout();
		this._frameDmr.SuspendLayout();
		this.SuspendLayout();
		// 
		// fldPageNavigator2
		// 
		resources.ApplyResources(this.fldPageNavigator2, "fldPageNavigator2");
		this.fldPageNavigator2.BackColor = System.Drawing.SystemColors.Control;
		this.fldPageNavigator2.ButtonAdd = true;
		this.fldPageNavigator2.ButtonDelete = true;
		this.fldPageNavigator2.ButtonRepeat = true;
		this.fldPageNavigator2.Cursor = System.Windows.Forms.Cursors.Default;
		this.fldPageNavigator2.GridControl = null;
		this.fldPageNavigator2.GridID = "TrunkedChannelProfiles";
		this.fldPageNavigator2.GuideUIID = "DSDBM_MPT_TRK_PROFILE_NAME";
		this.fldPageNavigator2.NumberRecords = (Int32)(0);
		this.fldPageNavigator2.Name = "fldPageNavigator2";
		this.fldPageNavigator2.NavigatorStream = (Int16)(2);
		this.fldPageNavigator2.Position = (Int32)(0);
		this.fldPageNavigator2.PositionStorageUIID = "DSDBM_CURRENT_TRK_PROFILE_ID";
		this.fldPageNavigator2.SubNavigator = "";
		// 
		// _frameSettings
		// 
		this._frameSettings.Controls.Add(this.DSDBM_MPT_TRK_PROFILE_NAME);
		resources.ApplyResources(this._frameSettings, "_frameSettings");
		this._frameSettings.Name = "_frameSettings";
		this._frameSettings.TabStop = false;
		// 
		// DSDBM_MPT_TRK_PROFILE_NAME
		// 
		this.DSDBM_MPT_TRK_PROFILE_NAME.BackColor = System.Drawing.SystemColors.Control;
		this.DSDBM_MPT_TRK_PROFILE_NAME.Caption = "DSDBM_MPT_TRK_PROFILE_NAME";
		resources.ApplyResources(this.DSDBM_MPT_TRK_PROFILE_NAME, "DSDBM_MPT_TRK_PROFILE_NAME");
		this.DSDBM_MPT_TRK_PROFILE_NAME.ID = "DSDBM_MPT_TRK_PROFILE_NAME";
		this.DSDBM_MPT_TRK_PROFILE_NAME.LabelWidthFactor = 0.5;
		this.DSDBM_MPT_TRK_PROFILE_NAME.Name = "DSDBM_MPT_TRK_PROFILE_NAME";
		this.DSDBM_MPT_TRK_PROFILE_NAME.NavigatorStream = (Int16)(2);
		this.DSDBM_MPT_TRK_PROFILE_NAME.ReadOnly = false;
		// 
		// _frameMpt
		// 
		this._frameMpt.Controls.Add(this.DSDBM_MPT_TRK_BANDWIDTH);
		this._frameMpt.Controls.Add(this.DSDBM_MPT_TRK_TX_SIGNALLING_UI);
		this._frameMpt.Controls.Add(this.DSDBM_MPT_TRK_RX_SIGNALLING_UI);
		resources.ApplyResources(this._frameMpt, "_frameMpt");
		this._frameMpt.Name = "_frameMpt";
		this._frameMpt.TabStop = false;
		// 
		// DSDBM_MPT_TRK_BANDWIDTH
		// 
		this.DSDBM_MPT_TRK_BANDWIDTH.AllowDrop = true;
		this.DSDBM_MPT_TRK_BANDWIDTH.BackColor = System.Drawing.SystemColors.Control;
		this.DSDBM_MPT_TRK_BANDWIDTH.Caption = "DSDBM_MPT_TRK_BANDWIDTH";
		resources.ApplyResources(this.DSDBM_MPT_TRK_BANDWIDTH, "DSDBM_MPT_TRK_BANDWIDTH");
		this.DSDBM_MPT_TRK_BANDWIDTH.ID = "DSDBM_MPT_TRK_BANDWIDTH";
		this.DSDBM_MPT_TRK_BANDWIDTH.LabelWidthFactor = 0.5;
		this.DSDBM_MPT_TRK_BANDWIDTH.Name = "DSDBM_MPT_TRK_BANDWIDTH";
		this.DSDBM_MPT_TRK_BANDWIDTH.NavigatorStream = (Int16)(2);
		// 
		// DSDBM_MPT_TRK_TX_SIGNALLING_UI
		// 
		this.DSDBM_MPT_TRK_TX_SIGNALLING_UI.AllowDrop = true;
		this.DSDBM_MPT_TRK_TX_SIGNALLING_UI.BackColor = System.Drawing.SystemColors.Control;
		this.DSDBM_MPT_TRK_TX_SIGNALLING_UI.Caption = "DSDBM_MPT_TRK_TX_SIGNALLING_UI";
		resources.ApplyResources(this.DSDBM_MPT_TRK_TX_SIGNALLING_UI, "DSDBM_MPT_TRK_TX_SIGNALLING_UI");
		this.DSDBM_MPT_TRK_TX_SIGNALLING_UI.ID = "DSDBM_MPT_TRK_TX_SIGNALLING_UI";
		this.DSDBM_MPT_TRK_TX_SIGNALLING_UI.LabelWidthFactor = 0.5;
		this.DSDBM_MPT_TRK_TX_SIGNALLING_UI.Name = "DSDBM_MPT_TRK_TX_SIGNALLING_UI";
		this.DSDBM_MPT_TRK_TX_SIGNALLING_UI.NavigatorStream = (Int16)(2);
		// 
		// DSDBM_MPT_TRK_RX_SIGNALLING_UI
		// 
		this.DSDBM_MPT_TRK_RX_SIGNALLING_UI.AllowDrop = true;
		this.DSDBM_MPT_TRK_RX_SIGNALLING_UI.BackColor = System.Drawing.SystemColors.Control;
		this.DSDBM_MPT_TRK_RX_SIGNALLING_UI.Caption = "DSDBM_MPT_TRK_RX_SIGNALLING_UI";
		resources.ApplyResources(this.DSDBM_MPT_TRK_RX_SIGNALLING_UI, "DSDBM_MPT_TRK_RX_SIGNALLING_UI");
		this.DSDBM_MPT_TRK_RX_SIGNALLING_UI.ID = "DSDBM_MPT_TRK_RX_SIGNALLING_UI";
		this.DSDBM_MPT_TRK_RX_SIGNALLING_UI.LabelWidthFactor = 0.5;
		this.DSDBM_MPT_TRK_RX_SIGNALLING_UI.Name = "DSDBM_MPT_TRK_RX_SIGNALLING_UI";
		this.DSDBM_MPT_TRK_RX_SIGNALLING_UI.NavigatorStream = (Int16)(2);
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
		this.fldPageNavigator1.NumberRecords = (Int32)(0);
		this.fldPageNavigator1.Name = "fldPageNavigator1";
		this.fldPageNavigator1.NavigatorStream = (Int16)(1);
		this.fldPageNavigator1.Position = (Int32)(0);
		this.fldPageNavigator1.PositionStorageUIID = "DSDBM_CURRENT_MPT_NETWORK_ID";
		this.fldPageNavigator1.SubNavigator = "DSDBM_MPT_TRK_PROFILE_NAME";
		// 
		// _frameDmr
		// 
		this._frameDmr.Controls.Add(this.DSDBM_DMR_COLOUR_CODE);
		resources.ApplyResources(this._frameDmr, "_frameDmr");
		this._frameDmr.Name = "_frameDmr";
		this._frameDmr.TabStop = false;
		// 
		// DSDBM_DMR_COLOUR_CODE
		// 
		this.DSDBM_DMR_COLOUR_CODE.BackColor = System.Drawing.SystemColors.Control;
		this.DSDBM_DMR_COLOUR_CODE.Caption = "DSDBM_DMR_COLOUR_CODE";
		resources.ApplyResources(this.DSDBM_DMR_COLOUR_CODE, "DSDBM_DMR_COLOUR_CODE");
		this.DSDBM_DMR_COLOUR_CODE.ID = "DSDBM_DMR_COLOUR_CODE";
		this.DSDBM_DMR_COLOUR_CODE.LabelWidthFactor = 0.5;
		this.DSDBM_DMR_COLOUR_CODE.Name = "DSDBM_DMR_COLOUR_CODE";
		this.DSDBM_DMR_COLOUR_CODE.NavigatorStream = (Int16)(2);
		this.DSDBM_DMR_COLOUR_CODE.ReadOnly = false;
		// 
		// usrctlTrunkedChannelProfiles
		// 
		this.Controls.Add(this.fldPageNavigator2);
		this.Controls.Add(this.fldPageNavigator1);
		this.Controls.Add(this._frameSettings);
		this.Controls.Add(this._frameMpt);
		this.Controls.Add(this._frameDmr);
		this.Name = "usrctlTrunkedChannelProfiles";
		resources.ApplyResources(this, "$this");
		this.Controls.SetChildIndex(this._frameDmr, 0);
		this.Controls.SetChildIndex(this._frameMpt, 0);
		this.Controls.SetChildIndex(this._frameSettings, 0);
		this.Controls.SetChildIndex(this.fldPageNavigator1, 0);
		this.Controls.SetChildIndex(this.fldPageNavigator2, 0);
		this._frameSettings.ResumeLayout(false);
		this._frameMpt.ResumeLayout(false);
		this._frameDmr.ResumeLayout(false);
		this.ResumeLayout(false);

	}

	private fldPageNavigator fldPageNavigator2;
	private fldFrame _frameSettings;
	private fldTextField DSDBM_MPT_TRK_PROFILE_NAME;
	private fldFrame _frameMpt;
	private fldComboField DSDBM_MPT_TRK_BANDWIDTH;
	private fldComboField DSDBM_MPT_TRK_TX_SIGNALLING_UI;
	private fldComboField DSDBM_MPT_TRK_RX_SIGNALLING_UI;
	private fldPageNavigator fldPageNavigator1;
	private fldFrame _frameDmr;
	private fldTextField DSDBM_DMR_COLOUR_CODE;
}
}
