using System;
using Microsoft.VisualBasic.CompilerServices;
namespace UI {
    
    
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    internal class usrctlTrunkedChannels : XPAUserControlBase
{

	public usrctlTrunkedChannels()
	{
		InitializeComponent();
		if (XpaCore.CommonGlobals.IsTriModeProgTier(modProjectGlobals.TransformerInterface.TierName)) {
			this._frameSignalQuality.Controls.Remove(this.DSDBM_DMR_NOISE_BLANKER);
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
		System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlTrunkedChannels));
		this.fldPageNavigator1 = new fldPageNavigator();
		this.grdTrunkedChannels = new fldGridField();
		this._frameSignalQuality = new fldFrame();
		this.chkDSDBM_MPT_COMPANDING = new fldCheckboxField();
		this.chkDSDBM_MPT_ANR = new fldCheckboxField();
		this.chkDSDBM_MPT_NOISE_BLANKER = new fldCheckboxField();
		this.DSDBM_DMR_NOISE_BLANKER = new fldCheckboxField();
		this.chkDSDBM_MPT_PRE_EMPHASIS_ENABLED = new fldCheckboxField();
		this._frameSignalQuality.SuspendLayout();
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
		this.fldPageNavigator1.NumberRecords = (Int32)(0);
		this.fldPageNavigator1.Name = "fldPageNavigator1";
		this.fldPageNavigator1.NavigatorStream = (Int16)(1);
		this.fldPageNavigator1.Position = (Int32)(0);
		this.fldPageNavigator1.PositionStorageUIID = "DSDBM_CURRENT_MPT_NETWORK_ID";
		this.fldPageNavigator1.SubNavigator = "";
		// 
		// grdTrunkedChannels
		// 
		this.grdTrunkedChannels.AllowUserToDeleteRows = true;
		resources.ApplyResources(this.grdTrunkedChannels, "grdTrunkedChannels");
		this.grdTrunkedChannels.BackColor = System.Drawing.SystemColors.Control;
		this.grdTrunkedChannels.ButtonAdd = true;
		this.grdTrunkedChannels.ButtonDelete = true;
		this.grdTrunkedChannels.ButtonRepeat = true;
		this.grdTrunkedChannels.Fields = resources.GetString("grdTrunkedChannels.Fields");
		this.grdTrunkedChannels.ID = "TrunkedChannels";
		this.grdTrunkedChannels.Name = "grdTrunkedChannels";
		// 
		// _frameSignalQuality
		// 
		resources.ApplyResources(this._frameSignalQuality, "_frameSignalQuality");
		this._frameSignalQuality.Controls.Add(this.chkDSDBM_MPT_COMPANDING);
		this._frameSignalQuality.Controls.Add(this.chkDSDBM_MPT_ANR);
		this._frameSignalQuality.Controls.Add(this.chkDSDBM_MPT_NOISE_BLANKER);
		this._frameSignalQuality.Controls.Add(this.DSDBM_DMR_NOISE_BLANKER);
		this._frameSignalQuality.Controls.Add(this.chkDSDBM_MPT_PRE_EMPHASIS_ENABLED);
		this._frameSignalQuality.Name = "_frameSignalQuality";
		this._frameSignalQuality.TabStop = false;
		// 
		// chkDSDBM_MPT_COMPANDING
		// 
		this.chkDSDBM_MPT_COMPANDING.AllowDrop = true;
		this.chkDSDBM_MPT_COMPANDING.BackColor = System.Drawing.SystemColors.Control;
		this.chkDSDBM_MPT_COMPANDING.Caption = "DSDBM_MPT_COMPANDING";
		resources.ApplyResources(this.chkDSDBM_MPT_COMPANDING, "chkDSDBM_MPT_COMPANDING");
		this.chkDSDBM_MPT_COMPANDING.ID = "DSDBM_MPT_COMPANDING";
		this.chkDSDBM_MPT_COMPANDING.LabelWidthFactor = 0.85;
		this.chkDSDBM_MPT_COMPANDING.Name = "chkDSDBM_MPT_COMPANDING";
		this.chkDSDBM_MPT_COMPANDING.NavigatorStream = (Int16)(1);
		this.chkDSDBM_MPT_COMPANDING.Value = Convert.ToInt16(0);
		// 
		// chkDSDBM_MPT_ANR
		// 
		this.chkDSDBM_MPT_ANR.AllowDrop = true;
		this.chkDSDBM_MPT_ANR.BackColor = System.Drawing.SystemColors.Control;
		this.chkDSDBM_MPT_ANR.Caption = "DSDBM_MPT_ANR";
		resources.ApplyResources(this.chkDSDBM_MPT_ANR, "chkDSDBM_MPT_ANR");
		this.chkDSDBM_MPT_ANR.ID = "DSDBM_MPT_ANR";
		this.chkDSDBM_MPT_ANR.LabelWidthFactor = 0.85;
		this.chkDSDBM_MPT_ANR.Name = "chkDSDBM_MPT_ANR";
		this.chkDSDBM_MPT_ANR.NavigatorStream = (Int16)(1);
		this.chkDSDBM_MPT_ANR.Value = Convert.ToInt16(0);
		// 
		// chkDSDBM_MPT_NOISE_BLANKER
		// 
		this.chkDSDBM_MPT_NOISE_BLANKER.AllowDrop = true;
		this.chkDSDBM_MPT_NOISE_BLANKER.BackColor = System.Drawing.SystemColors.Control;
		this.chkDSDBM_MPT_NOISE_BLANKER.Caption = "DSDBM_MPT_NOISE_BLANKER";
		resources.ApplyResources(this.chkDSDBM_MPT_NOISE_BLANKER, "chkDSDBM_MPT_NOISE_BLANKER");
		this.chkDSDBM_MPT_NOISE_BLANKER.ID = "DSDBM_MPT_NOISE_BLANKER";
		this.chkDSDBM_MPT_NOISE_BLANKER.LabelWidthFactor = 0.85;
		this.chkDSDBM_MPT_NOISE_BLANKER.Name = "chkDSDBM_MPT_NOISE_BLANKER";
		this.chkDSDBM_MPT_NOISE_BLANKER.NavigatorStream = (Int16)(1);
		this.chkDSDBM_MPT_NOISE_BLANKER.Value = Convert.ToInt16(0);
		// 
		// DSDBM_DMR_NOISE_BLANKER
		// 
		this.DSDBM_DMR_NOISE_BLANKER.AllowDrop = true;
		this.DSDBM_DMR_NOISE_BLANKER.BackColor = System.Drawing.SystemColors.Control;
		this.DSDBM_DMR_NOISE_BLANKER.Caption = "DSDBM_DMR_NOISE_BLANKER";
		resources.ApplyResources(this.DSDBM_DMR_NOISE_BLANKER, "DSDBM_DMR_NOISE_BLANKER");
		this.DSDBM_DMR_NOISE_BLANKER.ID = "DSDBM_DMR_NOISE_BLANKER";
		this.DSDBM_DMR_NOISE_BLANKER.LabelWidthFactor = 0.85;
		this.DSDBM_DMR_NOISE_BLANKER.Name = "DSDBM_DMR_NOISE_BLANKER";
		this.DSDBM_DMR_NOISE_BLANKER.NavigatorStream = (Int16)(1);
		this.DSDBM_DMR_NOISE_BLANKER.Value = Convert.ToInt16(0);
		// 
		// chkDSDBM_MPT_PRE_EMPHASIS_ENABLED
		// 
		this.chkDSDBM_MPT_PRE_EMPHASIS_ENABLED.AllowDrop = true;
		this.chkDSDBM_MPT_PRE_EMPHASIS_ENABLED.BackColor = System.Drawing.SystemColors.Control;
		this.chkDSDBM_MPT_PRE_EMPHASIS_ENABLED.Caption = "DSDBM_MPT_PRE_EMPHASIS_ENABLED";
		resources.ApplyResources(this.chkDSDBM_MPT_PRE_EMPHASIS_ENABLED, "chkDSDBM_MPT_PRE_EMPHASIS_ENABLED");
		this.chkDSDBM_MPT_PRE_EMPHASIS_ENABLED.ID = "DSDBM_MPT_PRE_EMPHASIS_ENABLED";
		this.chkDSDBM_MPT_PRE_EMPHASIS_ENABLED.LabelWidthFactor = 0.85;
		this.chkDSDBM_MPT_PRE_EMPHASIS_ENABLED.Name = "chkDSDBM_MPT_PRE_EMPHASIS_ENABLED";
		this.chkDSDBM_MPT_PRE_EMPHASIS_ENABLED.NavigatorStream = (Int16)(1);
		this.chkDSDBM_MPT_PRE_EMPHASIS_ENABLED.Value = Convert.ToInt16(0);
		// 
		// usrctlTrunkedChannels
		// 
		this.Controls.Add(this.grdTrunkedChannels);
		this.Controls.Add(this.fldPageNavigator1);
		this.Controls.Add(this._frameSignalQuality);
		this.Name = "usrctlTrunkedChannels";
		resources.ApplyResources(this, "$this");
		this.Controls.SetChildIndex(this._frameSignalQuality, 0);
		this.Controls.SetChildIndex(this.fldPageNavigator1, 0);
		this.Controls.SetChildIndex(this.grdTrunkedChannels, 0);
		this._frameSignalQuality.ResumeLayout(false);
		this.ResumeLayout(false);

	}

	private fldPageNavigator fldPageNavigator1;
	private fldGridField grdTrunkedChannels;
	private fldFrame _frameSignalQuality;
	private fldCheckboxField DSDBM_DMR_NOISE_BLANKER;
	private fldCheckboxField chkDSDBM_MPT_PRE_EMPHASIS_ENABLED;
	private fldCheckboxField chkDSDBM_MPT_ANR;
	private fldCheckboxField chkDSDBM_MPT_COMPANDING;
	private fldCheckboxField chkDSDBM_MPT_NOISE_BLANKER;
}
}
