/*
 * Builds a settings panel on XPAUserControlBase with two frames of lone-worker and man-down time
 * fields, plus lone-worker startup, emergency type, display and monitor-type controls. Each field
 * gets the same key string as its Caption and ID, and its layout comes from the resource file. The
 * constructor only runs InitializeComponent, and Dispose releases the components container before
 * the base class.
 */
#define CODE_ANALYSIS
using System;
using System.Windows.Forms;
using System.Diagnostics;
using Garteno.XpaPublicInterface;
using EdSa = System.Globalization.CultureInfo;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
namespace UI
{
	[DesignerGenerated()]
	internal class usrctlDMRConventionalLoneWorkerPortable : XPAUserControlBase
	{
		[DebuggerNonUserCode()]
		public usrctlDMRConventionalLoneWorkerPortable() : base()
		{
			// InitializeComponent adds the children and then moves each one to index 0 in reverse
			// order, so fldFrameUserKP ends up frontmost.
			InitializeComponent();
		}

		//UserControl overrides dispose to clean up the component list.
		[DebuggerNonUserCode()]
		override protected void Dispose(bool disposing)
		{
			try
			{
				// InitializeComponent never assigns components, so this null check is what stops
				// the call below from throwing.
				if (disposing && components != null)
				{
					components.Dispose();
				}
			}
			finally
			{
				// The finally block makes base disposal run even if disposing the container
				// throws.
				base.Dispose(disposing);
			}
		}
		//Required by the Windows Form Designer
		private System.ComponentModel.IContainer components;
		//NOTE: The following procedure is required by the Windows Form Designer
		//It can be modified using the Windows Form Designer.  
		//Do not modify it using the code editor.
		[DebuggerStepThrough()]
		[System.Diagnostics.CodeAnalysis.SuppressMessage( "Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode" )]
		private void InitializeComponent()
		{
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager( typeof( usrctlDMRConventionalLoneWorkerPortable ) );
			this.fldFrameUserKP = new fldFrame();
			this.fldtxtLoneWorkerDelayTime = new fldTextField();
			this.fldtxtLoneWorkerResetTime = new fldTextField();
			this.fldtxtLoneWorkerCheckTime = new fldTextField();
			this.fldFrameManDown = new fldFrame();
			this.fldtxtManDownDelayTime = new fldTextField();
			this.fldtxtManDownResetTime = new fldTextField();
			this.fldtxtManDownWaitTime = new fldTextField();
			this.cboLoneWorkerPowerUpType = new fldComboField();
			this.cboLoneWorkerEmergencyType = new fldComboField();
			this.chkLoneWorkerDisplayEnabled = new fldCheckboxField();
			this.cboLoneWorkerOperationType = new fldComboField();
			this.fldFrameUserKP.SuspendLayout();
			this.fldFrameManDown.SuspendLayout();
			this.SuspendLayout();
			// 
			// fldFrameUserKP
			// 
			this.fldFrameUserKP.Controls.Add( this.fldtxtLoneWorkerDelayTime );
			this.fldFrameUserKP.Controls.Add( this.fldtxtLoneWorkerResetTime );
			this.fldFrameUserKP.Controls.Add( this.fldtxtLoneWorkerCheckTime );
			resources.ApplyResources( this.fldFrameUserKP, "fldFrameUserKP" );
			this.fldFrameUserKP.Name = "fldFrameUserKP";
			this.fldFrameUserKP.TabStop = false;
			// 
			// fldtxtLoneWorkerDelayTime
			// 
			this.fldtxtLoneWorkerDelayTime.BackColor = System.Drawing.SystemColors.Control;
			this.fldtxtLoneWorkerDelayTime.Caption = "DSDBM_LONEWORKER_DELAY_TIME";
			resources.ApplyResources( this.fldtxtLoneWorkerDelayTime, "fldtxtLoneWorkerDelayTime" );
			this.fldtxtLoneWorkerDelayTime.ID = "DSDBM_LONEWORKER_DELAY_TIME";
			this.fldtxtLoneWorkerDelayTime.LabelWidthFactor = 0.65;
			this.fldtxtLoneWorkerDelayTime.Name = "fldtxtLoneWorkerDelayTime";
			this.fldtxtLoneWorkerDelayTime.NavigatorStream = 0;
			this.fldtxtLoneWorkerDelayTime.ReadOnly = false;
			// 
			// fldtxtLoneWorkerResetTime
			// 
			this.fldtxtLoneWorkerResetTime.BackColor = System.Drawing.SystemColors.Control;
			this.fldtxtLoneWorkerResetTime.Caption = "DSDBM_LONEWORKER_RESET_TIME";
			resources.ApplyResources( this.fldtxtLoneWorkerResetTime, "fldtxtLoneWorkerResetTime" );
			this.fldtxtLoneWorkerResetTime.ID = "DSDBM_LONEWORKER_RESET_TIME";
			this.fldtxtLoneWorkerResetTime.LabelWidthFactor = 0.65;
			this.fldtxtLoneWorkerResetTime.Name = "fldtxtLoneWorkerResetTime";
			this.fldtxtLoneWorkerResetTime.NavigatorStream = 0;
			this.fldtxtLoneWorkerResetTime.ReadOnly = false;
			// 
			// fldtxtLoneWorkerCheckTime
			// 
			this.fldtxtLoneWorkerCheckTime.BackColor = System.Drawing.SystemColors.Control;
			this.fldtxtLoneWorkerCheckTime.Caption = "DSDBM_LONEWORKER_CHECKING_TIME";
			resources.ApplyResources( this.fldtxtLoneWorkerCheckTime, "fldtxtLoneWorkerCheckTime" );
			this.fldtxtLoneWorkerCheckTime.ID = "DSDBM_LONEWORKER_CHECKING_TIME";
			this.fldtxtLoneWorkerCheckTime.LabelWidthFactor = 0.65;
			this.fldtxtLoneWorkerCheckTime.Name = "fldtxtLoneWorkerCheckTime";
			this.fldtxtLoneWorkerCheckTime.NavigatorStream = 0;
			this.fldtxtLoneWorkerCheckTime.ReadOnly = false;
			// 
			// fldFrameManDown
			// 
			this.fldFrameManDown.Controls.Add( this.fldtxtManDownDelayTime );
			this.fldFrameManDown.Controls.Add( this.fldtxtManDownResetTime );
			this.fldFrameManDown.Controls.Add( this.fldtxtManDownWaitTime );
			resources.ApplyResources( this.fldFrameManDown, "fldFrameManDown" );
			this.fldFrameManDown.Name = "fldFrameManDown";
			this.fldFrameManDown.TabStop = false;
			// 
			// fldtxtManDownDelayTime
			// 
			this.fldtxtManDownDelayTime.BackColor = System.Drawing.SystemColors.Control;
			this.fldtxtManDownDelayTime.Caption = "DSDBM_MANDOWN_DELAY_TIME";
			resources.ApplyResources( this.fldtxtManDownDelayTime, "fldtxtManDownDelayTime" );
			this.fldtxtManDownDelayTime.ID = "DSDBM_MANDOWN_DELAY_TIME";
			this.fldtxtManDownDelayTime.LabelWidthFactor = 0.65;
			this.fldtxtManDownDelayTime.Name = "fldtxtManDownDelayTime";
			this.fldtxtManDownDelayTime.NavigatorStream = 0;
			this.fldtxtManDownDelayTime.ReadOnly = false;
			// 
			// fldtxtManDownResetTime
			// 
			this.fldtxtManDownResetTime.BackColor = System.Drawing.SystemColors.Control;
			this.fldtxtManDownResetTime.Caption = "DSDBM_MANDOWN_RESET_TIME";
			resources.ApplyResources( this.fldtxtManDownResetTime, "fldtxtManDownResetTime" );
			this.fldtxtManDownResetTime.ID = "DSDBM_MANDOWN_RESET_TIME";
			this.fldtxtManDownResetTime.LabelWidthFactor = 0.65;
			this.fldtxtManDownResetTime.Name = "fldtxtManDownResetTime";
			this.fldtxtManDownResetTime.NavigatorStream = 0;
			this.fldtxtManDownResetTime.ReadOnly = false;
			// 
			// fldtxtManDownWaitTime
			// 
			this.fldtxtManDownWaitTime.BackColor = System.Drawing.SystemColors.Control;
			this.fldtxtManDownWaitTime.Caption = "DSDBM_MANDOWN_CHECKING_TIME";
			resources.ApplyResources( this.fldtxtManDownWaitTime, "fldtxtManDownWaitTime" );
			this.fldtxtManDownWaitTime.ID = "DSDBM_MANDOWN_CHECKING_TIME";
			this.fldtxtManDownWaitTime.LabelWidthFactor = 0.65;
			this.fldtxtManDownWaitTime.Name = "fldtxtManDownWaitTime";
			this.fldtxtManDownWaitTime.NavigatorStream = 0;
			this.fldtxtManDownWaitTime.ReadOnly = false;
			// 
			// cboLoneWorkerPowerUpType
			// 
			this.cboLoneWorkerPowerUpType.AllowDrop = true;
			this.cboLoneWorkerPowerUpType.BackColor = System.Drawing.SystemColors.Control;
			this.cboLoneWorkerPowerUpType.Caption = "DSDBM_LONEWORKER_STARTUP";
			resources.ApplyResources( this.cboLoneWorkerPowerUpType, "cboLoneWorkerPowerUpType" );
			this.cboLoneWorkerPowerUpType.ID = "DSDBM_LONEWORKER_STARTUP";
			this.cboLoneWorkerPowerUpType.LabelWidthFactor = 0.55;
			this.cboLoneWorkerPowerUpType.Name = "cboLoneWorkerPowerUpType";
			this.cboLoneWorkerPowerUpType.NavigatorStream = 0;
			// 
			// cboLoneWorkerEmergencyType
			// 
			this.cboLoneWorkerEmergencyType.AllowDrop = true;
			this.cboLoneWorkerEmergencyType.BackColor = System.Drawing.SystemColors.Control;
			this.cboLoneWorkerEmergencyType.Caption = "DSDBM_LONEWORKER_EMERGENCY_TYPE_CONVENTIONAL_OR_P25";
			resources.ApplyResources( this.cboLoneWorkerEmergencyType, "cboLoneWorkerEmergencyType" );
			this.cboLoneWorkerEmergencyType.ID = "DSDBM_LONEWORKER_EMERGENCY_TYPE_CONVENTIONAL_OR_P25";
			this.cboLoneWorkerEmergencyType.LabelWidthFactor = 0.55;
			this.cboLoneWorkerEmergencyType.Name = "cboLoneWorkerEmergencyType";
			this.cboLoneWorkerEmergencyType.NavigatorStream = 0;
			// 
			// chkLoneWorkerDisplayEnabled
			// 
			this.chkLoneWorkerDisplayEnabled.AllowDrop = true;
			this.chkLoneWorkerDisplayEnabled.BackColor = System.Drawing.SystemColors.Control;
			this.chkLoneWorkerDisplayEnabled.Caption = "DSDBM_LONEWORKER_ENABLE_DISPLAY";
			resources.ApplyResources( this.chkLoneWorkerDisplayEnabled, "chkLoneWorkerDisplayEnabled" );
			this.chkLoneWorkerDisplayEnabled.ID = "DSDBM_LONEWORKER_ENABLE_DISPLAY";
			this.chkLoneWorkerDisplayEnabled.LabelWidthFactor = 0.55;
			this.chkLoneWorkerDisplayEnabled.Name = "chkLoneWorkerDisplayEnabled";
			this.chkLoneWorkerDisplayEnabled.NavigatorStream = 0;
			this.chkLoneWorkerDisplayEnabled.Value = System.Convert.ToInt16( 0 );
			// 
			// cboLoneWorkerOperationType
			// 
			this.cboLoneWorkerOperationType.AllowDrop = true;
			this.cboLoneWorkerOperationType.BackColor = System.Drawing.SystemColors.Control;
			this.cboLoneWorkerOperationType.Caption = "DSDBM_LONEWORKER_MONITOR_TYPE";
			resources.ApplyResources( this.cboLoneWorkerOperationType, "cboLoneWorkerOperationType" );
			this.cboLoneWorkerOperationType.ID = "DSDBM_LONEWORKER_MONITOR_TYPE";
			this.cboLoneWorkerOperationType.LabelWidthFactor = 0.55;
			this.cboLoneWorkerOperationType.Name = "cboLoneWorkerOperationType";
			this.cboLoneWorkerOperationType.NavigatorStream = 0;
			// 
			// usrctlDMRConventionalLoneWorkerPortable
			// 
			this.Controls.Add( this.fldFrameUserKP );
			this.Controls.Add( this.fldFrameManDown );
			this.Controls.Add( this.cboLoneWorkerPowerUpType );
			this.Controls.Add( this.cboLoneWorkerEmergencyType );
			this.Controls.Add( this.chkLoneWorkerDisplayEnabled );
			this.Controls.Add( this.cboLoneWorkerOperationType );
			this.Name = "usrctlDMRConventionalLoneWorkerPortable";
			resources.ApplyResources( this, "$this" );
			this.Controls.SetChildIndex( this.cboLoneWorkerOperationType, 0 );
			this.Controls.SetChildIndex( this.chkLoneWorkerDisplayEnabled, 0 );
			this.Controls.SetChildIndex( this.cboLoneWorkerEmergencyType, 0 );
			this.Controls.SetChildIndex( this.cboLoneWorkerPowerUpType, 0 );
			this.Controls.SetChildIndex( this.fldFrameManDown, 0 );
			this.Controls.SetChildIndex( this.fldFrameUserKP, 0 );
			this.fldFrameUserKP.ResumeLayout( false );
			this.fldFrameManDown.ResumeLayout( false );
			this.ResumeLayout( false );
		}
		/// <summary>
		/// This frame groups the three lone-worker time fields, and fldFrameManDown groups the
		/// three man-down time fields.
		/// </summary>
		private fldFrame fldFrameUserKP;
		private fldTextField fldtxtLoneWorkerDelayTime;
		private fldTextField fldtxtLoneWorkerResetTime;
		private fldTextField fldtxtLoneWorkerCheckTime;
		private fldFrame fldFrameManDown;
		private fldTextField fldtxtManDownDelayTime;
		private fldTextField fldtxtManDownResetTime;
		private fldTextField fldtxtManDownWaitTime;
		private fldComboField cboLoneWorkerPowerUpType;
		private fldComboField cboLoneWorkerEmergencyType;
		private fldCheckboxField chkLoneWorkerDisplayEnabled;
		private fldComboField cboLoneWorkerOperationType;
	}
}
