using System;

namespace UI
{
	[global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
	internal class usrctlStartupMobile : XPAUserControlBase
	{
		/// <summary> 
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.IContainer components = null;
		
		[System.Diagnostics.DebuggerNonUserCode()]
		public usrctlStartupMobile()
		{
			InitializeComponent();
		}
		
		/// <summary> 
		/// Clean up any resources being used.
		/// </summary>
		/// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
		[System.Diagnostics.DebuggerNonUserCode()]
		protected override void Dispose(bool disposing)
		{
			try
			{
				if (disposing && (components != null))
				{
					components.Dispose();
				}
			}
			finally
			{
				base.Dispose(disposing);
			}
		}
		
		[System.Diagnostics.DebuggerStepThrough()]
		[System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")] 
		private void InitializeComponent()
		{
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlStartupMobile));
			this.fraSecurityPIN = new fldFrame();
			this.fldDSDBM_SECURITY_PIN4 = new fldComboField();
			this.fldDSDBM_SECURITY_PIN3 = new fldComboField();
			this.fldDSDBM_SECURITY_PIN2 = new fldComboField();
			this.fldDSDBM_SECURITY_PIN1 = new fldComboField();
			this.fldDSDBM_SECURITY_LOCK_SETTING = new fldCheckboxField();
			this.frmSetup = new fldFrame();
			this.fldDSDBM_CLOCK_SHIFTER_ENABLED = new fldCheckboxField();
			this.chkPowerUoOnLastActiveTorso = new fldCheckboxField();
			this.fldAutoPowerDownTimer = new fldTextField();
			this.cboStartupMode = new fldComboField();
			this.txtDSDBM_POWERUP_MESSAGE_LINE1 = new fldTextField();
			this.txtDSDBM_POWERUP_MESSAGE_LINE2 = new fldTextField();
			this.chkStartupInLowPowerMode = new fldCheckboxField();
			this.fldPowerOnMode = new fldComboField();
			this.fldLowPowerLevelMeans = new fldComboField();
			this.fldResetOnError = new fldCheckboxField();
			this._StartupOptionsframe = new fldFrame();
			this.fldIdTrackerField1 = new fldIdTrackerFieldLegacy();
			this.fldIdTrackerField2 = new fldIdTrackerFieldLegacy();
			this.DSDBM_STARTUP_ON_CHANNEL_OR_GROUP = new fldComboField();
			fraSecurityPIN.SuspendLayout();
			frmSetup.SuspendLayout();
			_StartupOptionsframe.SuspendLayout();
			SuspendLayout();
			//'fraSecurityPIN
			fraSecurityPIN.Controls.Add(this.fldDSDBM_SECURITY_PIN4);
			fraSecurityPIN.Controls.Add(this.fldDSDBM_SECURITY_PIN3);
			fraSecurityPIN.Controls.Add(this.fldDSDBM_SECURITY_PIN2);
			fraSecurityPIN.Controls.Add(this.fldDSDBM_SECURITY_PIN1);
			fraSecurityPIN.Controls.Add(this.fldDSDBM_SECURITY_LOCK_SETTING);
			resources.ApplyResources(fraSecurityPIN, "fraSecurityPIN");
			fraSecurityPIN.Name = "fraSecurityPIN";
			fraSecurityPIN.TabStop = false;
			//'fldDSDBM_SECURITY_PIN4
			this.fldDSDBM_SECURITY_PIN4.AllowDrop = true;
			this.fldDSDBM_SECURITY_PIN4.BackColor = System.Drawing.SystemColors.Control;
			this.fldDSDBM_SECURITY_PIN4.Caption = "";
			resources.ApplyResources(this.fldDSDBM_SECURITY_PIN4, "fldDSDBM_SECURITY_PIN4");
			this.fldDSDBM_SECURITY_PIN4.ID = "DSDBM_SECURITY_PIN4";
			this.fldDSDBM_SECURITY_PIN4.LabelWidthFactor = 0.015;
			this.fldDSDBM_SECURITY_PIN4.Name = "fldDSDBM_SECURITY_PIN4";
			this.fldDSDBM_SECURITY_PIN4.NavigatorStream = 0;
			//'fldDSDBM_SECURITY_PIN3
			this.fldDSDBM_SECURITY_PIN3.AllowDrop = true;
			this.fldDSDBM_SECURITY_PIN3.BackColor = System.Drawing.SystemColors.Control;
			this.fldDSDBM_SECURITY_PIN3.Caption = "";
			resources.ApplyResources(this.fldDSDBM_SECURITY_PIN3, "fldDSDBM_SECURITY_PIN3");
			this.fldDSDBM_SECURITY_PIN3.ID = "DSDBM_SECURITY_PIN3";
			this.fldDSDBM_SECURITY_PIN3.LabelWidthFactor = 0.015;
			this.fldDSDBM_SECURITY_PIN3.Name = "fldDSDBM_SECURITY_PIN3";
			this.fldDSDBM_SECURITY_PIN3.NavigatorStream = 0;
			//'fldDSDBM_SECURITY_PIN2
			this.fldDSDBM_SECURITY_PIN2.AllowDrop = true;
			this.fldDSDBM_SECURITY_PIN2.BackColor = System.Drawing.SystemColors.Control;
			this.fldDSDBM_SECURITY_PIN2.Caption = "";
			resources.ApplyResources(this.fldDSDBM_SECURITY_PIN2, "fldDSDBM_SECURITY_PIN2");
			this.fldDSDBM_SECURITY_PIN2.ID = "DSDBM_SECURITY_PIN2";
			this.fldDSDBM_SECURITY_PIN2.LabelWidthFactor = 0.015;
			this.fldDSDBM_SECURITY_PIN2.Name = "fldDSDBM_SECURITY_PIN2";
			this.fldDSDBM_SECURITY_PIN2.NavigatorStream = 0;
			//'fldDSDBM_SECURITY_PIN1
			this.fldDSDBM_SECURITY_PIN1.AllowDrop = true;
			this.fldDSDBM_SECURITY_PIN1.BackColor = System.Drawing.SystemColors.Control;
			this.fldDSDBM_SECURITY_PIN1.Caption = "DSDBM_SECURITY_PIN1";
			resources.ApplyResources(this.fldDSDBM_SECURITY_PIN1, "fldDSDBM_SECURITY_PIN1");
			this.fldDSDBM_SECURITY_PIN1.ID = "DSDBM_SECURITY_PIN1";
			this.fldDSDBM_SECURITY_PIN1.LabelWidthFactor = 0.7;
			this.fldDSDBM_SECURITY_PIN1.Name = "fldDSDBM_SECURITY_PIN1";
			this.fldDSDBM_SECURITY_PIN1.NavigatorStream = 0;
			//'fldDSDBM_SECURITY_LOCK_SETTING
			this.fldDSDBM_SECURITY_LOCK_SETTING.AllowDrop = true;
			this.fldDSDBM_SECURITY_LOCK_SETTING.BackColor = System.Drawing.SystemColors.Control;
			this.fldDSDBM_SECURITY_LOCK_SETTING.Caption = "DSDBM_SECURITY_LOCK_SETTING";
			resources.ApplyResources(this.fldDSDBM_SECURITY_LOCK_SETTING, "fldDSDBM_SECURITY_LOCK_SETTING");
			this.fldDSDBM_SECURITY_LOCK_SETTING.ID = "DSDBM_SECURITY_LOCK_SETTING";
			this.fldDSDBM_SECURITY_LOCK_SETTING.LabelWidthFactor = 0.5;
			this.fldDSDBM_SECURITY_LOCK_SETTING.Name = "fldDSDBM_SECURITY_LOCK_SETTING";
			this.fldDSDBM_SECURITY_LOCK_SETTING.NavigatorStream = 0;
			this.fldDSDBM_SECURITY_LOCK_SETTING.Value = Convert.ToInt16(0);
			//'frmSetup
			frmSetup.Controls.Add(this.fldDSDBM_CLOCK_SHIFTER_ENABLED);
			frmSetup.Controls.Add(this.chkPowerUoOnLastActiveTorso);
			frmSetup.Controls.Add(this.fldAutoPowerDownTimer);
			frmSetup.Controls.Add(this.cboStartupMode);
			frmSetup.Controls.Add(this.txtDSDBM_POWERUP_MESSAGE_LINE1);
			frmSetup.Controls.Add(this.txtDSDBM_POWERUP_MESSAGE_LINE2);
			frmSetup.Controls.Add(this.chkStartupInLowPowerMode);
			frmSetup.Controls.Add(this.fldPowerOnMode);
			frmSetup.Controls.Add(this.fldLowPowerLevelMeans);
			frmSetup.Controls.Add(this.fldResetOnError);
			resources.ApplyResources(frmSetup, "frmSetup");
			frmSetup.Name = "frmSetup";
			frmSetup.TabStop = false;
			//'fldDSDBM_CLOCK_SHIFTER_ENABLED
			this.fldDSDBM_CLOCK_SHIFTER_ENABLED.AllowDrop = true;
			this.fldDSDBM_CLOCK_SHIFTER_ENABLED.BackColor = System.Drawing.SystemColors.Control;
			this.fldDSDBM_CLOCK_SHIFTER_ENABLED.Caption = "DSDBM_CLOCK_SHIFTER_ENABLED";
			resources.ApplyResources(this.fldDSDBM_CLOCK_SHIFTER_ENABLED, "fldDSDBM_CLOCK_SHIFTER_ENABLED");
			this.fldDSDBM_CLOCK_SHIFTER_ENABLED.ID = "DSDBM_CLOCK_SHIFTER_ENABLED";
			this.fldDSDBM_CLOCK_SHIFTER_ENABLED.LabelWidthFactor = 0.5;
			this.fldDSDBM_CLOCK_SHIFTER_ENABLED.Name = "fldDSDBM_CLOCK_SHIFTER_ENABLED";
			this.fldDSDBM_CLOCK_SHIFTER_ENABLED.NavigatorStream = 0;
			this.fldDSDBM_CLOCK_SHIFTER_ENABLED.Value = Convert.ToInt16(0);
			//'chkPowerUoOnLastActiveTorso
			this.chkPowerUoOnLastActiveTorso.AllowDrop = true;
			this.chkPowerUoOnLastActiveTorso.BackColor = System.Drawing.SystemColors.Control;
			this.chkPowerUoOnLastActiveTorso.Caption = "DSDBM_STARTUP_ON_LAST_POWERED_UP_TORSO";
			resources.ApplyResources(this.chkPowerUoOnLastActiveTorso, "chkPowerUoOnLastActiveTorso");
			this.chkPowerUoOnLastActiveTorso.ID = "DSDBM_STARTUP_ON_LAST_POWERED_UP_TORSO";
			this.chkPowerUoOnLastActiveTorso.LabelWidthFactor = 0.5;
			this.chkPowerUoOnLastActiveTorso.Name = "chkPowerUoOnLastActiveTorso";
			this.chkPowerUoOnLastActiveTorso.NavigatorStream = 0;
			this.chkPowerUoOnLastActiveTorso.Value = Convert.ToInt16(0);
			//'fldAutoPowerDownTimer
			this.fldAutoPowerDownTimer.BackColor = System.Drawing.SystemColors.Control;
			this.fldAutoPowerDownTimer.Caption = "DSDBM_SPECS_AUTO_POWER_DOWN_TIMER";
			resources.ApplyResources(this.fldAutoPowerDownTimer, "fldAutoPowerDownTimer");
			this.fldAutoPowerDownTimer.ID = "DSDBM_SPECS_AUTO_POWER_DOWN_TIMER";
			this.fldAutoPowerDownTimer.LabelWidthFactor = 0.5;
			this.fldAutoPowerDownTimer.Name = "fldAutoPowerDownTimer";
			this.fldAutoPowerDownTimer.NavigatorStream = 0;
			this.fldAutoPowerDownTimer.ReadOnly = false;
			//'cboStartupMode
			this.cboStartupMode.AllowDrop = true;
			this.cboStartupMode.BackColor = System.Drawing.SystemColors.Control;
			this.cboStartupMode.Caption = "StartupMode";
			resources.ApplyResources(this.cboStartupMode, "cboStartupMode");
			this.cboStartupMode.ID = "DSDBM_SPECS_STARTUP_MODE";
			this.cboStartupMode.LabelWidthFactor = 0.5;
			this.cboStartupMode.Name = "cboStartupMode";
			this.cboStartupMode.NavigatorStream = 0;
			//'txtDSDBM_POWERUP_MESSAGE_LINE1
			this.txtDSDBM_POWERUP_MESSAGE_LINE1.BackColor = System.Drawing.SystemColors.Control;
			this.txtDSDBM_POWERUP_MESSAGE_LINE1.Caption = "DSDBM_POWERUP_MESSAGE_LINE1";
			resources.ApplyResources(this.txtDSDBM_POWERUP_MESSAGE_LINE1, "txtDSDBM_POWERUP_MESSAGE_LINE1");
			this.txtDSDBM_POWERUP_MESSAGE_LINE1.ID = "DSDBM_POWERUP_MESSAGE_LINE1";
			this.txtDSDBM_POWERUP_MESSAGE_LINE1.LabelWidthFactor = 0.5;
			this.txtDSDBM_POWERUP_MESSAGE_LINE1.Name = "txtDSDBM_POWERUP_MESSAGE_LINE1";
			this.txtDSDBM_POWERUP_MESSAGE_LINE1.NavigatorStream = 0;
			this.txtDSDBM_POWERUP_MESSAGE_LINE1.ReadOnly = false;
			//'txtDSDBM_POWERUP_MESSAGE_LINE2
			this.txtDSDBM_POWERUP_MESSAGE_LINE2.BackColor = System.Drawing.SystemColors.Control;
			this.txtDSDBM_POWERUP_MESSAGE_LINE2.Caption = "DSDBM_POWERUP_MESSAGE_LINE2";
			resources.ApplyResources(this.txtDSDBM_POWERUP_MESSAGE_LINE2, "txtDSDBM_POWERUP_MESSAGE_LINE2");
			this.txtDSDBM_POWERUP_MESSAGE_LINE2.ID = "DSDBM_POWERUP_MESSAGE_LINE2";
			this.txtDSDBM_POWERUP_MESSAGE_LINE2.LabelWidthFactor = 0.5;
			this.txtDSDBM_POWERUP_MESSAGE_LINE2.Name = "txtDSDBM_POWERUP_MESSAGE_LINE2";
			this.txtDSDBM_POWERUP_MESSAGE_LINE2.NavigatorStream = 0;
			this.txtDSDBM_POWERUP_MESSAGE_LINE2.ReadOnly = false;
			//'chkStartupInLowPowerMode
			this.chkStartupInLowPowerMode.AllowDrop = true;
			this.chkStartupInLowPowerMode.BackColor = System.Drawing.SystemColors.Control;
			this.chkStartupInLowPowerMode.Caption = "StartupInLowPowerMode";
			resources.ApplyResources(this.chkStartupInLowPowerMode, "chkStartupInLowPowerMode");
			this.chkStartupInLowPowerMode.ID = "StartupInLowPowerMode";
			this.chkStartupInLowPowerMode.LabelWidthFactor = 0.5;
			this.chkStartupInLowPowerMode.Name = "chkStartupInLowPowerMode";
			this.chkStartupInLowPowerMode.NavigatorStream = 0;
			this.chkStartupInLowPowerMode.Value = Convert.ToInt16(0);
			//'fldPowerOnMode
			this.fldPowerOnMode.AllowDrop = true;
			this.fldPowerOnMode.BackColor = System.Drawing.SystemColors.Control;
			this.fldPowerOnMode.Caption = "Power On Mode";
			resources.ApplyResources(this.fldPowerOnMode, "fldPowerOnMode");
			this.fldPowerOnMode.ID = "PowerOnMode";
			this.fldPowerOnMode.LabelWidthFactor = 0.5;
			this.fldPowerOnMode.Name = "fldPowerOnMode";
			this.fldPowerOnMode.NavigatorStream = 0;
			//'fldLowPowerLevelMeans
			this.fldLowPowerLevelMeans.AllowDrop = true;
			this.fldLowPowerLevelMeans.BackColor = System.Drawing.SystemColors.Control;
			this.fldLowPowerLevelMeans.Caption = "LowPowerLevelMeans";
			resources.ApplyResources(this.fldLowPowerLevelMeans, "fldLowPowerLevelMeans");
			this.fldLowPowerLevelMeans.ID = "LowPowerLevelMeans";
			this.fldLowPowerLevelMeans.LabelWidthFactor = 0.5;
			this.fldLowPowerLevelMeans.Name = "fldLowPowerLevelMeans";
			this.fldLowPowerLevelMeans.NavigatorStream = 0;
			//'fldResetOnError
			this.fldResetOnError.AllowDrop = true;
			this.fldResetOnError.BackColor = System.Drawing.SystemColors.Control;
			this.fldResetOnError.Caption = "ResetOnError";
			resources.ApplyResources(this.fldResetOnError, "fldResetOnError");
			this.fldResetOnError.ID = "ResetOnError";
			this.fldResetOnError.LabelWidthFactor = 0.5;
			this.fldResetOnError.Name = "fldResetOnError";
			this.fldResetOnError.NavigatorStream = 0;
			this.fldResetOnError.Value = Convert.ToInt16(0);
			//'_StartupOptionsframe
			this._StartupOptionsframe.Controls.Add(this.fldIdTrackerField1);
			this._StartupOptionsframe.Controls.Add(this.fldIdTrackerField2);
			this._StartupOptionsframe.Controls.Add(this.DSDBM_STARTUP_ON_CHANNEL_OR_GROUP);
			resources.ApplyResources(this._StartupOptionsframe, "_StartupOptionsframe");
			this._StartupOptionsframe.Name = "_StartupOptionsframe";
			this._StartupOptionsframe.TabStop = false;
			//'fldIdTrackerField1
			this.fldIdTrackerField1.AllowDrop = true;
			this.fldIdTrackerField1.BackColor = System.Drawing.SystemColors.Control;
			this.fldIdTrackerField1.Caption = "DSDBM_STARTUP_GROUP_UI";
			resources.ApplyResources(this.fldIdTrackerField1, "fldIdTrackerField1");
			this.fldIdTrackerField1.ID = "DSDBM_STARTUP_GROUP_UI";
			this.fldIdTrackerField1.LabelWidthFactor = 0.65;
			this.fldIdTrackerField1.Name = "fldIdTrackerField1";
			this.fldIdTrackerField1.NavigatorStream = 0;
			//'fldIdTrackerField2
			this.fldIdTrackerField2.AllowDrop = true;
			this.fldIdTrackerField2.BackColor = System.Drawing.SystemColors.Control;
			this.fldIdTrackerField2.Caption = "DSDBM_STARTUP_ZONE_ID";
			resources.ApplyResources(this.fldIdTrackerField2, "fldIdTrackerField2");
			this.fldIdTrackerField2.ID = "DSDBM_STARTUP_ZONE_ID";
			this.fldIdTrackerField2.LabelWidthFactor = 0.65;
			this.fldIdTrackerField2.Name = "fldIdTrackerField2";
			this.fldIdTrackerField2.NavigatorStream = 0;
			//'DSDBM_STARTUP_ON_CHANNEL_OR_GROUP
			this.DSDBM_STARTUP_ON_CHANNEL_OR_GROUP.AllowDrop = true;
			this.DSDBM_STARTUP_ON_CHANNEL_OR_GROUP.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_STARTUP_ON_CHANNEL_OR_GROUP.Caption = "Startup";
			resources.ApplyResources(this.DSDBM_STARTUP_ON_CHANNEL_OR_GROUP, "DSDBM_STARTUP_ON_CHANNEL_OR_GROUP");
			this.DSDBM_STARTUP_ON_CHANNEL_OR_GROUP.ID = "DSDBM_STARTUP_ON_CHANNEL_OR_GROUP";
			this.DSDBM_STARTUP_ON_CHANNEL_OR_GROUP.LabelWidthFactor = 0.65;
			this.DSDBM_STARTUP_ON_CHANNEL_OR_GROUP.Name = "DSDBM_STARTUP_ON_CHANNEL_OR_GROUP";
			this.DSDBM_STARTUP_ON_CHANNEL_OR_GROUP.NavigatorStream = 0;
			//'usrctlStartupMobile
			Controls.Add(this._StartupOptionsframe);
			Controls.Add(fraSecurityPIN);
			Controls.Add(frmSetup);
			Name = "usrctlStartupMobile";
			resources.ApplyResources(this, "$this");
			Controls.SetChildIndex(frmSetup, 0);
			Controls.SetChildIndex(fraSecurityPIN, 0);
			Controls.SetChildIndex(_StartupOptionsframe, 0);
			fraSecurityPIN.ResumeLayout(false);
			frmSetup.ResumeLayout(false);
			_StartupOptionsframe.ResumeLayout(false);
			ResumeLayout(false);
		}
		private fldFrame fraSecurityPIN;
		private fldComboField fldDSDBM_SECURITY_PIN4;
		private fldComboField fldDSDBM_SECURITY_PIN3;
		private fldComboField fldDSDBM_SECURITY_PIN2;
		private fldComboField fldDSDBM_SECURITY_PIN1;
		private fldCheckboxField fldDSDBM_SECURITY_LOCK_SETTING;
		private fldFrame frmSetup;
		private fldCheckboxField fldDSDBM_CLOCK_SHIFTER_ENABLED;
		private fldCheckboxField chkPowerUoOnLastActiveTorso;
		private fldTextField fldAutoPowerDownTimer;
		private fldComboField cboStartupMode;
		private fldTextField txtDSDBM_POWERUP_MESSAGE_LINE1;
		private fldTextField txtDSDBM_POWERUP_MESSAGE_LINE2;
		private fldCheckboxField chkStartupInLowPowerMode;
		private fldComboField fldPowerOnMode;
		private fldComboField fldLowPowerLevelMeans;
		private fldCheckboxField fldResetOnError;
		internal fldFrame _StartupOptionsframe;
		private fldIdTrackerFieldLegacy fldIdTrackerField1;
		private fldIdTrackerFieldLegacy fldIdTrackerField2;
		private fldComboField DSDBM_STARTUP_ON_CHANNEL_OR_GROUP;
	}
	
}
