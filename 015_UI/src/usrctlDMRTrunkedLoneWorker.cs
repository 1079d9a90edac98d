/*
 * Builds the trunked lone-worker settings panel. A frame holds the check and reset time fields,
 * beside the startup, emergency type and display controls and two ungrouped man-down retry fields.
 * Every field is given RecordNumber 2, and its layout comes from the resource file.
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
	internal class usrctlDMRTrunkedLoneWorker : XPAUserControlBase
	{
		[DebuggerNonUserCode()]
		public usrctlDMRTrunkedLoneWorker() : base()
		{
			// The last SetChildIndex call in InitializeComponent puts FldTextField2 frontmost,
			// followed by FldTextField1 and then the frame.
			InitializeComponent();
		}

		//UserControl overrides dispose to clean up the component list.
		[DebuggerNonUserCode()]
		override protected void Dispose(bool disposing)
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
				// The finally block runs base disposal even if components.Dispose throws, and
				// components is null here because nothing assigns it.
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
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager( typeof( usrctlDMRTrunkedLoneWorker ) );
			this.frmUserKeyPress = new fldFrame();
			this.fldtxtLoneWorkerCheckTime = new fldTextField();
			this.fldtxtLoneWorkerResetTime = new fldTextField();
			this.cboLoneWorkerPowerUpType = new fldComboField();
			this.cboLoneWorkerEmergencyType = new fldComboField();
			this.chkLoneWorkerDisplayEnabled = new fldCheckboxField();
			this.FldTextField2 = new fldTextField();
			this.FldTextField1 = new fldTextField();
			this.frmUserKeyPress.SuspendLayout();
			this.SuspendLayout();
			// 
			// frmUserKeyPress
			// 
			this.frmUserKeyPress.BackColor = System.Drawing.SystemColors.Control;
			this.frmUserKeyPress.Controls.Add( this.fldtxtLoneWorkerCheckTime );
			this.frmUserKeyPress.Controls.Add( this.fldtxtLoneWorkerResetTime );
			resources.ApplyResources( this.frmUserKeyPress, "frmUserKeyPress" );
			this.frmUserKeyPress.Name = "frmUserKeyPress";
			this.frmUserKeyPress.TabStop = false;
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
			this.fldtxtLoneWorkerCheckTime.RecordNumber = 2;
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
			this.fldtxtLoneWorkerResetTime.RecordNumber = 2;
			// 
			// cboLoneWorkerPowerUpType
			// 
			this.cboLoneWorkerPowerUpType.AllowDrop = true;
			this.cboLoneWorkerPowerUpType.BackColor = System.Drawing.SystemColors.Control;
			this.cboLoneWorkerPowerUpType.Caption = "DSDBM_LONEWORKER_STARTUP";
			resources.ApplyResources( this.cboLoneWorkerPowerUpType, "cboLoneWorkerPowerUpType" );
			this.cboLoneWorkerPowerUpType.ID = "DSDBM_LONEWORKER_STARTUP";
			this.cboLoneWorkerPowerUpType.LabelWidthFactor = 0.65;
			this.cboLoneWorkerPowerUpType.Name = "cboLoneWorkerPowerUpType";
			this.cboLoneWorkerPowerUpType.NavigatorStream = 0;
			this.cboLoneWorkerPowerUpType.RecordNumber = 2;
			// 
			// cboLoneWorkerEmergencyType
			// 
			this.cboLoneWorkerEmergencyType.AllowDrop = true;
			this.cboLoneWorkerEmergencyType.BackColor = System.Drawing.SystemColors.Control;
			this.cboLoneWorkerEmergencyType.Caption = "DSDBM_LONEWORKER_EMERGENCY_TYPE_TRUNKED";
			resources.ApplyResources( this.cboLoneWorkerEmergencyType, "cboLoneWorkerEmergencyType" );
			this.cboLoneWorkerEmergencyType.ID = "DSDBM_LONEWORKER_EMERGENCY_TYPE_TRUNKED";
			this.cboLoneWorkerEmergencyType.LabelWidthFactor = 0.65;
			this.cboLoneWorkerEmergencyType.Name = "cboLoneWorkerEmergencyType";
			this.cboLoneWorkerEmergencyType.NavigatorStream = 0;
			this.cboLoneWorkerEmergencyType.RecordNumber = 2;
			// 
			// chkLoneWorkerDisplayEnabled
			// 
			this.chkLoneWorkerDisplayEnabled.AllowDrop = true;
			this.chkLoneWorkerDisplayEnabled.BackColor = System.Drawing.SystemColors.Control;
			this.chkLoneWorkerDisplayEnabled.Caption = "DSDBM_LONEWORKER_ENABLE_DISPLAY";
			resources.ApplyResources( this.chkLoneWorkerDisplayEnabled, "chkLoneWorkerDisplayEnabled" );
			this.chkLoneWorkerDisplayEnabled.ID = "DSDBM_LONEWORKER_ENABLE_DISPLAY";
			this.chkLoneWorkerDisplayEnabled.LabelWidthFactor = 0.65;
			this.chkLoneWorkerDisplayEnabled.Name = "chkLoneWorkerDisplayEnabled";
			this.chkLoneWorkerDisplayEnabled.NavigatorStream = 0;
			this.chkLoneWorkerDisplayEnabled.RecordNumber = 2;
			this.chkLoneWorkerDisplayEnabled.Value = System.Convert.ToInt16( 0 );
			// 
			// FldTextField2
			// 
			this.FldTextField2.Caption = "DSDBM_MANDOWN_RETRY_ATTEMPTS";
			this.FldTextField2.ID = "DSDBM_MANDOWN_RETRY_ATTEMPTS";
			this.FldTextField2.LabelWidthFactor = 0.65;
			resources.ApplyResources( this.FldTextField2, "FldTextField2" );
			this.FldTextField2.Name = "FldTextField2";
			this.FldTextField2.NavigatorStream = 0;
			this.FldTextField2.ReadOnly = false;
			this.FldTextField2.RecordNumber = 2;
			// 
			// FldTextField1
			// 
			this.FldTextField1.Caption = "DSDBM_MANDOWN_ERROR_RETRY_PERIOD";
			this.FldTextField1.ID = "DSDBM_MANDOWN_ERROR_RETRY_PERIOD";
			this.FldTextField1.LabelWidthFactor = 0.65;
			resources.ApplyResources( this.FldTextField1, "FldTextField1" );
			this.FldTextField1.Name = "FldTextField1";
			this.FldTextField1.NavigatorStream = 0;
			this.FldTextField1.ReadOnly = false;
			this.FldTextField1.RecordNumber = 2;
			// 
			// usrctlDMRTrunkedLoneWorker
			// 
			this.Controls.Add( this.FldTextField2 );
			this.Controls.Add( this.FldTextField1 );
			this.Controls.Add( this.frmUserKeyPress );
			this.Controls.Add( this.cboLoneWorkerPowerUpType );
			this.Controls.Add( this.cboLoneWorkerEmergencyType );
			this.Controls.Add( this.chkLoneWorkerDisplayEnabled );
			this.Name = "usrctlDMRTrunkedLoneWorker";
			resources.ApplyResources( this, "$this" );
			this.Controls.SetChildIndex( this.chkLoneWorkerDisplayEnabled, 0 );
			this.Controls.SetChildIndex( this.cboLoneWorkerEmergencyType, 0 );
			this.Controls.SetChildIndex( this.cboLoneWorkerPowerUpType, 0 );
			this.Controls.SetChildIndex( this.frmUserKeyPress, 0 );
			this.Controls.SetChildIndex( this.FldTextField1, 0 );
			this.Controls.SetChildIndex( this.FldTextField2, 0 );
			this.frmUserKeyPress.ResumeLayout( false );
			this.ResumeLayout( false );
		}
		/// <summary>
		/// These two man-down retry fields are internal rather than private, so other code in the
		/// assembly can reach them.
		/// </summary>
		internal fldTextField FldTextField2;
		internal fldTextField FldTextField1;
		private fldFrame frmUserKeyPress;
		private fldTextField fldtxtLoneWorkerCheckTime;
		private fldTextField fldtxtLoneWorkerResetTime;
		private fldComboField cboLoneWorkerPowerUpType;
		private fldComboField cboLoneWorkerEmergencyType;
		private fldCheckboxField chkLoneWorkerDisplayEnabled;
	}
}
