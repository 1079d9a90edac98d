/*
 * Builds a six-tab Windows Forms page of alert settings, where frames hold combo, text, checkbox
 * and grid fields, each given a string ID, beside a page navigator. The constructor calls
 * InitializeComponent, which creates every child, suspends layout, applies resources, then resumes
 * layout; Dispose releases the component container.
 */
#define CODE_ANALYSIS

using System;
using System.Diagnostics;
using System.Diagnostics.CodeAnalysis;

namespace UI
{
	[global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
	internal class usrctlAlertsApco9400 : XPAUserControlBase
	{

		[DebuggerNonUserCode()]
		public usrctlAlertsApco9400()
		{
			// Every field below stays null until this runs, so it must come before the control is
			// shown or its fields are read.
			InitializeComponent();
		}

		//UserControl overrides dispose to clean up the component list.
		[DebuggerNonUserCode()]
		protected override void Dispose(bool disposing)
		{
			try
			{
				// The null check skips a container that was never created; child controls in
				// Controls are still disposed by the base call.
				if (disposing && components != null)
				{
					components.Dispose();
				}
			}
			finally
			{
				// Placed in finally so the base control still disposes even if the container's
				// Dispose throws.
				base.Dispose(disposing);
			}
		}

		//Required by the Windows Form Designer
		private System.ComponentModel.IContainer components;

		/// <summary>
		/// SuppressMessageAttribute is conditional on CODE_ANALYSIS, so it is kept only because
		/// that symbol is defined at the top of the file.
		/// </summary>
		[SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
		[DebuggerStepThrough()]
		private void InitializeComponent()
		{
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlAlertsApco9400));
			this.TabControl = new System.Windows.Forms.TabControl();
			this.TabPage0 = new System.Windows.Forms.TabPage();
			this.RxDecodeGlobalSettings = new UI.fldFrame();
			this.RxDecode1 = new UI.fldFrame();
			this.fldComboField7 = new UI.fldComboField();
			this.fldComboField3 = new UI.fldComboField();
			this.SelcallIndAutoAckOne = new UI.fldCheckboxField();
			this.fldTextField3 = new UI.fldTextField();
			this.fldTextField5 = new UI.fldTextField();
			this.cboSequence1AlertType = new UI.fldComboField();
			this.RxSeqOneMonitorOn = new UI.fldCheckboxField();
			this.RxDecode2 = new UI.fldFrame();
			this.fldTextField4 = new UI.fldTextField();
			this.fldComboField8 = new UI.fldComboField();
			this.fldComboField4 = new UI.fldComboField();
			this.SelcallIndAutoAckTwo = new UI.fldCheckboxField();
			this.fldTextField2 = new UI.fldTextField();
			this.cboSequence2AlertType = new UI.fldComboField();
			this.RxSeqTwoMonitorOn = new UI.fldCheckboxField();
			this.TabPage1 = new System.Windows.Forms.TabPage();
			this.GroupCallDecode = new UI.fldFrame();
			this.fldComboField9 = new UI.fldComboField();
			this.fldTextField6 = new UI.fldTextField();
			this.fldTextField1 = new UI.fldTextField();
			this.cboGroupCallAlertType = new UI.fldComboField();
			this.fldComboField6 = new UI.fldComboField();
			this.TabPage2 = new System.Windows.Forms.TabPage();
			this.fldFrame1 = new UI.fldFrame();
			this.AlertDurationSuperGroup = new UI.fldTextField();
			this.DSDBM_EXTERNAL_ALERT_2_PRIORITY_ALL = new UI.fldComboField();
			this.DSDBM_EXTERNAL_ALERT_1_PRIORITY_ALL = new UI.fldComboField();
			this.AllCallAlertType = new UI.fldComboField();
			this.AlertRingPatternAll = new UI.fldTextField();
			this.TabPage3 = new System.Windows.Forms.TabPage();
			this.PriorityCallDecode = new UI.fldFrame();
			this.fldComboField11 = new UI.fldComboField();
			this.fldTextField7 = new UI.fldTextField();
			this.fldTextField8 = new UI.fldTextField();
			this.fldCheckboxField8 = new UI.fldCheckboxField();
			this.cboPriorityCallAlertType = new UI.fldComboField();
			this.fldComboField5 = new UI.fldComboField();
			this.TabPage4 = new System.Windows.Forms.TabPage();
			this.EmergencyCallDecode = new UI.fldFrame();
			this.fldComboField12 = new UI.fldComboField();
			this.fldTextField9 = new UI.fldTextField();
			this.fldTextField10 = new UI.fldTextField();
			this.fldComboField1 = new UI.fldComboField();
			this.fldComboField2 = new UI.fldComboField();
			this.TabPage5 = new System.Windows.Forms.TabPage();
			this.ExternalAlertSettings = new UI.fldFrame();
			this.fraGlobalSettings = new UI.fldFrame();
			this.DSDBM_EXTN_ALERT_ACTIVE_ON_STARTUP = new UI.fldCheckboxField();
			this.fldExtAlertIsPersistent = new UI.fldCheckboxField();
			this.fldGridField1 = new UI.fldGridField();
			this.Alert2 = new UI.fldFrame();
			this.txtExternalAlertDelay2 = new UI.fldTextField();
			this.txtExternalAlertDuration2 = new UI.fldTextField();
			this.Alert1 = new UI.fldFrame();
			this.txtExternalAlertDelay1 = new UI.fldTextField();
			this.txtExternalAlertDuration1 = new UI.fldTextField();
			this.fldCPNav = new UI.fldPageNavigator();
			this.TabControl.SuspendLayout();
			this.TabPage0.SuspendLayout();
			this.RxDecodeGlobalSettings.SuspendLayout();
			this.RxDecode1.SuspendLayout();
			this.RxDecode2.SuspendLayout();
			this.TabPage1.SuspendLayout();
			this.GroupCallDecode.SuspendLayout();
			this.TabPage2.SuspendLayout();
			this.fldFrame1.SuspendLayout();
			this.TabPage3.SuspendLayout();
			this.PriorityCallDecode.SuspendLayout();
			this.TabPage4.SuspendLayout();
			this.EmergencyCallDecode.SuspendLayout();
			this.TabPage5.SuspendLayout();
			this.ExternalAlertSettings.SuspendLayout();
			this.fraGlobalSettings.SuspendLayout();
			this.Alert2.SuspendLayout();
			this.Alert1.SuspendLayout();
			this.SuspendLayout();
			// 
			// TabControl
			// 
			resources.ApplyResources(this.TabControl, "TabControl");
			this.TabControl.Controls.Add(this.TabPage0);
			this.TabControl.Controls.Add(this.TabPage1);
			this.TabControl.Controls.Add(this.TabPage2);
			this.TabControl.Controls.Add(this.TabPage3);
			this.TabControl.Controls.Add(this.TabPage4);
			this.TabControl.Controls.Add(this.TabPage5);
			this.TabControl.Multiline = true;
			this.TabControl.Name = "TabControl";
			this.TabControl.SelectedIndex = 0;
			this.TabControl.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight;
			// 
			// TabPage0
			// 
			this.TabPage0.BackColor = System.Drawing.SystemColors.Control;
			this.TabPage0.Controls.Add(this.RxDecodeGlobalSettings);
			resources.ApplyResources(this.TabPage0, "TabPage0");
			this.TabPage0.Name = "TabPage0";
			// 
			// RxDecodeGlobalSettings
			// 
			this.RxDecodeGlobalSettings.Controls.Add(this.RxDecode1);
			this.RxDecodeGlobalSettings.Controls.Add(this.RxDecode2);
			resources.ApplyResources(this.RxDecodeGlobalSettings, "RxDecodeGlobalSettings");
			this.RxDecodeGlobalSettings.Name = "RxDecodeGlobalSettings";
			this.RxDecodeGlobalSettings.TabStop = false;
			// 
			// RxDecode1
			// 
			this.RxDecode1.Controls.Add(this.fldComboField7);
			this.RxDecode1.Controls.Add(this.fldComboField3);
			this.RxDecode1.Controls.Add(this.SelcallIndAutoAckOne);
			this.RxDecode1.Controls.Add(this.fldTextField3);
			this.RxDecode1.Controls.Add(this.fldTextField5);
			this.RxDecode1.Controls.Add(this.cboSequence1AlertType);
			this.RxDecode1.Controls.Add(this.RxSeqOneMonitorOn);
			resources.ApplyResources(this.RxDecode1, "RxDecode1");
			this.RxDecode1.Name = "RxDecode1";
			this.RxDecode1.TabStop = false;
			// 
			// fldComboField7
			// 
			this.fldComboField7.AllowDrop = true;
			this.fldComboField7.BackColor = System.Drawing.SystemColors.Control;
			this.fldComboField7.Caption = "DSDBM_EXTERNAL_ALERT_2_PRIORITY_DECODE_1";
			resources.ApplyResources(this.fldComboField7, "fldComboField7");
			this.fldComboField7.ID = "DSDBM_EXTERNAL_ALERT_2_PRIORITY_DECODE_1";
			this.fldComboField7.LabelWidthFactor = 0.6;
			this.fldComboField7.Name = "fldComboField7";
			this.fldComboField7.NavigatorStream = 1;
			// 
			// fldComboField3
			// 
			this.fldComboField3.AllowDrop = true;
			this.fldComboField3.BackColor = System.Drawing.SystemColors.Control;
			this.fldComboField3.Caption = "DSDBM_EXTERNAL_ALERT_1_PRIORITY_DECODE_1";
			resources.ApplyResources(this.fldComboField3, "fldComboField3");
			this.fldComboField3.ID = "DSDBM_EXTERNAL_ALERT_1_PRIORITY_DECODE_1";
			this.fldComboField3.LabelWidthFactor = 0.6;
			this.fldComboField3.Name = "fldComboField3";
			this.fldComboField3.NavigatorStream = 1;
			// 
			// SelcallIndAutoAckOne
			// 
			this.SelcallIndAutoAckOne.AllowDrop = true;
			this.SelcallIndAutoAckOne.BackColor = System.Drawing.SystemColors.Control;
			this.SelcallIndAutoAckOne.Caption = "SelcallIndAutoAckOne";
			resources.ApplyResources(this.SelcallIndAutoAckOne, "SelcallIndAutoAckOne");
			this.SelcallIndAutoAckOne.ID = "SelcallIndAutoAckOne";
			this.SelcallIndAutoAckOne.LabelWidthFactor = 0.6;
			this.SelcallIndAutoAckOne.Name = "SelcallIndAutoAckOne";
			this.SelcallIndAutoAckOne.NavigatorStream = 1;
			this.SelcallIndAutoAckOne.Value = Convert.ToInt16(0);
			// 
			// fldTextField3
			// 
			this.fldTextField3.BackColor = System.Drawing.SystemColors.Control;
			this.fldTextField3.Caption = "AlertDuration1";
			resources.ApplyResources(this.fldTextField3, "fldTextField3");
			this.fldTextField3.ID = "AlertDuration1";
			this.fldTextField3.LabelWidthFactor = 0.6;
			this.fldTextField3.Name = "fldTextField3";
			this.fldTextField3.NavigatorStream = 1;
			this.fldTextField3.ReadOnly = false;
			// 
			// fldTextField5
			// 
			this.fldTextField5.BackColor = System.Drawing.SystemColors.Control;
			this.fldTextField5.Caption = "AlertRingPattern1";
			resources.ApplyResources(this.fldTextField5, "fldTextField5");
			this.fldTextField5.ID = "AlertRingPattern1";
			this.fldTextField5.LabelWidthFactor = 0.6;
			this.fldTextField5.Name = "fldTextField5";
			this.fldTextField5.NavigatorStream = 0;
			this.fldTextField5.ReadOnly = false;
			// 
			// cboSequence1AlertType
			// 
			this.cboSequence1AlertType.AllowDrop = true;
			this.cboSequence1AlertType.BackColor = System.Drawing.SystemColors.Control;
			this.cboSequence1AlertType.Caption = "Sequence1AlertType";
			resources.ApplyResources(this.cboSequence1AlertType, "cboSequence1AlertType");
			this.cboSequence1AlertType.ID = "Sequence1AlertType";
			this.cboSequence1AlertType.LabelWidthFactor = 0.6;
			this.cboSequence1AlertType.Name = "cboSequence1AlertType";
			this.cboSequence1AlertType.NavigatorStream = 1;
			// 
			// RxSeqOneMonitorOn
			// 
			this.RxSeqOneMonitorOn.AllowDrop = true;
			this.RxSeqOneMonitorOn.BackColor = System.Drawing.SystemColors.Control;
			this.RxSeqOneMonitorOn.Caption = "RxSeqOneMonitorOn";
			resources.ApplyResources(this.RxSeqOneMonitorOn, "RxSeqOneMonitorOn");
			this.RxSeqOneMonitorOn.ID = "RxSeqOneMonitorOn";
			this.RxSeqOneMonitorOn.LabelWidthFactor = 0.6;
			this.RxSeqOneMonitorOn.Name = "RxSeqOneMonitorOn";
			this.RxSeqOneMonitorOn.NavigatorStream = 1;
			this.RxSeqOneMonitorOn.Value = Convert.ToInt16(0);
			// 
			// RxDecode2
			// 
			this.RxDecode2.Controls.Add(this.fldTextField4);
			this.RxDecode2.Controls.Add(this.fldComboField8);
			this.RxDecode2.Controls.Add(this.fldComboField4);
			this.RxDecode2.Controls.Add(this.SelcallIndAutoAckTwo);
			this.RxDecode2.Controls.Add(this.fldTextField2);
			this.RxDecode2.Controls.Add(this.cboSequence2AlertType);
			this.RxDecode2.Controls.Add(this.RxSeqTwoMonitorOn);
			resources.ApplyResources(this.RxDecode2, "RxDecode2");
			this.RxDecode2.Name = "RxDecode2";
			this.RxDecode2.TabStop = false;
			// 
			// fldTextField4
			// 
			this.fldTextField4.BackColor = System.Drawing.SystemColors.Control;
			this.fldTextField4.Caption = "AlertRingPattern2";
			resources.ApplyResources(this.fldTextField4, "fldTextField4");
			this.fldTextField4.ID = "AlertRingPattern2";
			this.fldTextField4.LabelWidthFactor = 0.01;
			this.fldTextField4.Name = "fldTextField4";
			this.fldTextField4.NavigatorStream = 0;
			this.fldTextField4.ReadOnly = false;
			// 
			// fldComboField8
			// 
			this.fldComboField8.AllowDrop = true;
			this.fldComboField8.BackColor = System.Drawing.SystemColors.Control;
			this.fldComboField8.Caption = "DSDBM_EXTERNAL_ALERT_2_PRIORITY_DECODE_2";
			resources.ApplyResources(this.fldComboField8, "fldComboField8");
			this.fldComboField8.ID = "DSDBM_EXTERNAL_ALERT_2_PRIORITY_DECODE_2";
			this.fldComboField8.LabelWidthFactor = 0.01;
			this.fldComboField8.Name = "fldComboField8";
			this.fldComboField8.NavigatorStream = 1;
			// 
			// fldComboField4
			// 
			this.fldComboField4.AllowDrop = true;
			this.fldComboField4.BackColor = System.Drawing.SystemColors.Control;
			this.fldComboField4.Caption = "DSDBM_EXTERNAL_ALERT_1_PRIORITY_DECODE_2";
			resources.ApplyResources(this.fldComboField4, "fldComboField4");
			this.fldComboField4.ID = "DSDBM_EXTERNAL_ALERT_1_PRIORITY_DECODE_2";
			this.fldComboField4.LabelWidthFactor = 0.01;
			this.fldComboField4.Name = "fldComboField4";
			this.fldComboField4.NavigatorStream = 1;
			// 
			// SelcallIndAutoAckTwo
			// 
			this.SelcallIndAutoAckTwo.AllowDrop = true;
			this.SelcallIndAutoAckTwo.BackColor = System.Drawing.SystemColors.Control;
			this.SelcallIndAutoAckTwo.Caption = "SelcallIndAutoAckTwo";
			resources.ApplyResources(this.SelcallIndAutoAckTwo, "SelcallIndAutoAckTwo");
			this.SelcallIndAutoAckTwo.ID = "SelcallIndAutoAckTwo";
			this.SelcallIndAutoAckTwo.LabelWidthFactor = 0.01;
			this.SelcallIndAutoAckTwo.Name = "SelcallIndAutoAckTwo";
			this.SelcallIndAutoAckTwo.NavigatorStream = 1;
			this.SelcallIndAutoAckTwo.Value = Convert.ToInt16(0);
			// 
			// fldTextField2
			// 
			this.fldTextField2.BackColor = System.Drawing.SystemColors.Control;
			this.fldTextField2.Caption = "AlertDuration2";
			resources.ApplyResources(this.fldTextField2, "fldTextField2");
			this.fldTextField2.ID = "AlertDuration2";
			this.fldTextField2.LabelWidthFactor = 0.01;
			this.fldTextField2.Name = "fldTextField2";
			this.fldTextField2.NavigatorStream = 1;
			this.fldTextField2.ReadOnly = false;
			// 
			// cboSequence2AlertType
			// 
			this.cboSequence2AlertType.AllowDrop = true;
			this.cboSequence2AlertType.BackColor = System.Drawing.SystemColors.Control;
			this.cboSequence2AlertType.Caption = "Sequence2AlertType";
			resources.ApplyResources(this.cboSequence2AlertType, "cboSequence2AlertType");
			this.cboSequence2AlertType.ID = "Sequence2AlertType";
			this.cboSequence2AlertType.LabelWidthFactor = 0.01;
			this.cboSequence2AlertType.Name = "cboSequence2AlertType";
			this.cboSequence2AlertType.NavigatorStream = 1;
			// 
			// RxSeqTwoMonitorOn
			// 
			this.RxSeqTwoMonitorOn.AllowDrop = true;
			this.RxSeqTwoMonitorOn.BackColor = System.Drawing.SystemColors.Control;
			this.RxSeqTwoMonitorOn.Caption = "RxSeqTwoMonitorOn";
			resources.ApplyResources(this.RxSeqTwoMonitorOn, "RxSeqTwoMonitorOn");
			this.RxSeqTwoMonitorOn.ID = "RxSeqTwoMonitorOn";
			this.RxSeqTwoMonitorOn.LabelWidthFactor = 0.01;
			this.RxSeqTwoMonitorOn.Name = "RxSeqTwoMonitorOn";
			this.RxSeqTwoMonitorOn.NavigatorStream = 1;
			this.RxSeqTwoMonitorOn.Value = Convert.ToInt16(0);
			// 
			// TabPage1
			// 
			this.TabPage1.BackColor = System.Drawing.SystemColors.Control;
			this.TabPage1.Controls.Add(this.GroupCallDecode);
			resources.ApplyResources(this.TabPage1, "TabPage1");
			this.TabPage1.Name = "TabPage1";
			// 
			// GroupCallDecode
			// 
			this.GroupCallDecode.Controls.Add(this.fldComboField9);
			this.GroupCallDecode.Controls.Add(this.fldTextField6);
			this.GroupCallDecode.Controls.Add(this.fldTextField1);
			this.GroupCallDecode.Controls.Add(this.cboGroupCallAlertType);
			this.GroupCallDecode.Controls.Add(this.fldComboField6);
			resources.ApplyResources(this.GroupCallDecode, "GroupCallDecode");
			this.GroupCallDecode.Name = "GroupCallDecode";
			this.GroupCallDecode.TabStop = false;
			// 
			// fldComboField9
			// 
			this.fldComboField9.AllowDrop = true;
			this.fldComboField9.BackColor = System.Drawing.SystemColors.Control;
			this.fldComboField9.Caption = "DSDBM_EXTERNAL_ALERT_2_PRIORITY_GROUP";
			resources.ApplyResources(this.fldComboField9, "fldComboField9");
			this.fldComboField9.ID = "DSDBM_EXTERNAL_ALERT_2_PRIORITY_GROUP";
			this.fldComboField9.LabelWidthFactor = 0.6;
			this.fldComboField9.Name = "fldComboField9";
			this.fldComboField9.NavigatorStream = 1;
			// 
			// fldTextField6
			// 
			this.fldTextField6.BackColor = System.Drawing.SystemColors.Control;
			this.fldTextField6.Caption = "AlertDurationGroup";
			resources.ApplyResources(this.fldTextField6, "fldTextField6");
			this.fldTextField6.ID = "AlertDurationGroup";
			this.fldTextField6.LabelWidthFactor = 0.6;
			this.fldTextField6.Name = "fldTextField6";
			this.fldTextField6.NavigatorStream = 1;
			this.fldTextField6.ReadOnly = false;
			// 
			// fldTextField1
			// 
			this.fldTextField1.BackColor = System.Drawing.SystemColors.Control;
			this.fldTextField1.Caption = "AlertRingPatternGroup";
			resources.ApplyResources(this.fldTextField1, "fldTextField1");
			this.fldTextField1.ID = "AlertRingPatternGroup";
			this.fldTextField1.LabelWidthFactor = 0.6;
			this.fldTextField1.Name = "fldTextField1";
			this.fldTextField1.NavigatorStream = 0;
			this.fldTextField1.ReadOnly = false;
			// 
			// cboGroupCallAlertType
			// 
			this.cboGroupCallAlertType.AllowDrop = true;
			this.cboGroupCallAlertType.BackColor = System.Drawing.SystemColors.Control;
			this.cboGroupCallAlertType.Caption = "GroupCallAlertType";
			resources.ApplyResources(this.cboGroupCallAlertType, "cboGroupCallAlertType");
			this.cboGroupCallAlertType.ID = "GroupCallAlertType";
			this.cboGroupCallAlertType.LabelWidthFactor = 0.6;
			this.cboGroupCallAlertType.Name = "cboGroupCallAlertType";
			this.cboGroupCallAlertType.NavigatorStream = 1;
			// 
			// fldComboField6
			// 
			this.fldComboField6.AllowDrop = true;
			this.fldComboField6.BackColor = System.Drawing.SystemColors.Control;
			this.fldComboField6.Caption = "DSDBM_EXTERNAL_ALERT_1_PRIORITY_GROUP";
			resources.ApplyResources(this.fldComboField6, "fldComboField6");
			this.fldComboField6.ID = "DSDBM_EXTERNAL_ALERT_1_PRIORITY_GROUP";
			this.fldComboField6.LabelWidthFactor = 0.6;
			this.fldComboField6.Name = "fldComboField6";
			this.fldComboField6.NavigatorStream = 1;
			// 
			// TabPage2
			// 
			this.TabPage2.BackColor = System.Drawing.SystemColors.Control;
			this.TabPage2.Controls.Add(this.fldFrame1);
			resources.ApplyResources(this.TabPage2, "TabPage2");
			this.TabPage2.Name = "TabPage2";
			// 
			// fldFrame1
			// 
			this.fldFrame1.Controls.Add(this.AlertDurationSuperGroup);
			this.fldFrame1.Controls.Add(this.DSDBM_EXTERNAL_ALERT_2_PRIORITY_ALL);
			this.fldFrame1.Controls.Add(this.DSDBM_EXTERNAL_ALERT_1_PRIORITY_ALL);
			this.fldFrame1.Controls.Add(this.AllCallAlertType);
			this.fldFrame1.Controls.Add(this.AlertRingPatternAll);
			resources.ApplyResources(this.fldFrame1, "fldFrame1");
			this.fldFrame1.Name = "fldFrame1";
			this.fldFrame1.TabStop = false;
			// 
			// AlertDurationSuperGroup
			// 
			this.AlertDurationSuperGroup.BackColor = System.Drawing.SystemColors.Control;
			this.AlertDurationSuperGroup.Caption = "AlertDurationSuperGroup";
			resources.ApplyResources(this.AlertDurationSuperGroup, "AlertDurationSuperGroup");
			this.AlertDurationSuperGroup.ID = "AlertDurationSuperGroup";
			this.AlertDurationSuperGroup.LabelWidthFactor = 0.6;
			this.AlertDurationSuperGroup.Name = "AlertDurationSuperGroup";
			this.AlertDurationSuperGroup.NavigatorStream = 1;
			this.AlertDurationSuperGroup.ReadOnly = false;
			// 
			// DSDBM_EXTERNAL_ALERT_2_PRIORITY_ALL
			// 
			this.DSDBM_EXTERNAL_ALERT_2_PRIORITY_ALL.AllowDrop = true;
			this.DSDBM_EXTERNAL_ALERT_2_PRIORITY_ALL.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_EXTERNAL_ALERT_2_PRIORITY_ALL.Caption = "DSDBM_EXTERNAL_ALERT_2_PRIORITY_ALL";
			resources.ApplyResources(this.DSDBM_EXTERNAL_ALERT_2_PRIORITY_ALL, "DSDBM_EXTERNAL_ALERT_2_PRIORITY_ALL");
			this.DSDBM_EXTERNAL_ALERT_2_PRIORITY_ALL.ID = "DSDBM_EXTERNAL_ALERT_2_PRIORITY_ALL";
			this.DSDBM_EXTERNAL_ALERT_2_PRIORITY_ALL.LabelWidthFactor = 0.6;
			this.DSDBM_EXTERNAL_ALERT_2_PRIORITY_ALL.Name = "DSDBM_EXTERNAL_ALERT_2_PRIORITY_ALL";
			this.DSDBM_EXTERNAL_ALERT_2_PRIORITY_ALL.NavigatorStream = 1;
			// 
			// DSDBM_EXTERNAL_ALERT_1_PRIORITY_ALL
			// 
			this.DSDBM_EXTERNAL_ALERT_1_PRIORITY_ALL.AllowDrop = true;
			this.DSDBM_EXTERNAL_ALERT_1_PRIORITY_ALL.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_EXTERNAL_ALERT_1_PRIORITY_ALL.Caption = "DSDBM_EXTERNAL_ALERT_1_PRIORITY_ALL";
			resources.ApplyResources(this.DSDBM_EXTERNAL_ALERT_1_PRIORITY_ALL, "DSDBM_EXTERNAL_ALERT_1_PRIORITY_ALL");
			this.DSDBM_EXTERNAL_ALERT_1_PRIORITY_ALL.ID = "DSDBM_EXTERNAL_ALERT_1_PRIORITY_ALL";
			this.DSDBM_EXTERNAL_ALERT_1_PRIORITY_ALL.LabelWidthFactor = 0.6;
			this.DSDBM_EXTERNAL_ALERT_1_PRIORITY_ALL.Name = "DSDBM_EXTERNAL_ALERT_1_PRIORITY_ALL";
			this.DSDBM_EXTERNAL_ALERT_1_PRIORITY_ALL.NavigatorStream = 1;
			// 
			// AllCallAlertType
			// 
			this.AllCallAlertType.AllowDrop = true;
			this.AllCallAlertType.BackColor = System.Drawing.SystemColors.Control;
			this.AllCallAlertType.Caption = "AllCallAlertType";
			resources.ApplyResources(this.AllCallAlertType, "AllCallAlertType");
			this.AllCallAlertType.ID = "AllCallAlertType";
			this.AllCallAlertType.LabelWidthFactor = 0.6;
			this.AllCallAlertType.Name = "AllCallAlertType";
			this.AllCallAlertType.NavigatorStream = 1;
			// 
			// AlertRingPatternAll
			// 
			this.AlertRingPatternAll.BackColor = System.Drawing.SystemColors.Control;
			this.AlertRingPatternAll.Caption = "AlertRingPatternAll";
			resources.ApplyResources(this.AlertRingPatternAll, "AlertRingPatternAll");
			this.AlertRingPatternAll.ID = "AlertRingPatternAll";
			this.AlertRingPatternAll.LabelWidthFactor = 0.6;
			this.AlertRingPatternAll.Name = "AlertRingPatternAll";
			this.AlertRingPatternAll.NavigatorStream = 0;
			this.AlertRingPatternAll.ReadOnly = false;
			// 
			// TabPage3
			// 
			this.TabPage3.BackColor = System.Drawing.SystemColors.Control;
			this.TabPage3.Controls.Add(this.PriorityCallDecode);
			resources.ApplyResources(this.TabPage3, "TabPage3");
			this.TabPage3.Name = "TabPage3";
			// 
			// PriorityCallDecode
			// 
			this.PriorityCallDecode.Controls.Add(this.fldComboField11);
			this.PriorityCallDecode.Controls.Add(this.fldTextField7);
			this.PriorityCallDecode.Controls.Add(this.fldTextField8);
			this.PriorityCallDecode.Controls.Add(this.fldCheckboxField8);
			this.PriorityCallDecode.Controls.Add(this.cboPriorityCallAlertType);
			this.PriorityCallDecode.Controls.Add(this.fldComboField5);
			resources.ApplyResources(this.PriorityCallDecode, "PriorityCallDecode");
			this.PriorityCallDecode.Name = "PriorityCallDecode";
			this.PriorityCallDecode.TabStop = false;
			// 
			// fldComboField11
			// 
			this.fldComboField11.AllowDrop = true;
			this.fldComboField11.BackColor = System.Drawing.SystemColors.Control;
			this.fldComboField11.Caption = "DSDBM_EXTERNAL_ALERT_2_PRIORITY_PRIORITY";
			resources.ApplyResources(this.fldComboField11, "fldComboField11");
			this.fldComboField11.ID = "DSDBM_EXTERNAL_ALERT_2_PRIORITY_PRIORITY";
			this.fldComboField11.LabelWidthFactor = 0.6;
			this.fldComboField11.Name = "fldComboField11";
			this.fldComboField11.NavigatorStream = 1;
			// 
			// fldTextField7
			// 
			this.fldTextField7.BackColor = System.Drawing.SystemColors.Control;
			this.fldTextField7.Caption = "AlertRingPatternPriority";
			resources.ApplyResources(this.fldTextField7, "fldTextField7");
			this.fldTextField7.ID = "AlertRingPatternPriority";
			this.fldTextField7.LabelWidthFactor = 0.6;
			this.fldTextField7.Name = "fldTextField7";
			this.fldTextField7.NavigatorStream = 0;
			this.fldTextField7.ReadOnly = false;
			// 
			// fldTextField8
			// 
			this.fldTextField8.BackColor = System.Drawing.SystemColors.Control;
			this.fldTextField8.Caption = "AlertDurationPriority";
			resources.ApplyResources(this.fldTextField8, "fldTextField8");
			this.fldTextField8.ID = "AlertDurationPriority";
			this.fldTextField8.LabelWidthFactor = 0.6;
			this.fldTextField8.Name = "fldTextField8";
			this.fldTextField8.NavigatorStream = 1;
			this.fldTextField8.ReadOnly = false;
			// 
			// fldCheckboxField8
			// 
			this.fldCheckboxField8.AllowDrop = true;
			this.fldCheckboxField8.BackColor = System.Drawing.SystemColors.Control;
			this.fldCheckboxField8.Caption = "PriorityAutoAck_t9k";
			resources.ApplyResources(this.fldCheckboxField8, "fldCheckboxField8");
			this.fldCheckboxField8.ID = "PriorityAutoAck_t9k";
			this.fldCheckboxField8.LabelWidthFactor = 0.6;
			this.fldCheckboxField8.Name = "fldCheckboxField8";
			this.fldCheckboxField8.NavigatorStream = 1;
			this.fldCheckboxField8.Value = Convert.ToInt16(0);
			// 
			// cboPriorityCallAlertType
			// 
			this.cboPriorityCallAlertType.AllowDrop = true;
			this.cboPriorityCallAlertType.BackColor = System.Drawing.SystemColors.Control;
			this.cboPriorityCallAlertType.Caption = "PriorityCallAlertType";
			resources.ApplyResources(this.cboPriorityCallAlertType, "cboPriorityCallAlertType");
			this.cboPriorityCallAlertType.ID = "PriorityCallAlertType";
			this.cboPriorityCallAlertType.LabelWidthFactor = 0.6;
			this.cboPriorityCallAlertType.Name = "cboPriorityCallAlertType";
			this.cboPriorityCallAlertType.NavigatorStream = 1;
			// 
			// fldComboField5
			// 
			this.fldComboField5.AllowDrop = true;
			this.fldComboField5.BackColor = System.Drawing.SystemColors.Control;
			this.fldComboField5.Caption = "DSDBM_EXTERNAL_ALERT_1_PRIORITY_PRIORITY";
			resources.ApplyResources(this.fldComboField5, "fldComboField5");
			this.fldComboField5.ID = "DSDBM_EXTERNAL_ALERT_1_PRIORITY_PRIORITY";
			this.fldComboField5.LabelWidthFactor = 0.6;
			this.fldComboField5.Name = "fldComboField5";
			this.fldComboField5.NavigatorStream = 1;
			// 
			// TabPage4
			// 
			this.TabPage4.BackColor = System.Drawing.SystemColors.Control;
			this.TabPage4.Controls.Add(this.EmergencyCallDecode);
			resources.ApplyResources(this.TabPage4, "TabPage4");
			this.TabPage4.Name = "TabPage4";
			// 
			// EmergencyCallDecode
			// 
			this.EmergencyCallDecode.Controls.Add(this.fldComboField12);
			this.EmergencyCallDecode.Controls.Add(this.fldTextField9);
			this.EmergencyCallDecode.Controls.Add(this.fldTextField10);
			this.EmergencyCallDecode.Controls.Add(this.fldComboField1);
			this.EmergencyCallDecode.Controls.Add(this.fldComboField2);
			resources.ApplyResources(this.EmergencyCallDecode, "EmergencyCallDecode");
			this.EmergencyCallDecode.Name = "EmergencyCallDecode";
			this.EmergencyCallDecode.TabStop = false;
			// 
			// fldComboField12
			// 
			this.fldComboField12.AllowDrop = true;
			this.fldComboField12.BackColor = System.Drawing.SystemColors.Control;
			this.fldComboField12.Caption = "DSDBM_EXTERNAL_ALERT_2_PRIORITY_EMERGENCY";
			resources.ApplyResources(this.fldComboField12, "fldComboField12");
			this.fldComboField12.ID = "DSDBM_EXTERNAL_ALERT_2_PRIORITY_EMERGENCY";
			this.fldComboField12.LabelWidthFactor = 0.6;
			this.fldComboField12.Name = "fldComboField12";
			this.fldComboField12.NavigatorStream = 1;
			// 
			// fldTextField9
			// 
			this.fldTextField9.BackColor = System.Drawing.SystemColors.Control;
			this.fldTextField9.Caption = "AlertDurationEmergency";
			resources.ApplyResources(this.fldTextField9, "fldTextField9");
			this.fldTextField9.ID = "AlertDurationEmergency";
			this.fldTextField9.LabelWidthFactor = 0.6;
			this.fldTextField9.Name = "fldTextField9";
			this.fldTextField9.NavigatorStream = 1;
			this.fldTextField9.ReadOnly = false;
			// 
			// fldTextField10
			// 
			this.fldTextField10.BackColor = System.Drawing.SystemColors.Control;
			this.fldTextField10.Caption = "AlertRingPatternEmergency";
			resources.ApplyResources(this.fldTextField10, "fldTextField10");
			this.fldTextField10.ID = "AlertRingPatternEmergency";
			this.fldTextField10.LabelWidthFactor = 0.6;
			this.fldTextField10.Name = "fldTextField10";
			this.fldTextField10.NavigatorStream = 0;
			this.fldTextField10.ReadOnly = false;
			// 
			// fldComboField1
			// 
			this.fldComboField1.AllowDrop = true;
			this.fldComboField1.BackColor = System.Drawing.SystemColors.Control;
			this.fldComboField1.Caption = "EmergencyCallAlertType";
			resources.ApplyResources(this.fldComboField1, "fldComboField1");
			this.fldComboField1.ID = "EmergencyCallAlertType";
			this.fldComboField1.LabelWidthFactor = 0.6;
			this.fldComboField1.Name = "fldComboField1";
			this.fldComboField1.NavigatorStream = 1;
			// 
			// fldComboField2
			// 
			this.fldComboField2.AllowDrop = true;
			this.fldComboField2.BackColor = System.Drawing.SystemColors.Control;
			this.fldComboField2.Caption = "DSDBM_EXTERNAL_ALERT_1_PRIORITY_EMERGENCY";
			resources.ApplyResources(this.fldComboField2, "fldComboField2");
			this.fldComboField2.ID = "DSDBM_EXTERNAL_ALERT_1_PRIORITY_EMERGENCY";
			this.fldComboField2.LabelWidthFactor = 0.6;
			this.fldComboField2.Name = "fldComboField2";
			this.fldComboField2.NavigatorStream = 1;
			// 
			// TabPage5
			// 
			this.TabPage5.BackColor = System.Drawing.SystemColors.Control;
			this.TabPage5.Controls.Add(this.ExternalAlertSettings);
			resources.ApplyResources(this.TabPage5, "TabPage5");
			this.TabPage5.Name = "TabPage5";
			// 
			// ExternalAlertSettings
			// 
			resources.ApplyResources(this.ExternalAlertSettings, "ExternalAlertSettings");
			this.ExternalAlertSettings.Controls.Add(this.fraGlobalSettings);
			this.ExternalAlertSettings.Controls.Add(this.fldGridField1);
			this.ExternalAlertSettings.Controls.Add(this.Alert2);
			this.ExternalAlertSettings.Controls.Add(this.Alert1);
			this.ExternalAlertSettings.Name = "ExternalAlertSettings";
			this.ExternalAlertSettings.TabStop = false;
			// 
			// fraGlobalSettings
			// 
			resources.ApplyResources(this.fraGlobalSettings, "fraGlobalSettings");
			this.fraGlobalSettings.Controls.Add(this.DSDBM_EXTN_ALERT_ACTIVE_ON_STARTUP);
			this.fraGlobalSettings.Controls.Add(this.fldExtAlertIsPersistent);
			this.fraGlobalSettings.Name = "fraGlobalSettings";
			this.fraGlobalSettings.TabStop = false;
			// 
			// DSDBM_EXTN_ALERT_ACTIVE_ON_STARTUP
			// 
			this.DSDBM_EXTN_ALERT_ACTIVE_ON_STARTUP.AllowDrop = true;
			this.DSDBM_EXTN_ALERT_ACTIVE_ON_STARTUP.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_EXTN_ALERT_ACTIVE_ON_STARTUP.Caption = "DSDBM_EXTN_ALERT_ACTIVE_ON_STARTUP";
			resources.ApplyResources(this.DSDBM_EXTN_ALERT_ACTIVE_ON_STARTUP, "DSDBM_EXTN_ALERT_ACTIVE_ON_STARTUP");
			this.DSDBM_EXTN_ALERT_ACTIVE_ON_STARTUP.ID = "DSDBM_EXTN_ALERT_ACTIVE_ON_STARTUP";
			this.DSDBM_EXTN_ALERT_ACTIVE_ON_STARTUP.LabelWidthFactor = 0.9;
			this.DSDBM_EXTN_ALERT_ACTIVE_ON_STARTUP.Name = "DSDBM_EXTN_ALERT_ACTIVE_ON_STARTUP";
			this.DSDBM_EXTN_ALERT_ACTIVE_ON_STARTUP.NavigatorStream = 0;
			this.DSDBM_EXTN_ALERT_ACTIVE_ON_STARTUP.Value = Convert.ToInt16(0);
			// 
			// fldExtAlertIsPersistent
			// 
			this.fldExtAlertIsPersistent.AllowDrop = true;
			this.fldExtAlertIsPersistent.BackColor = System.Drawing.SystemColors.Control;
			this.fldExtAlertIsPersistent.Caption = "DSDBM_EXTN_ALERT_IS_PERSISTENT";
			resources.ApplyResources(this.fldExtAlertIsPersistent, "fldExtAlertIsPersistent");
			this.fldExtAlertIsPersistent.ID = "DSDBM_EXTN_ALERT_IS_PERSISTENT";
			this.fldExtAlertIsPersistent.LabelWidthFactor = 0.9;
			this.fldExtAlertIsPersistent.Name = "fldExtAlertIsPersistent";
			this.fldExtAlertIsPersistent.NavigatorStream = 0;
			this.fldExtAlertIsPersistent.Value = Convert.ToInt16(0);
			// 
			// fldGridField1
			// 
			this.fldGridField1.AllowUserToDeleteRows = false;
			resources.ApplyResources(this.fldGridField1, "fldGridField1");
			this.fldGridField1.BackColor = System.Drawing.SystemColors.Control;
			this.fldGridField1.ButtonAdd = false;
			this.fldGridField1.ButtonDelete = false;
			this.fldGridField1.ButtonRepeat = false;
			this.fldGridField1.Fields = resources.GetString("fldGridField1.Fields");
			this.fldGridField1.ID = "ExternalAlertCadences";
			this.fldGridField1.Name = "fldGridField1";
			this.fldGridField1.Sortable = false;
			// 
			// Alert2
			// 
			this.Alert2.Controls.Add(this.txtExternalAlertDelay2);
			this.Alert2.Controls.Add(this.txtExternalAlertDuration2);
			resources.ApplyResources(this.Alert2, "Alert2");
			this.Alert2.Name = "Alert2";
			this.Alert2.TabStop = false;
			// 
			// txtExternalAlertDelay2
			// 
			this.txtExternalAlertDelay2.BackColor = System.Drawing.SystemColors.Control;
			this.txtExternalAlertDelay2.Caption = "ExternalAlertDelay2_t9k";
			resources.ApplyResources(this.txtExternalAlertDelay2, "txtExternalAlertDelay2");
			this.txtExternalAlertDelay2.ID = "ExternalAlertDelay2_t9k";
			this.txtExternalAlertDelay2.LabelWidthFactor = 0.015;
			this.txtExternalAlertDelay2.Name = "txtExternalAlertDelay2";
			this.txtExternalAlertDelay2.NavigatorStream = 0;
			this.txtExternalAlertDelay2.ReadOnly = false;
			// 
			// txtExternalAlertDuration2
			// 
			this.txtExternalAlertDuration2.BackColor = System.Drawing.SystemColors.Control;
			this.txtExternalAlertDuration2.Caption = "ExternalAlertDuration2_t9k";
			resources.ApplyResources(this.txtExternalAlertDuration2, "txtExternalAlertDuration2");
			this.txtExternalAlertDuration2.ID = "ExternalAlertDuration2_t9k";
			this.txtExternalAlertDuration2.LabelWidthFactor = 0.015;
			this.txtExternalAlertDuration2.Name = "txtExternalAlertDuration2";
			this.txtExternalAlertDuration2.NavigatorStream = 0;
			this.txtExternalAlertDuration2.ReadOnly = false;
			// 
			// Alert1
			// 
			this.Alert1.Controls.Add(this.txtExternalAlertDelay1);
			this.Alert1.Controls.Add(this.txtExternalAlertDuration1);
			resources.ApplyResources(this.Alert1, "Alert1");
			this.Alert1.Name = "Alert1";
			this.Alert1.TabStop = false;
			// 
			// txtExternalAlertDelay1
			// 
			this.txtExternalAlertDelay1.BackColor = System.Drawing.SystemColors.Control;
			this.txtExternalAlertDelay1.Caption = "ExternalAlertDelay1_t9k";
			resources.ApplyResources(this.txtExternalAlertDelay1, "txtExternalAlertDelay1");
			this.txtExternalAlertDelay1.ID = "ExternalAlertDelay1_t9k";
			this.txtExternalAlertDelay1.LabelWidthFactor = 0.4;
			this.txtExternalAlertDelay1.Name = "txtExternalAlertDelay1";
			this.txtExternalAlertDelay1.NavigatorStream = 0;
			this.txtExternalAlertDelay1.ReadOnly = false;
			// 
			// txtExternalAlertDuration1
			// 
			this.txtExternalAlertDuration1.BackColor = System.Drawing.SystemColors.Control;
			this.txtExternalAlertDuration1.Caption = "ExternalAlertDuration1_t9k";
			resources.ApplyResources(this.txtExternalAlertDuration1, "txtExternalAlertDuration1");
			this.txtExternalAlertDuration1.ID = "ExternalAlertDuration1_t9k";
			this.txtExternalAlertDuration1.LabelWidthFactor = 0.4;
			this.txtExternalAlertDuration1.Name = "txtExternalAlertDuration1";
			this.txtExternalAlertDuration1.NavigatorStream = 0;
			this.txtExternalAlertDuration1.ReadOnly = false;
			// 
			// fldCPNav
			// 
			resources.ApplyResources(this.fldCPNav, "fldCPNav");
			this.fldCPNav.BackColor = System.Drawing.SystemColors.Control;
			this.fldCPNav.ButtonAdd = false;
			this.fldCPNav.ButtonDelete = false;
			this.fldCPNav.ButtonRepeat = false;
			this.fldCPNav.Cursor = System.Windows.Forms.Cursors.Default;
			this.fldCPNav.GridControl = null;
			this.fldCPNav.GridID = "Network";
			this.fldCPNav.GuideUIID = "DSDBM_NETWORK_NAME_FOR_SERVICE_KIT";
			this.fldCPNav.NumberRecords = 0;
			this.fldCPNav.Name = "fldCPNav";
			this.fldCPNav.NavigatorStream = 1;
			this.fldCPNav.Position = 0;
			this.fldCPNav.PositionStorageUIID = "CurrentNetworkNr";
			this.fldCPNav.SubNavigator = "";
			// 
			// usrctlAlertsApco9400
			// 
			this.Controls.Add(this.TabControl);
			this.Controls.Add(this.fldCPNav);
			this.Name = "usrctlAlertsApco9400";
			resources.ApplyResources(this, "$this");
			this.Controls.SetChildIndex(this.fldCPNav, 0);
			this.Controls.SetChildIndex(this.TabControl, 0);
			this.TabControl.ResumeLayout(false);
			this.TabPage0.ResumeLayout(false);
			this.RxDecodeGlobalSettings.ResumeLayout(false);
			this.RxDecode1.ResumeLayout(false);
			this.RxDecode2.ResumeLayout(false);
			this.TabPage1.ResumeLayout(false);
			this.GroupCallDecode.ResumeLayout(false);
			this.TabPage2.ResumeLayout(false);
			this.fldFrame1.ResumeLayout(false);
			this.TabPage3.ResumeLayout(false);
			this.PriorityCallDecode.ResumeLayout(false);
			this.TabPage4.ResumeLayout(false);
			this.EmergencyCallDecode.ResumeLayout(false);
			this.TabPage5.ResumeLayout(false);
			this.ExternalAlertSettings.ResumeLayout(false);
			this.fraGlobalSettings.ResumeLayout(false);
			this.Alert2.ResumeLayout(false);
			this.Alert1.ResumeLayout(false);
			this.ResumeLayout(false);
		}

		/// <summary>
		/// Each field's position and text come from the resource entry that InitializeComponent
		/// names after it.
		/// </summary>
		private System.Windows.Forms.TabControl TabControl;
		private System.Windows.Forms.TabPage TabPage0;
		private fldFrame RxDecodeGlobalSettings;
		private fldFrame RxDecode1;
		private fldComboField fldComboField7;
		private fldComboField fldComboField3;
		private fldCheckboxField SelcallIndAutoAckOne;
		private fldTextField fldTextField3;
		private fldTextField fldTextField5;
		private fldComboField cboSequence1AlertType;
		private fldCheckboxField RxSeqOneMonitorOn;
		private fldFrame RxDecode2;
		private fldTextField fldTextField4;
		private fldComboField fldComboField8;
		private fldComboField fldComboField4;
		private fldCheckboxField SelcallIndAutoAckTwo;
		private fldTextField fldTextField2;
		private fldComboField cboSequence2AlertType;
		private fldCheckboxField RxSeqTwoMonitorOn;
		private System.Windows.Forms.TabPage TabPage1;
		private fldFrame GroupCallDecode;
		private fldComboField fldComboField9;
		private fldTextField fldTextField6;
		private fldTextField fldTextField1;
		private fldComboField cboGroupCallAlertType;
		private fldComboField fldComboField6;
		private System.Windows.Forms.TabPage TabPage2;
		private fldFrame fldFrame1;
		private fldComboField DSDBM_EXTERNAL_ALERT_2_PRIORITY_ALL;
		private fldComboField DSDBM_EXTERNAL_ALERT_1_PRIORITY_ALL;
		private fldComboField AllCallAlertType;
		private fldTextField AlertRingPatternAll;
		private System.Windows.Forms.TabPage TabPage3;
		private fldFrame PriorityCallDecode;
		private fldComboField fldComboField11;
		private fldTextField fldTextField7;
		private fldTextField fldTextField8;
		private fldCheckboxField fldCheckboxField8;
		private fldComboField cboPriorityCallAlertType;
		private fldComboField fldComboField5;
		private System.Windows.Forms.TabPage TabPage4;
		private fldFrame EmergencyCallDecode;
		private fldComboField fldComboField12;
		private fldTextField fldTextField9;
		private fldTextField fldTextField10;
		private fldComboField fldComboField1;
		private fldComboField fldComboField2;
		private System.Windows.Forms.TabPage TabPage5;
		private fldFrame ExternalAlertSettings;
		private fldFrame fraGlobalSettings;
		private fldCheckboxField DSDBM_EXTN_ALERT_ACTIVE_ON_STARTUP;
		private fldCheckboxField fldExtAlertIsPersistent;
		private fldGridField fldGridField1;
		private fldFrame Alert2;
		private fldTextField txtExternalAlertDelay2;
		private fldTextField txtExternalAlertDuration2;
		private fldFrame Alert1;
		private fldTextField txtExternalAlertDelay1;
		private fldTextField txtExternalAlertDuration1;
		/// <summary>
		/// The two SetChildIndex calls leave TabControl at index 0, in front of this navigator.
		/// </summary>
		private fldPageNavigator fldCPNav;
		/// <summary>
		/// Declared apart from its TabPage2 neighbours but parented to fldFrame1 with them.
		/// </summary>
		private fldTextField AlertDurationSuperGroup;
	}

}
