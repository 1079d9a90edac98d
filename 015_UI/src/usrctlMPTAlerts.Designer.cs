using System;
using System.Windows.Forms;

namespace UI
{
	//Designer handles the Controls Placement on page
	[Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
	internal class usrctlMPTAlerts : XPAUserControlBase
	{
		[System.Diagnostics.DebuggerNonUserCode()]public usrctlMPTAlerts()
		{
			InitializeComponent();
		}

		//usrctlMPTAlerts overrides dispose to clean up the component list.
		[System.Diagnostics.DebuggerNonUserCode()]protected override void Dispose(bool disposing)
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
		//NOTE: The following procedure is required by the Windows Form Designer
		//It can be modified using the Windows Form Designer.
		//Do not modify it using the code editor.
		private System.Windows.Forms.TabControl TabControl;
		private System.Windows.Forms.TabPage TabControl_TabPage0;
		private fldFrame fldAudibleIndicators;
		private fldTextField fldDSDBM_MPT_CALL_QUEUED_ALERT_TIME;
		private fldFrame fldFrame4;
		private fldCheckboxField DSDBM_MPT_ALERT_SPEECH_INDIVIDUAL_CALLS;
		private fldCheckboxField DSDBM_MPT_ALERT_SPEECH_GROUP_CALLS;
		private fldCheckboxField DSDBM_MPT_ALERT_SPEECH_NON_EMERGENCY_CALLS;
		private fldCheckboxField DSDBM_MPT_ALERT_SPEECH_INCLUDE_CALLS;
		private fldCheckboxField DSDBM_MPT_ALERT_SPEECH_EMERGENCY_CALLS;
		private fldFrame fldFrame3;
		private fldCheckboxField DSDBM_MPT_ALERT_NPD_NON_EMERGENCY_CALLS;
		private fldCheckboxField DSDBM_MPT_ALERT_NPD_EMERGENCY_CALLS;
		private fldTextField DSDBM_MPT_OUT_OF_SERVICE_HOLD_TIME;
		private fldCheckboxField fldCheckboxField1;
		private fldCheckboxField fldCheckboxField2;
		private fldCheckboxField fldCheckboxField3;
		private fldCheckboxField DSDBM_MPT_ALERT_SDM_CALLS;
		private fldComboField DSDBM_AUDIBLE_INDICATOR_TONESET;
		private System.Windows.Forms.TabPage TabControl_TabPage1;
		private fldFrame fldFrame6;
		private fldCheckboxField DSDBM_MPT_EXTERNAL_ALERT_NPD_EMERGENCY_CALLS;
		private fldCheckboxField DSDBM_MPT_EXTERNAL_ALERT_NPD_NON_EMERGENCY_CALLS;
		private fldFrame fldFrame5;
		private fldCheckboxField DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INCLUDE_CALLS;
		private fldCheckboxField DSDBM_MPT_EXTERNAL_ALERT_SPEECH_GROUP_CALLS;
		private fldCheckboxField DSDBM_MPT_EXTERNAL_ALERT_SPEECH_NON_EMERGENCY_CALLS;
		private fldCheckboxField DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INDIVIDUAL_CALLS;
		private fldCheckboxField DSDBM_MPT_EXTERNAL_ALERT_SPEECH_EMERGENCY_CALLS;
		private fldFrame fldFrame1;
		private fldTextField fldTextField2;
		private fldComboField fldComboField1;
		private fldTextField fldTextField1;
		private fldFrame fldAlert1;
		private fldTextField DSDBM_MPT_EXTERNAL_ALERT_DELAY_TIME;
		private fldComboField DSDBM_MPT_EXTERNAL_ALERT_CADENCE;
		private fldTextField DSDBM_MPT_EXTERNAL_ALERT_ACTIVE_TIME;
		private fldFrame fldFrame2;
		private fldCheckboxField DSDBM_MPT_EXTERNAL_ALERT_SDM_CALLS;
		private fldCheckboxField DSDBM_MPT_EXTERNAL_ALERT_STATUS_CALLS;
		private fldCheckboxField DSDBM_MPT_EXTERNAL_ALERT_SPEECH_CALLS;
		private fldCheckboxField DSDBM_MPT_EXTERNAL_ALERT_NPD_CALLS;
		private fldFrame fraGlobalSettings;
		private fldCheckboxField DSDBM_EXTN_ALERT_ACTIVE_ON_STARTUP;
		private fldCheckboxField DSDBM_EXTN_ALERT_IS_PERSISTENT;
		[System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")][System.Diagnostics.DebuggerStepThrough()]private void InitializeComponent()
		{
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlMPTAlerts));
			this.TabControl = new System.Windows.Forms.TabControl();
			this.TabControl_TabPage0 = new System.Windows.Forms.TabPage();
			this.fldAudibleIndicators = new fldFrame();
			this.fldDSDBM_MPT_CALL_QUEUED_ALERT_TIME = new fldTextField();
			this.fldFrame4 = new fldFrame();
			this.DSDBM_MPT_ALERT_SPEECH_INDIVIDUAL_CALLS = new fldCheckboxField();
			this.DSDBM_MPT_ALERT_SPEECH_GROUP_CALLS = new fldCheckboxField();
			this.DSDBM_MPT_ALERT_SPEECH_NON_EMERGENCY_CALLS = new fldCheckboxField();
			this.DSDBM_MPT_ALERT_SPEECH_INCLUDE_CALLS = new fldCheckboxField();
			this.DSDBM_MPT_ALERT_SPEECH_EMERGENCY_CALLS = new fldCheckboxField();
			this.fldFrame3 = new fldFrame();
			this.DSDBM_MPT_ALERT_NPD_NON_EMERGENCY_CALLS = new fldCheckboxField();
			this.DSDBM_MPT_ALERT_NPD_EMERGENCY_CALLS = new fldCheckboxField();
			this.DSDBM_MPT_OUT_OF_SERVICE_HOLD_TIME = new fldTextField();
			this.fldCheckboxField1 = new fldCheckboxField();
			this.fldCheckboxField2 = new fldCheckboxField();
			this.fldCheckboxField3 = new fldCheckboxField();
			this.DSDBM_MPT_ALERT_SDM_CALLS = new fldCheckboxField();
			this.DSDBM_AUDIBLE_INDICATOR_TONESET = new fldComboField();
			this.TabControl_TabPage1 = new System.Windows.Forms.TabPage();
			this.fldFrame6 = new fldFrame();
			this.DSDBM_MPT_EXTERNAL_ALERT_NPD_EMERGENCY_CALLS = new fldCheckboxField();
			this.DSDBM_MPT_EXTERNAL_ALERT_NPD_NON_EMERGENCY_CALLS = new fldCheckboxField();
			this.fldFrame5 = new fldFrame();
			this.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INCLUDE_CALLS = new fldCheckboxField();
			this.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_GROUP_CALLS = new fldCheckboxField();
			this.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_NON_EMERGENCY_CALLS = new fldCheckboxField();
			this.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INDIVIDUAL_CALLS = new fldCheckboxField();
			this.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_EMERGENCY_CALLS = new fldCheckboxField();
			this.fldFrame1 = new fldFrame();
			this.fldTextField2 = new fldTextField();
			this.fldComboField1 = new fldComboField();
			this.fldTextField1 = new fldTextField();
			this.fldAlert1 = new fldFrame();
			this.DSDBM_MPT_EXTERNAL_ALERT_DELAY_TIME = new fldTextField();
			this.DSDBM_MPT_EXTERNAL_ALERT_CADENCE = new fldComboField();
			this.DSDBM_MPT_EXTERNAL_ALERT_ACTIVE_TIME = new fldTextField();
			this.fldFrame2 = new fldFrame();
			this.DSDBM_MPT_EXTERNAL_ALERT_SDM_CALLS = new fldCheckboxField();
			this.DSDBM_MPT_EXTERNAL_ALERT_STATUS_CALLS = new fldCheckboxField();
			this.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_CALLS = new fldCheckboxField();
			this.DSDBM_MPT_EXTERNAL_ALERT_NPD_CALLS = new fldCheckboxField();
			this.fraGlobalSettings = new fldFrame();
			this.DSDBM_EXTN_ALERT_ACTIVE_ON_STARTUP = new fldCheckboxField();
			this.DSDBM_EXTN_ALERT_IS_PERSISTENT = new fldCheckboxField();
			this.TabControl.SuspendLayout();
			this.TabControl_TabPage0.SuspendLayout();
			this.fldAudibleIndicators.SuspendLayout();
			this.fldFrame4.SuspendLayout();
			this.fldFrame3.SuspendLayout();
			this.TabControl_TabPage1.SuspendLayout();
			this.fldFrame6.SuspendLayout();
			this.fldFrame5.SuspendLayout();
			this.fldFrame1.SuspendLayout();
			this.fldAlert1.SuspendLayout();
			this.fldFrame2.SuspendLayout();
			this.fraGlobalSettings.SuspendLayout();
			this.SuspendLayout();
			//
			//TabControl
			//
			resources.ApplyResources(this.TabControl, "TabControl");
			this.TabControl.Controls.Add(this.TabControl_TabPage0);
			this.TabControl.Controls.Add(this.TabControl_TabPage1);
			this.TabControl.Multiline = true;
			this.TabControl.Name = "TabControl";
			this.TabControl.SelectedIndex = 0;
			this.TabControl.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight;
			//
			//TabControl_TabPage0
			//
			this.TabControl_TabPage0.BackColor = System.Drawing.SystemColors.Control;
			this.TabControl_TabPage0.Controls.Add(this.fldAudibleIndicators);
			resources.ApplyResources(this.TabControl_TabPage0, "TabControl_TabPage0");
			this.TabControl_TabPage0.Name = "TabControl_TabPage0";
			//
			//fldAudibleIndicators
			//
			this.fldAudibleIndicators.Controls.Add(this.fldDSDBM_MPT_CALL_QUEUED_ALERT_TIME);
			this.fldAudibleIndicators.Controls.Add(this.fldFrame4);
			this.fldAudibleIndicators.Controls.Add(this.fldFrame3);
			this.fldAudibleIndicators.Controls.Add(this.DSDBM_MPT_OUT_OF_SERVICE_HOLD_TIME);
			this.fldAudibleIndicators.Controls.Add(this.fldCheckboxField1);
			this.fldAudibleIndicators.Controls.Add(this.fldCheckboxField2);
			this.fldAudibleIndicators.Controls.Add(this.fldCheckboxField3);
			this.fldAudibleIndicators.Controls.Add(this.DSDBM_MPT_ALERT_SDM_CALLS);
			this.fldAudibleIndicators.Controls.Add(this.DSDBM_AUDIBLE_INDICATOR_TONESET);
			resources.ApplyResources(this.fldAudibleIndicators, "fldAudibleIndicators");
			this.fldAudibleIndicators.Name = "fldAudibleIndicators";
			this.fldAudibleIndicators.TabStop = false;
			//
			//fldDSDBM_MPT_CALL_QUEUED_ALERT_TIME
			//
			this.fldDSDBM_MPT_CALL_QUEUED_ALERT_TIME.BackColor = System.Drawing.SystemColors.Control;
			this.fldDSDBM_MPT_CALL_QUEUED_ALERT_TIME.Caption = "DSDBM_MPT_CALL_QUEUED_ALERT_TIME";
			resources.ApplyResources(this.fldDSDBM_MPT_CALL_QUEUED_ALERT_TIME, "fldDSDBM_MPT_CALL_QUEUED_ALERT_TIME");
			this.fldDSDBM_MPT_CALL_QUEUED_ALERT_TIME.ID = "DSDBM_MPT_CALL_QUEUED_ALERT_TIME";
			this.fldDSDBM_MPT_CALL_QUEUED_ALERT_TIME.LabelWidthFactor = 0.7;
			this.fldDSDBM_MPT_CALL_QUEUED_ALERT_TIME.Name = "fldDSDBM_MPT_CALL_QUEUED_ALERT_TIME";
			this.fldDSDBM_MPT_CALL_QUEUED_ALERT_TIME.NavigatorStream = 0;
			this.fldDSDBM_MPT_CALL_QUEUED_ALERT_TIME.ReadOnly = false;
			//
			//fldFrame4
			//
			this.fldFrame4.Controls.Add(this.DSDBM_MPT_ALERT_SPEECH_INDIVIDUAL_CALLS);
			this.fldFrame4.Controls.Add(this.DSDBM_MPT_ALERT_SPEECH_GROUP_CALLS);
			this.fldFrame4.Controls.Add(this.DSDBM_MPT_ALERT_SPEECH_NON_EMERGENCY_CALLS);
			this.fldFrame4.Controls.Add(this.DSDBM_MPT_ALERT_SPEECH_INCLUDE_CALLS);
			this.fldFrame4.Controls.Add(this.DSDBM_MPT_ALERT_SPEECH_EMERGENCY_CALLS);
			resources.ApplyResources(this.fldFrame4, "fldFrame4");
			this.fldFrame4.Name = "fldFrame4";
			this.fldFrame4.TabStop = false;
			//
			//DSDBM_MPT_ALERT_SPEECH_INDIVIDUAL_CALLS
			//
			this.DSDBM_MPT_ALERT_SPEECH_INDIVIDUAL_CALLS.AllowDrop = true;
			this.DSDBM_MPT_ALERT_SPEECH_INDIVIDUAL_CALLS.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_MPT_ALERT_SPEECH_INDIVIDUAL_CALLS.Caption = "DSDBM_MPT_ALERT_SPEECH_INDIVIDUAL_CALLS";
			resources.ApplyResources(this.DSDBM_MPT_ALERT_SPEECH_INDIVIDUAL_CALLS, "DSDBM_MPT_ALERT_SPEECH_INDIVIDUAL_CALLS");
			this.DSDBM_MPT_ALERT_SPEECH_INDIVIDUAL_CALLS.ID = "DSDBM_MPT_ALERT_SPEECH_INDIVIDUAL_CALLS";
			this.DSDBM_MPT_ALERT_SPEECH_INDIVIDUAL_CALLS.LabelWidthFactor = 0.9;
			this.DSDBM_MPT_ALERT_SPEECH_INDIVIDUAL_CALLS.Name = "DSDBM_MPT_ALERT_SPEECH_INDIVIDUAL_CALLS";
			this.DSDBM_MPT_ALERT_SPEECH_INDIVIDUAL_CALLS.NavigatorStream = 0;
			this.DSDBM_MPT_ALERT_SPEECH_INDIVIDUAL_CALLS.Value = System.Convert.ToInt16(0);
			//
			//DSDBM_MPT_ALERT_SPEECH_GROUP_CALLS
			//
			this.DSDBM_MPT_ALERT_SPEECH_GROUP_CALLS.AllowDrop = true;
			this.DSDBM_MPT_ALERT_SPEECH_GROUP_CALLS.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_MPT_ALERT_SPEECH_GROUP_CALLS.Caption = "DSDBM_MPT_ALERT_SPEECH_GROUP_CALLS";
			resources.ApplyResources(this.DSDBM_MPT_ALERT_SPEECH_GROUP_CALLS, "DSDBM_MPT_ALERT_SPEECH_GROUP_CALLS");
			this.DSDBM_MPT_ALERT_SPEECH_GROUP_CALLS.ID = "DSDBM_MPT_ALERT_SPEECH_GROUP_CALLS";
			this.DSDBM_MPT_ALERT_SPEECH_GROUP_CALLS.LabelWidthFactor = 0.9;
			this.DSDBM_MPT_ALERT_SPEECH_GROUP_CALLS.Name = "DSDBM_MPT_ALERT_SPEECH_GROUP_CALLS";
			this.DSDBM_MPT_ALERT_SPEECH_GROUP_CALLS.NavigatorStream = 0;
			this.DSDBM_MPT_ALERT_SPEECH_GROUP_CALLS.Value = System.Convert.ToInt16(0);
			//
			//DSDBM_MPT_ALERT_SPEECH_NON_EMERGENCY_CALLS
			//
			this.DSDBM_MPT_ALERT_SPEECH_NON_EMERGENCY_CALLS.AllowDrop = true;
			this.DSDBM_MPT_ALERT_SPEECH_NON_EMERGENCY_CALLS.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_MPT_ALERT_SPEECH_NON_EMERGENCY_CALLS.Caption = "DSDBM_MPT_ALERT_SPEECH_NON_EMERGENCY_CALLS";
			resources.ApplyResources(this.DSDBM_MPT_ALERT_SPEECH_NON_EMERGENCY_CALLS, "DSDBM_MPT_ALERT_SPEECH_NON_EMERGENCY_CALLS");
			this.DSDBM_MPT_ALERT_SPEECH_NON_EMERGENCY_CALLS.ID = "DSDBM_MPT_ALERT_SPEECH_NON_EMERGENCY_CALLS";
			this.DSDBM_MPT_ALERT_SPEECH_NON_EMERGENCY_CALLS.LabelWidthFactor = 0.9;
			this.DSDBM_MPT_ALERT_SPEECH_NON_EMERGENCY_CALLS.Name = "DSDBM_MPT_ALERT_SPEECH_NON_EMERGENCY_CALLS";
			this.DSDBM_MPT_ALERT_SPEECH_NON_EMERGENCY_CALLS.NavigatorStream = 0;
			this.DSDBM_MPT_ALERT_SPEECH_NON_EMERGENCY_CALLS.Value = System.Convert.ToInt16(0);
			//
			//DSDBM_MPT_ALERT_SPEECH_INCLUDE_CALLS
			//
			this.DSDBM_MPT_ALERT_SPEECH_INCLUDE_CALLS.AllowDrop = true;
			this.DSDBM_MPT_ALERT_SPEECH_INCLUDE_CALLS.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_MPT_ALERT_SPEECH_INCLUDE_CALLS.Caption = "DSDBM_MPT_ALERT_SPEECH_INCLUDE_CALLS";
			resources.ApplyResources(this.DSDBM_MPT_ALERT_SPEECH_INCLUDE_CALLS, "DSDBM_MPT_ALERT_SPEECH_INCLUDE_CALLS");
			this.DSDBM_MPT_ALERT_SPEECH_INCLUDE_CALLS.ID = "DSDBM_MPT_ALERT_SPEECH_INCLUDE_CALLS";
			this.DSDBM_MPT_ALERT_SPEECH_INCLUDE_CALLS.LabelWidthFactor = 0.9;
			this.DSDBM_MPT_ALERT_SPEECH_INCLUDE_CALLS.Name = "DSDBM_MPT_ALERT_SPEECH_INCLUDE_CALLS";
			this.DSDBM_MPT_ALERT_SPEECH_INCLUDE_CALLS.NavigatorStream = 0;
			this.DSDBM_MPT_ALERT_SPEECH_INCLUDE_CALLS.Value = System.Convert.ToInt16(0);
			//
			//DSDBM_MPT_ALERT_SPEECH_EMERGENCY_CALLS
			//
			this.DSDBM_MPT_ALERT_SPEECH_EMERGENCY_CALLS.AllowDrop = true;
			this.DSDBM_MPT_ALERT_SPEECH_EMERGENCY_CALLS.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_MPT_ALERT_SPEECH_EMERGENCY_CALLS.Caption = "DSDBM_MPT_ALERT_SPEECH_EMERGENCY_CALLS";
			resources.ApplyResources(this.DSDBM_MPT_ALERT_SPEECH_EMERGENCY_CALLS, "DSDBM_MPT_ALERT_SPEECH_EMERGENCY_CALLS");
			this.DSDBM_MPT_ALERT_SPEECH_EMERGENCY_CALLS.ID = "DSDBM_MPT_ALERT_SPEECH_EMERGENCY_CALLS";
			this.DSDBM_MPT_ALERT_SPEECH_EMERGENCY_CALLS.LabelWidthFactor = 0.9;
			this.DSDBM_MPT_ALERT_SPEECH_EMERGENCY_CALLS.Name = "DSDBM_MPT_ALERT_SPEECH_EMERGENCY_CALLS";
			this.DSDBM_MPT_ALERT_SPEECH_EMERGENCY_CALLS.NavigatorStream = 0;
			this.DSDBM_MPT_ALERT_SPEECH_EMERGENCY_CALLS.Value = System.Convert.ToInt16(0);
			//
			//fldFrame3
			//
			this.fldFrame3.Controls.Add(this.DSDBM_MPT_ALERT_NPD_NON_EMERGENCY_CALLS);
			this.fldFrame3.Controls.Add(this.DSDBM_MPT_ALERT_NPD_EMERGENCY_CALLS);
			resources.ApplyResources(this.fldFrame3, "fldFrame3");
			this.fldFrame3.Name = "fldFrame3";
			this.fldFrame3.TabStop = false;
			//
			//DSDBM_MPT_ALERT_NPD_NON_EMERGENCY_CALLS
			//
			this.DSDBM_MPT_ALERT_NPD_NON_EMERGENCY_CALLS.AllowDrop = true;
			this.DSDBM_MPT_ALERT_NPD_NON_EMERGENCY_CALLS.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_MPT_ALERT_NPD_NON_EMERGENCY_CALLS.Caption = "DSDBM_MPT_ALERT_NPD_NON_EMERGENCY_CALLS";
			resources.ApplyResources(this.DSDBM_MPT_ALERT_NPD_NON_EMERGENCY_CALLS, "DSDBM_MPT_ALERT_NPD_NON_EMERGENCY_CALLS");
			this.DSDBM_MPT_ALERT_NPD_NON_EMERGENCY_CALLS.ID = "DSDBM_MPT_ALERT_NPD_NON_EMERGENCY_CALLS";
			this.DSDBM_MPT_ALERT_NPD_NON_EMERGENCY_CALLS.LabelWidthFactor = 0.9;
			this.DSDBM_MPT_ALERT_NPD_NON_EMERGENCY_CALLS.Name = "DSDBM_MPT_ALERT_NPD_NON_EMERGENCY_CALLS";
			this.DSDBM_MPT_ALERT_NPD_NON_EMERGENCY_CALLS.NavigatorStream = 0;
			this.DSDBM_MPT_ALERT_NPD_NON_EMERGENCY_CALLS.Value = System.Convert.ToInt16(0);
			//
			//DSDBM_MPT_ALERT_NPD_EMERGENCY_CALLS
			//
			this.DSDBM_MPT_ALERT_NPD_EMERGENCY_CALLS.AllowDrop = true;
			this.DSDBM_MPT_ALERT_NPD_EMERGENCY_CALLS.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_MPT_ALERT_NPD_EMERGENCY_CALLS.Caption = "DSDBM_MPT_ALERT_NPD_EMERGENCY_CALLS";
			resources.ApplyResources(this.DSDBM_MPT_ALERT_NPD_EMERGENCY_CALLS, "DSDBM_MPT_ALERT_NPD_EMERGENCY_CALLS");
			this.DSDBM_MPT_ALERT_NPD_EMERGENCY_CALLS.ID = "DSDBM_MPT_ALERT_NPD_EMERGENCY_CALLS";
			this.DSDBM_MPT_ALERT_NPD_EMERGENCY_CALLS.LabelWidthFactor = 0.9;
			this.DSDBM_MPT_ALERT_NPD_EMERGENCY_CALLS.Name = "DSDBM_MPT_ALERT_NPD_EMERGENCY_CALLS";
			this.DSDBM_MPT_ALERT_NPD_EMERGENCY_CALLS.NavigatorStream = 0;
			this.DSDBM_MPT_ALERT_NPD_EMERGENCY_CALLS.Value = System.Convert.ToInt16(0);
			//
			//DSDBM_MPT_OUT_OF_SERVICE_HOLD_TIME
			//
			this.DSDBM_MPT_OUT_OF_SERVICE_HOLD_TIME.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_MPT_OUT_OF_SERVICE_HOLD_TIME.Caption = "DSDBM_MPT_OUT_OF_SERVICE_HOLD_TIME";
			resources.ApplyResources(this.DSDBM_MPT_OUT_OF_SERVICE_HOLD_TIME, "DSDBM_MPT_OUT_OF_SERVICE_HOLD_TIME");
			this.DSDBM_MPT_OUT_OF_SERVICE_HOLD_TIME.ID = "DSDBM_MPT_OUT_OF_SERVICE_HOLD_TIME";
			this.DSDBM_MPT_OUT_OF_SERVICE_HOLD_TIME.LabelWidthFactor = 0.7;
			this.DSDBM_MPT_OUT_OF_SERVICE_HOLD_TIME.Name = "DSDBM_MPT_OUT_OF_SERVICE_HOLD_TIME";
			this.DSDBM_MPT_OUT_OF_SERVICE_HOLD_TIME.NavigatorStream = 0;
			this.DSDBM_MPT_OUT_OF_SERVICE_HOLD_TIME.ReadOnly = false;
			//
			//fldCheckboxField1
			//
			this.fldCheckboxField1.AllowDrop = true;
			this.fldCheckboxField1.BackColor = System.Drawing.SystemColors.Control;
			this.fldCheckboxField1.Caption = "DSDBM_MPT_ALERT_NPD_CALLS";
			resources.ApplyResources(this.fldCheckboxField1, "fldCheckboxField1");
			this.fldCheckboxField1.ID = "DSDBM_MPT_ALERT_NPD_CALLS";
			this.fldCheckboxField1.LabelWidthFactor = 0.7;
			this.fldCheckboxField1.Name = "fldCheckboxField1";
			this.fldCheckboxField1.NavigatorStream = 0;
			this.fldCheckboxField1.Value = System.Convert.ToInt16(0);
			//
			//fldCheckboxField2
			//
			this.fldCheckboxField2.AllowDrop = true;
			this.fldCheckboxField2.BackColor = System.Drawing.SystemColors.Control;
			this.fldCheckboxField2.Caption = "DSDBM_MPT_ALERT_SPEECH_CALLS";
			resources.ApplyResources(this.fldCheckboxField2, "fldCheckboxField2");
			this.fldCheckboxField2.ID = "DSDBM_MPT_ALERT_SPEECH_CALLS";
			this.fldCheckboxField2.LabelWidthFactor = 0.7;
			this.fldCheckboxField2.Name = "fldCheckboxField2";
			this.fldCheckboxField2.NavigatorStream = 0;
			this.fldCheckboxField2.Value = System.Convert.ToInt16(0);
			//
			//fldCheckboxField3
			//
			this.fldCheckboxField3.AllowDrop = true;
			this.fldCheckboxField3.BackColor = System.Drawing.SystemColors.Control;
			this.fldCheckboxField3.Caption = "DSDBM_MPT_ALERT_STATUS_CALLS";
			resources.ApplyResources(this.fldCheckboxField3, "fldCheckboxField3");
			this.fldCheckboxField3.ID = "DSDBM_MPT_ALERT_STATUS_CALLS";
			this.fldCheckboxField3.LabelWidthFactor = 0.7;
			this.fldCheckboxField3.Name = "fldCheckboxField3";
			this.fldCheckboxField3.NavigatorStream = 0;
			this.fldCheckboxField3.Value = System.Convert.ToInt16(0);
			//
			//DSDBM_MPT_ALERT_SDM_CALLS
			//
			this.DSDBM_MPT_ALERT_SDM_CALLS.AllowDrop = true;
			this.DSDBM_MPT_ALERT_SDM_CALLS.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_MPT_ALERT_SDM_CALLS.Caption = "DSDBM_MPT_ALERT_SDM_CALLS";
			resources.ApplyResources(this.DSDBM_MPT_ALERT_SDM_CALLS, "DSDBM_MPT_ALERT_SDM_CALLS");
			this.DSDBM_MPT_ALERT_SDM_CALLS.ID = "DSDBM_MPT_ALERT_SDM_CALLS";
			this.DSDBM_MPT_ALERT_SDM_CALLS.LabelWidthFactor = 0.7;
			this.DSDBM_MPT_ALERT_SDM_CALLS.Name = "DSDBM_MPT_ALERT_SDM_CALLS";
			this.DSDBM_MPT_ALERT_SDM_CALLS.NavigatorStream = 0;
			this.DSDBM_MPT_ALERT_SDM_CALLS.Value = System.Convert.ToInt16(0);
			//
			//DSDBM_AUDIBLE_INDICATOR_TONESET
			//
			this.DSDBM_AUDIBLE_INDICATOR_TONESET.AllowDrop = true;
			this.DSDBM_AUDIBLE_INDICATOR_TONESET.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_AUDIBLE_INDICATOR_TONESET.Caption = "DSDBM_AUDIBLE_INDICATOR_TONESET";
			resources.ApplyResources(this.DSDBM_AUDIBLE_INDICATOR_TONESET, "DSDBM_AUDIBLE_INDICATOR_TONESET");
			this.DSDBM_AUDIBLE_INDICATOR_TONESET.ID = "DSDBM_AUDIBLE_INDICATOR_TONESET";
			this.DSDBM_AUDIBLE_INDICATOR_TONESET.LabelWidthFactor = 0.7;
			this.DSDBM_AUDIBLE_INDICATOR_TONESET.Name = "DSDBM_AUDIBLE_INDICATOR_TONESET";
			this.DSDBM_AUDIBLE_INDICATOR_TONESET.NavigatorStream = 0;
			//
			//TabControl_TabPage1
			//
			this.TabControl_TabPage1.BackColor = System.Drawing.SystemColors.Control;
			this.TabControl_TabPage1.Controls.Add(this.fldFrame6);
			this.TabControl_TabPage1.Controls.Add(this.fldFrame5);
			this.TabControl_TabPage1.Controls.Add(this.fldFrame1);
			this.TabControl_TabPage1.Controls.Add(this.fldAlert1);
			this.TabControl_TabPage1.Controls.Add(this.fldFrame2);
			this.TabControl_TabPage1.Controls.Add(this.fraGlobalSettings);
			resources.ApplyResources(this.TabControl_TabPage1, "TabControl_TabPage1");
			this.TabControl_TabPage1.Name = "TabControl_TabPage1";
			//
			//fldFrame6
			//
			this.fldFrame6.Controls.Add(this.DSDBM_MPT_EXTERNAL_ALERT_NPD_EMERGENCY_CALLS);
			this.fldFrame6.Controls.Add(this.DSDBM_MPT_EXTERNAL_ALERT_NPD_NON_EMERGENCY_CALLS);
			resources.ApplyResources(this.fldFrame6, "fldFrame6");
			this.fldFrame6.Name = "fldFrame6";
			this.fldFrame6.TabStop = false;
			//
			//DSDBM_MPT_EXTERNAL_ALERT_NPD_EMERGENCY_CALLS
			//
			this.DSDBM_MPT_EXTERNAL_ALERT_NPD_EMERGENCY_CALLS.AllowDrop = true;
			this.DSDBM_MPT_EXTERNAL_ALERT_NPD_EMERGENCY_CALLS.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_MPT_EXTERNAL_ALERT_NPD_EMERGENCY_CALLS.Caption = "DSDBM_MPT_EXTERNAL_ALERT_NPD_EMERGENCY_CALLS";
			resources.ApplyResources(this.DSDBM_MPT_EXTERNAL_ALERT_NPD_EMERGENCY_CALLS, "DSDBM_MPT_EXTERNAL_ALERT_NPD_EMERGENCY_CALLS");
			this.DSDBM_MPT_EXTERNAL_ALERT_NPD_EMERGENCY_CALLS.ID = "DSDBM_MPT_EXTERNAL_ALERT_NPD_EMERGENCY_CALLS";
			this.DSDBM_MPT_EXTERNAL_ALERT_NPD_EMERGENCY_CALLS.LabelWidthFactor = 0.9;
			this.DSDBM_MPT_EXTERNAL_ALERT_NPD_EMERGENCY_CALLS.Name = "DSDBM_MPT_EXTERNAL_ALERT_NPD_EMERGENCY_CALLS";
			this.DSDBM_MPT_EXTERNAL_ALERT_NPD_EMERGENCY_CALLS.NavigatorStream = 0;
			this.DSDBM_MPT_EXTERNAL_ALERT_NPD_EMERGENCY_CALLS.Value = System.Convert.ToInt16(0);
			//
			//DSDBM_MPT_EXTERNAL_ALERT_NPD_NON_EMERGENCY_CALLS
			//
			this.DSDBM_MPT_EXTERNAL_ALERT_NPD_NON_EMERGENCY_CALLS.AllowDrop = true;
			this.DSDBM_MPT_EXTERNAL_ALERT_NPD_NON_EMERGENCY_CALLS.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_MPT_EXTERNAL_ALERT_NPD_NON_EMERGENCY_CALLS.Caption = "DSDBM_MPT_EXTERNAL_ALERT_NPD_NON_EMERGENCY_CALLS";
			resources.ApplyResources(this.DSDBM_MPT_EXTERNAL_ALERT_NPD_NON_EMERGENCY_CALLS, "DSDBM_MPT_EXTERNAL_ALERT_NPD_NON_EMERGENCY_CALLS");
			this.DSDBM_MPT_EXTERNAL_ALERT_NPD_NON_EMERGENCY_CALLS.ID = "DSDBM_MPT_EXTERNAL_ALERT_NPD_NON_EMERGENCY_CALLS";
			this.DSDBM_MPT_EXTERNAL_ALERT_NPD_NON_EMERGENCY_CALLS.LabelWidthFactor = 0.9;
			this.DSDBM_MPT_EXTERNAL_ALERT_NPD_NON_EMERGENCY_CALLS.Name = "DSDBM_MPT_EXTERNAL_ALERT_NPD_NON_EMERGENCY_CALLS";
			this.DSDBM_MPT_EXTERNAL_ALERT_NPD_NON_EMERGENCY_CALLS.NavigatorStream = 0;
			this.DSDBM_MPT_EXTERNAL_ALERT_NPD_NON_EMERGENCY_CALLS.Value = System.Convert.ToInt16(0);
			//
			//fldFrame5
			//
			this.fldFrame5.Controls.Add(this.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INCLUDE_CALLS);
			this.fldFrame5.Controls.Add(this.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_GROUP_CALLS);
			this.fldFrame5.Controls.Add(this.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_NON_EMERGENCY_CALLS);
			this.fldFrame5.Controls.Add(this.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INDIVIDUAL_CALLS);
			this.fldFrame5.Controls.Add(this.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_EMERGENCY_CALLS);
			resources.ApplyResources(this.fldFrame5, "fldFrame5");
			this.fldFrame5.Name = "fldFrame5";
			this.fldFrame5.TabStop = false;
			//
			//DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INCLUDE_CALLS
			//
			this.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INCLUDE_CALLS.AllowDrop = true;
			this.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INCLUDE_CALLS.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INCLUDE_CALLS.Caption = "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INCLUDE_CALLS";
			resources.ApplyResources(this.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INCLUDE_CALLS, "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INCLUDE_CALLS");
			this.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INCLUDE_CALLS.ID = "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INCLUDE_CALLS";
			this.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INCLUDE_CALLS.LabelWidthFactor = 0.9;
			this.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INCLUDE_CALLS.Name = "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INCLUDE_CALLS";
			this.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INCLUDE_CALLS.NavigatorStream = 0;
			this.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INCLUDE_CALLS.Value = System.Convert.ToInt16(0);
			//
			//DSDBM_MPT_EXTERNAL_ALERT_SPEECH_GROUP_CALLS
			//
			this.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_GROUP_CALLS.AllowDrop = true;
			this.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_GROUP_CALLS.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_GROUP_CALLS.Caption = "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_GROUP_CALLS";
			resources.ApplyResources(this.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_GROUP_CALLS, "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_GROUP_CALLS");
			this.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_GROUP_CALLS.ID = "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_GROUP_CALLS";
			this.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_GROUP_CALLS.LabelWidthFactor = 0.9;
			this.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_GROUP_CALLS.Name = "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_GROUP_CALLS";
			this.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_GROUP_CALLS.NavigatorStream = 0;
			this.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_GROUP_CALLS.Value = System.Convert.ToInt16(0);
			//
			//DSDBM_MPT_EXTERNAL_ALERT_SPEECH_NON_EMERGENCY_CALLS
			//
			this.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_NON_EMERGENCY_CALLS.AllowDrop = true;
			this.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_NON_EMERGENCY_CALLS.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_NON_EMERGENCY_CALLS.Caption = "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_NON_EMERGENCY_CALLS";
			resources.ApplyResources(this.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_NON_EMERGENCY_CALLS, "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_NON_EMERGENCY_CALLS");
			this.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_NON_EMERGENCY_CALLS.ID = "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_NON_EMERGENCY_CALLS";
			this.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_NON_EMERGENCY_CALLS.LabelWidthFactor = 0.9;
			this.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_NON_EMERGENCY_CALLS.Name = "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_NON_EMERGENCY_CALLS";
			this.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_NON_EMERGENCY_CALLS.NavigatorStream = 0;
			this.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_NON_EMERGENCY_CALLS.Value = System.Convert.ToInt16(0);
			//
			//DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INDIVIDUAL_CALLS
			//
			this.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INDIVIDUAL_CALLS.AllowDrop = true;
			this.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INDIVIDUAL_CALLS.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INDIVIDUAL_CALLS.Caption = "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INDIVIDUAL_CALLS";
			resources.ApplyResources(this.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INDIVIDUAL_CALLS, "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INDIVIDUAL_CALLS");
			this.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INDIVIDUAL_CALLS.ID = "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INDIVIDUAL_CALLS";
			this.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INDIVIDUAL_CALLS.LabelWidthFactor = 0.9;
			this.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INDIVIDUAL_CALLS.Name = "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INDIVIDUAL_CALLS";
			this.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INDIVIDUAL_CALLS.NavigatorStream = 0;
			this.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INDIVIDUAL_CALLS.Value = System.Convert.ToInt16(0);
			//
			//DSDBM_MPT_EXTERNAL_ALERT_SPEECH_EMERGENCY_CALLS
			//
			this.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_EMERGENCY_CALLS.AllowDrop = true;
			this.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_EMERGENCY_CALLS.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_EMERGENCY_CALLS.Caption = "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_EMERGENCY_CALLS";
			resources.ApplyResources(this.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_EMERGENCY_CALLS, "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_EMERGENCY_CALLS");
			this.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_EMERGENCY_CALLS.ID = "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_EMERGENCY_CALLS";
			this.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_EMERGENCY_CALLS.LabelWidthFactor = 0.9;
			this.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_EMERGENCY_CALLS.Name = "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_EMERGENCY_CALLS";
			this.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_EMERGENCY_CALLS.NavigatorStream = 0;
			this.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_EMERGENCY_CALLS.Value = System.Convert.ToInt16(0);
			//
			//fldFrame1
			//
			this.fldFrame1.Controls.Add(this.fldTextField2);
			this.fldFrame1.Controls.Add(this.fldComboField1);
			this.fldFrame1.Controls.Add(this.fldTextField1);
			resources.ApplyResources(this.fldFrame1, "fldFrame1");
			this.fldFrame1.Name = "fldFrame1";
			this.fldFrame1.TabStop = false;
			//
			//fldTextField2
			//
			this.fldTextField2.BackColor = System.Drawing.SystemColors.Control;
			this.fldTextField2.Caption = "DSDBM_MPT_EXTERNAL_ALERT2_ACTIVE_TIME";
			resources.ApplyResources(this.fldTextField2, "fldTextField2");
			this.fldTextField2.ID = "DSDBM_MPT_EXTERNAL_ALERT2_ACTIVE_TIME";
			this.fldTextField2.LabelWidthFactor = 0.65;
			this.fldTextField2.Name = "fldTextField2";
			this.fldTextField2.NavigatorStream = 0;
			this.fldTextField2.ReadOnly = false;
			//
			//fldComboField1
			//
			this.fldComboField1.AllowDrop = true;
			this.fldComboField1.BackColor = System.Drawing.SystemColors.Control;
			this.fldComboField1.Caption = "DSDBM_MPT_EXTERNAL_ALERT2_CADENCE";
			resources.ApplyResources(this.fldComboField1, "fldComboField1");
			this.fldComboField1.ID = "DSDBM_MPT_EXTERNAL_ALERT2_CADENCE";
			this.fldComboField1.LabelWidthFactor = 0.65;
			this.fldComboField1.Name = "fldComboField1";
			this.fldComboField1.NavigatorStream = 0;
			//
			//fldTextField1
			//
			this.fldTextField1.BackColor = System.Drawing.SystemColors.Control;
			this.fldTextField1.Caption = "DSDBM_MPT_EXTERNAL_ALERT2_DELAY_TIME";
			resources.ApplyResources(this.fldTextField1, "fldTextField1");
			this.fldTextField1.ID = "DSDBM_MPT_EXTERNAL_ALERT2_DELAY_TIME";
			this.fldTextField1.LabelWidthFactor = 0.65;
			this.fldTextField1.Name = "fldTextField1";
			this.fldTextField1.NavigatorStream = 0;
			this.fldTextField1.ReadOnly = false;
			//
			//fldAlert1
			//
			this.fldAlert1.Controls.Add(this.DSDBM_MPT_EXTERNAL_ALERT_DELAY_TIME);
			this.fldAlert1.Controls.Add(this.DSDBM_MPT_EXTERNAL_ALERT_CADENCE);
			this.fldAlert1.Controls.Add(this.DSDBM_MPT_EXTERNAL_ALERT_ACTIVE_TIME);
			resources.ApplyResources(this.fldAlert1, "fldAlert1");
			this.fldAlert1.Name = "fldAlert1";
			this.fldAlert1.TabStop = false;
			//
			//DSDBM_MPT_EXTERNAL_ALERT_DELAY_TIME
			//
			this.DSDBM_MPT_EXTERNAL_ALERT_DELAY_TIME.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_MPT_EXTERNAL_ALERT_DELAY_TIME.Caption = "DSDBM_MPT_EXTERNAL_ALERT_DELAY_TIME";
			resources.ApplyResources(this.DSDBM_MPT_EXTERNAL_ALERT_DELAY_TIME, "DSDBM_MPT_EXTERNAL_ALERT_DELAY_TIME");
			this.DSDBM_MPT_EXTERNAL_ALERT_DELAY_TIME.ID = "DSDBM_MPT_EXTERNAL_ALERT_DELAY_TIME";
			this.DSDBM_MPT_EXTERNAL_ALERT_DELAY_TIME.LabelWidthFactor = 0.65;
			this.DSDBM_MPT_EXTERNAL_ALERT_DELAY_TIME.Name = "DSDBM_MPT_EXTERNAL_ALERT_DELAY_TIME";
			this.DSDBM_MPT_EXTERNAL_ALERT_DELAY_TIME.NavigatorStream = 0;
			this.DSDBM_MPT_EXTERNAL_ALERT_DELAY_TIME.ReadOnly = false;
			//
			//DSDBM_MPT_EXTERNAL_ALERT_CADENCE
			//
			this.DSDBM_MPT_EXTERNAL_ALERT_CADENCE.AllowDrop = true;
			this.DSDBM_MPT_EXTERNAL_ALERT_CADENCE.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_MPT_EXTERNAL_ALERT_CADENCE.Caption = "DSDBM_MPT_EXTERNAL_ALERT_CADENCE";
			resources.ApplyResources(this.DSDBM_MPT_EXTERNAL_ALERT_CADENCE, "DSDBM_MPT_EXTERNAL_ALERT_CADENCE");
			this.DSDBM_MPT_EXTERNAL_ALERT_CADENCE.ID = "DSDBM_MPT_EXTERNAL_ALERT_CADENCE";
			this.DSDBM_MPT_EXTERNAL_ALERT_CADENCE.LabelWidthFactor = 0.65;
			this.DSDBM_MPT_EXTERNAL_ALERT_CADENCE.Name = "DSDBM_MPT_EXTERNAL_ALERT_CADENCE";
			this.DSDBM_MPT_EXTERNAL_ALERT_CADENCE.NavigatorStream = 0;
			//
			//DSDBM_MPT_EXTERNAL_ALERT_ACTIVE_TIME
			//
			this.DSDBM_MPT_EXTERNAL_ALERT_ACTIVE_TIME.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_MPT_EXTERNAL_ALERT_ACTIVE_TIME.Caption = "DSDBM_MPT_EXTERNAL_ALERT_ACTIVE_TIME";
			resources.ApplyResources(this.DSDBM_MPT_EXTERNAL_ALERT_ACTIVE_TIME, "DSDBM_MPT_EXTERNAL_ALERT_ACTIVE_TIME");
			this.DSDBM_MPT_EXTERNAL_ALERT_ACTIVE_TIME.ID = "DSDBM_MPT_EXTERNAL_ALERT_ACTIVE_TIME";
			this.DSDBM_MPT_EXTERNAL_ALERT_ACTIVE_TIME.LabelWidthFactor = 0.65;
			this.DSDBM_MPT_EXTERNAL_ALERT_ACTIVE_TIME.Name = "DSDBM_MPT_EXTERNAL_ALERT_ACTIVE_TIME";
			this.DSDBM_MPT_EXTERNAL_ALERT_ACTIVE_TIME.NavigatorStream = 0;
			this.DSDBM_MPT_EXTERNAL_ALERT_ACTIVE_TIME.ReadOnly = false;
			//
			//fldFrame2
			//
			this.fldFrame2.Controls.Add(this.DSDBM_MPT_EXTERNAL_ALERT_SDM_CALLS);
			this.fldFrame2.Controls.Add(this.DSDBM_MPT_EXTERNAL_ALERT_STATUS_CALLS);
			this.fldFrame2.Controls.Add(this.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_CALLS);
			this.fldFrame2.Controls.Add(this.DSDBM_MPT_EXTERNAL_ALERT_NPD_CALLS);
			resources.ApplyResources(this.fldFrame2, "fldFrame2");
			this.fldFrame2.Name = "fldFrame2";
			this.fldFrame2.TabStop = false;
			//
			//DSDBM_MPT_EXTERNAL_ALERT_SDM_CALLS
			//
			this.DSDBM_MPT_EXTERNAL_ALERT_SDM_CALLS.AllowDrop = true;
			this.DSDBM_MPT_EXTERNAL_ALERT_SDM_CALLS.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_MPT_EXTERNAL_ALERT_SDM_CALLS.Caption = "DSDBM_MPT_EXTERNAL_ALERT_SDM_CALLS";
			resources.ApplyResources(this.DSDBM_MPT_EXTERNAL_ALERT_SDM_CALLS, "DSDBM_MPT_EXTERNAL_ALERT_SDM_CALLS");
			this.DSDBM_MPT_EXTERNAL_ALERT_SDM_CALLS.ID = "DSDBM_MPT_EXTERNAL_ALERT_SDM_CALLS";
			this.DSDBM_MPT_EXTERNAL_ALERT_SDM_CALLS.LabelWidthFactor = 0.9;
			this.DSDBM_MPT_EXTERNAL_ALERT_SDM_CALLS.Name = "DSDBM_MPT_EXTERNAL_ALERT_SDM_CALLS";
			this.DSDBM_MPT_EXTERNAL_ALERT_SDM_CALLS.NavigatorStream = 0;
			this.DSDBM_MPT_EXTERNAL_ALERT_SDM_CALLS.Value = System.Convert.ToInt16(0);
			//
			//DSDBM_MPT_EXTERNAL_ALERT_STATUS_CALLS
			//
			this.DSDBM_MPT_EXTERNAL_ALERT_STATUS_CALLS.AllowDrop = true;
			this.DSDBM_MPT_EXTERNAL_ALERT_STATUS_CALLS.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_MPT_EXTERNAL_ALERT_STATUS_CALLS.Caption = "DSDBM_MPT_EXTERNAL_ALERT_STATUS_CALLS";
			resources.ApplyResources(this.DSDBM_MPT_EXTERNAL_ALERT_STATUS_CALLS, "DSDBM_MPT_EXTERNAL_ALERT_STATUS_CALLS");
			this.DSDBM_MPT_EXTERNAL_ALERT_STATUS_CALLS.ID = "DSDBM_MPT_EXTERNAL_ALERT_STATUS_CALLS";
			this.DSDBM_MPT_EXTERNAL_ALERT_STATUS_CALLS.LabelWidthFactor = 0.9;
			this.DSDBM_MPT_EXTERNAL_ALERT_STATUS_CALLS.Name = "DSDBM_MPT_EXTERNAL_ALERT_STATUS_CALLS";
			this.DSDBM_MPT_EXTERNAL_ALERT_STATUS_CALLS.NavigatorStream = 0;
			this.DSDBM_MPT_EXTERNAL_ALERT_STATUS_CALLS.Value = System.Convert.ToInt16(0);
			//
			//DSDBM_MPT_EXTERNAL_ALERT_SPEECH_CALLS
			//
			this.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_CALLS.AllowDrop = true;
			this.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_CALLS.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_CALLS.Caption = "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_CALLS";
			resources.ApplyResources(this.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_CALLS, "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_CALLS");
			this.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_CALLS.ID = "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_CALLS";
			this.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_CALLS.LabelWidthFactor = 0.9;
			this.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_CALLS.Name = "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_CALLS";
			this.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_CALLS.NavigatorStream = 0;
			this.DSDBM_MPT_EXTERNAL_ALERT_SPEECH_CALLS.Value = System.Convert.ToInt16(0);
			//
			//DSDBM_MPT_EXTERNAL_ALERT_NPD_CALLS
			//
			this.DSDBM_MPT_EXTERNAL_ALERT_NPD_CALLS.AllowDrop = true;
			this.DSDBM_MPT_EXTERNAL_ALERT_NPD_CALLS.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_MPT_EXTERNAL_ALERT_NPD_CALLS.Caption = "DSDBM_MPT_EXTERNAL_ALERT_NPD_CALLS";
			resources.ApplyResources(this.DSDBM_MPT_EXTERNAL_ALERT_NPD_CALLS, "DSDBM_MPT_EXTERNAL_ALERT_NPD_CALLS");
			this.DSDBM_MPT_EXTERNAL_ALERT_NPD_CALLS.ID = "DSDBM_MPT_EXTERNAL_ALERT_NPD_CALLS";
			this.DSDBM_MPT_EXTERNAL_ALERT_NPD_CALLS.LabelWidthFactor = 0.9;
			this.DSDBM_MPT_EXTERNAL_ALERT_NPD_CALLS.Name = "DSDBM_MPT_EXTERNAL_ALERT_NPD_CALLS";
			this.DSDBM_MPT_EXTERNAL_ALERT_NPD_CALLS.NavigatorStream = 0;
			this.DSDBM_MPT_EXTERNAL_ALERT_NPD_CALLS.Value = System.Convert.ToInt16(0);
			//
			//fraGlobalSettings
			//
			this.fraGlobalSettings.Controls.Add(this.DSDBM_EXTN_ALERT_ACTIVE_ON_STARTUP);
			this.fraGlobalSettings.Controls.Add(this.DSDBM_EXTN_ALERT_IS_PERSISTENT);
			resources.ApplyResources(this.fraGlobalSettings, "fraGlobalSettings");
			this.fraGlobalSettings.Name = "fraGlobalSettings";
			this.fraGlobalSettings.TabStop = false;
			//
			//DSDBM_EXTN_ALERT_ACTIVE_ON_STARTUP
			//
			this.DSDBM_EXTN_ALERT_ACTIVE_ON_STARTUP.AllowDrop = true;
			this.DSDBM_EXTN_ALERT_ACTIVE_ON_STARTUP.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_EXTN_ALERT_ACTIVE_ON_STARTUP.Caption = "DSDBM_EXTN_ALERT_ACTIVE_ON_STARTUP";
			resources.ApplyResources(this.DSDBM_EXTN_ALERT_ACTIVE_ON_STARTUP, "DSDBM_EXTN_ALERT_ACTIVE_ON_STARTUP");
			this.DSDBM_EXTN_ALERT_ACTIVE_ON_STARTUP.ID = "DSDBM_EXTN_ALERT_ACTIVE_ON_STARTUP";
			this.DSDBM_EXTN_ALERT_ACTIVE_ON_STARTUP.LabelWidthFactor = 0.9;
			this.DSDBM_EXTN_ALERT_ACTIVE_ON_STARTUP.Name = "DSDBM_EXTN_ALERT_ACTIVE_ON_STARTUP";
			this.DSDBM_EXTN_ALERT_ACTIVE_ON_STARTUP.NavigatorStream = 0;
			this.DSDBM_EXTN_ALERT_ACTIVE_ON_STARTUP.Value = System.Convert.ToInt16(0);
			//
			//DSDBM_EXTN_ALERT_IS_PERSISTENT
			//
			this.DSDBM_EXTN_ALERT_IS_PERSISTENT.AllowDrop = true;
			this.DSDBM_EXTN_ALERT_IS_PERSISTENT.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_EXTN_ALERT_IS_PERSISTENT.Caption = "DSDBM_EXTN_ALERT_IS_PERSISTENT";
			resources.ApplyResources(this.DSDBM_EXTN_ALERT_IS_PERSISTENT, "DSDBM_EXTN_ALERT_IS_PERSISTENT");
			this.DSDBM_EXTN_ALERT_IS_PERSISTENT.ID = "DSDBM_EXTN_ALERT_IS_PERSISTENT";
			this.DSDBM_EXTN_ALERT_IS_PERSISTENT.LabelWidthFactor = 0.9;
			this.DSDBM_EXTN_ALERT_IS_PERSISTENT.Name = "DSDBM_EXTN_ALERT_IS_PERSISTENT";
			this.DSDBM_EXTN_ALERT_IS_PERSISTENT.NavigatorStream = 0;
			this.DSDBM_EXTN_ALERT_IS_PERSISTENT.Value = System.Convert.ToInt16(0);
			//
			//usrctlMPTAlerts
			//
			this.Controls.Add(this.TabControl);
			this.Name = "usrctlMPTAlerts";
			resources.ApplyResources(this, "$this");
			this.Controls.SetChildIndex(this.TabControl, 0);
			this.TabControl.ResumeLayout(false);
			this.TabControl_TabPage0.ResumeLayout(false);
			this.fldAudibleIndicators.ResumeLayout(false);
			this.fldFrame4.ResumeLayout(false);
			this.fldFrame3.ResumeLayout(false);
			this.TabControl_TabPage1.ResumeLayout(false);
			this.fldFrame6.ResumeLayout(false);
			this.fldFrame5.ResumeLayout(false);
			this.fldFrame1.ResumeLayout(false);
			this.fldAlert1.ResumeLayout(false);
			this.fldFrame2.ResumeLayout(false);
			this.fraGlobalSettings.ResumeLayout(false);
			this.ResumeLayout(false);
		}
	}
}
