/*
 * A designer-built user control that lays out labelled field controls in four frames. The
 * constructor calls InitializeComponent, which creates every field and suspends layout on each
 * container. It then sets each field's caption, ID, label width and initial value, applies
 * localized layout from the resource file, and adds the fields to their frames. Layout resumes
 * only at the end.
 */
using System;
using System.Drawing;
using System.Diagnostics;
using System.Diagnostics.CodeAnalysis;
using System.Windows.Forms;
using UI;

namespace UI
{
	[Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
	internal class usrctlSpecificationsTriMode : XPAUserControlBase
	{

		//UserControl overrides dispose to clean up the component list.
		[DebuggerNonUserCode()]
		protected override void Dispose(bool disposing)
		{
			try
			{
				// components stays null when the designer adds no non-visual components, so it is
				// checked before disposal.
				if (disposing && components != null)
				{
					components.Dispose();
				}
			}
			finally
			{
				// In finally so the base control is still disposed if disposing the components
				// throws.
				base.Dispose(disposing);
			}
		}

		//Required by the Windows Form Designer

		private System.ComponentModel.IContainer components;
		internal UI.fldFrame fldFrame1;
		internal UI.fldCheckboxField DSDBM_ENABLE_110W_BOOSTER;
		internal UI.fldComboField DSDBM_GLOBAL_STANDARDS_COMPLIANCE;
		internal UI.fldFrame fldFrame2;
		internal UI.fldComboField fldComboField1;
		internal UI.fldTextField DSDBM_CHASSIS_SERIAL_NUMBER;
		internal UI.fldFrame fraMultiTorso;
		internal UI.fldCheckboxField DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS;
		internal UI.fldTextField DSDBM_SPECS_TORSO_NAME;
		internal UI.fldCheckboxField DSDBM_ENHANCED_TERMINAL;
		internal UI.fldTextField DSDBM_SPECS_CUSTOMER_INFORMATION;
		internal UI.fldFrame _technicianAccessPinFrame;
		internal UI.fldCheckboxField DSDBM_TECHNICIAN_ACCESS_LOCK_SETTING;
		/// <summary>
		/// A plain Panel rather than a frame; it holds the four PIN combo fields, each tagged
		/// "fixed".
		/// </summary>
		internal System.Windows.Forms.Panel FramePin;
		internal UI.fldComboField DSDBM_TECHNICIAN_ACCESS_PIN4;
		internal UI.fldComboField DSDBM_TECHNICIAN_ACCESS_PIN3;
		internal UI.fldComboField DSDBM_TECHNICIAN_ACCESS_PIN2;
		internal UI.fldComboField DSDBM_TECHNICIAN_ACCESS_PIN1;
		internal UI.fldCheckboxField DSDBM_SPECS_ALLOW_UNINHIBIT_VIA_PROGRAMMING;
		internal UI.fldCheckboxField DSDBM_SPECS_ALLOW_PROG_MODE_WHEN_INHIBITED;
		[DebuggerNonUserCode()]public usrctlSpecificationsTriMode() : base()
		{
			// Every field stays null until this call returns.
			InitializeComponent();
		}
		//NOTE: The following procedure is required by the Windows Form Designer
		//It can be modified using the Windows Form Designer.
		//Do not modify it using the code editor.
		[SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
		[DebuggerStepThrough()]
		private void InitializeComponent()
		{
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlSpecificationsTriMode));
			this.fldFrame1 = new UI.fldFrame();
			this.DSDBM_SPECS_ALLOW_UNINHIBIT_VIA_PROGRAMMING = new UI.fldCheckboxField();
			this.DSDBM_SPECS_ALLOW_PROG_MODE_WHEN_INHIBITED = new UI.fldCheckboxField();
			this.DSDBM_ENABLE_110W_BOOSTER = new UI.fldCheckboxField();
			this.DSDBM_GLOBAL_STANDARDS_COMPLIANCE = new UI.fldComboField();
			this.fldFrame2 = new UI.fldFrame();
			this.DSDBM_SPECS_CUSTOMER_INFORMATION = new UI.fldTextField();
			this.DSDBM_ENHANCED_TERMINAL = new UI.fldCheckboxField();
			this.fldComboField1 = new UI.fldComboField();
			this.DSDBM_CHASSIS_SERIAL_NUMBER = new UI.fldTextField();
			this.fraMultiTorso = new UI.fldFrame();
			this.DSDBM_SPECS_TORSO_NAME = new UI.fldTextField();
			this.DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS = new UI.fldCheckboxField();
			this._technicianAccessPinFrame = new UI.fldFrame();
			this.DSDBM_TECHNICIAN_ACCESS_LOCK_SETTING = new UI.fldCheckboxField();
			this.FramePin = new System.Windows.Forms.Panel();
			this.DSDBM_TECHNICIAN_ACCESS_PIN4 = new UI.fldComboField();
			this.DSDBM_TECHNICIAN_ACCESS_PIN3 = new UI.fldComboField();
			this.DSDBM_TECHNICIAN_ACCESS_PIN2 = new UI.fldComboField();
			this.DSDBM_TECHNICIAN_ACCESS_PIN1 = new UI.fldComboField();
			this.fldFrame1.SuspendLayout();
			this.fldFrame2.SuspendLayout();
			this.fraMultiTorso.SuspendLayout();
			this._technicianAccessPinFrame.SuspendLayout();
			this.FramePin.SuspendLayout();
			this.SuspendLayout();
			//
			//fldFrame1
			//
			this.fldFrame1.Controls.Add(this.DSDBM_SPECS_ALLOW_UNINHIBIT_VIA_PROGRAMMING);
			this.fldFrame1.Controls.Add(this.DSDBM_SPECS_ALLOW_PROG_MODE_WHEN_INHIBITED);
			this.fldFrame1.Controls.Add(this.DSDBM_ENABLE_110W_BOOSTER);
			this.fldFrame1.Controls.Add(this.DSDBM_GLOBAL_STANDARDS_COMPLIANCE);
			resources.ApplyResources(this.fldFrame1, "fldFrame1");
			this.fldFrame1.Name = "fldFrame1";
			this.fldFrame1.TabStop = false;
			//
			//DSDBM_SPECS_ALLOW_UNINHIBIT_VIA_PROGRAMMING
			//
			this.DSDBM_SPECS_ALLOW_UNINHIBIT_VIA_PROGRAMMING.AllowDrop = true;
			this.DSDBM_SPECS_ALLOW_UNINHIBIT_VIA_PROGRAMMING.AutoValidate = System.Windows.Forms.AutoValidate.Disable;
			this.DSDBM_SPECS_ALLOW_UNINHIBIT_VIA_PROGRAMMING.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_SPECS_ALLOW_UNINHIBIT_VIA_PROGRAMMING.Caption = "DSDBM_SPECS_ALLOW_UNINHIBIT_VIA_PROGRAMMING";
			resources.ApplyResources(this.DSDBM_SPECS_ALLOW_UNINHIBIT_VIA_PROGRAMMING, "DSDBM_SPECS_ALLOW_UNINHIBIT_VIA_PROGRAMMING");
			this.DSDBM_SPECS_ALLOW_UNINHIBIT_VIA_PROGRAMMING.ID = "DSDBM_SPECS_ALLOW_UNINHIBIT_VIA_PROGRAMMING";
			this.DSDBM_SPECS_ALLOW_UNINHIBIT_VIA_PROGRAMMING.LabelWidthFactor = 0.9;
			this.DSDBM_SPECS_ALLOW_UNINHIBIT_VIA_PROGRAMMING.Name = "DSDBM_SPECS_ALLOW_UNINHIBIT_VIA_PROGRAMMING";
			this.DSDBM_SPECS_ALLOW_UNINHIBIT_VIA_PROGRAMMING.NavigatorStream = 0;
			this.DSDBM_SPECS_ALLOW_UNINHIBIT_VIA_PROGRAMMING.Value = System.Convert.ToInt16(0);
			//
			//DSDBM_SPECS_ALLOW_PROG_MODE_WHEN_INHIBITED
			//
			this.DSDBM_SPECS_ALLOW_PROG_MODE_WHEN_INHIBITED.AllowDrop = true;
			this.DSDBM_SPECS_ALLOW_PROG_MODE_WHEN_INHIBITED.AutoValidate = System.Windows.Forms.AutoValidate.Disable;
			this.DSDBM_SPECS_ALLOW_PROG_MODE_WHEN_INHIBITED.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_SPECS_ALLOW_PROG_MODE_WHEN_INHIBITED.Caption = "DSDBM_SPECS_ALLOW_PROG_MODE_WHEN_INHIBITED";
			resources.ApplyResources(this.DSDBM_SPECS_ALLOW_PROG_MODE_WHEN_INHIBITED, "DSDBM_SPECS_ALLOW_PROG_MODE_WHEN_INHIBITED");
			this.DSDBM_SPECS_ALLOW_PROG_MODE_WHEN_INHIBITED.ID = "DSDBM_SPECS_ALLOW_PROG_MODE_WHEN_INHIBITED";
			this.DSDBM_SPECS_ALLOW_PROG_MODE_WHEN_INHIBITED.LabelWidthFactor = 0.9;
			this.DSDBM_SPECS_ALLOW_PROG_MODE_WHEN_INHIBITED.Name = "DSDBM_SPECS_ALLOW_PROG_MODE_WHEN_INHIBITED";
			this.DSDBM_SPECS_ALLOW_PROG_MODE_WHEN_INHIBITED.NavigatorStream = 0;
			this.DSDBM_SPECS_ALLOW_PROG_MODE_WHEN_INHIBITED.Value = System.Convert.ToInt16(0);
			//
			//DSDBM_ENABLE_110W_BOOSTER
			//
			this.DSDBM_ENABLE_110W_BOOSTER.AllowDrop = true;
			this.DSDBM_ENABLE_110W_BOOSTER.AutoValidate = System.Windows.Forms.AutoValidate.Disable;
			this.DSDBM_ENABLE_110W_BOOSTER.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_ENABLE_110W_BOOSTER.Caption = "DSDBM_ENABLE_110W_BOOSTER";
			resources.ApplyResources(this.DSDBM_ENABLE_110W_BOOSTER, "DSDBM_ENABLE_110W_BOOSTER");
			this.DSDBM_ENABLE_110W_BOOSTER.ID = "DSDBM_ENABLE_110W_BOOSTER";
			this.DSDBM_ENABLE_110W_BOOSTER.LabelWidthFactor = 0.52;
			this.DSDBM_ENABLE_110W_BOOSTER.Name = "DSDBM_ENABLE_110W_BOOSTER";
			this.DSDBM_ENABLE_110W_BOOSTER.NavigatorStream = 0;
			this.DSDBM_ENABLE_110W_BOOSTER.Value = System.Convert.ToInt16(0);
			//
			//DSDBM_GLOBAL_STANDARDS_COMPLIANCE
			//
			this.DSDBM_GLOBAL_STANDARDS_COMPLIANCE.AllowDrop = true;
			this.DSDBM_GLOBAL_STANDARDS_COMPLIANCE.AutoValidate = System.Windows.Forms.AutoValidate.Disable;
			this.DSDBM_GLOBAL_STANDARDS_COMPLIANCE.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_GLOBAL_STANDARDS_COMPLIANCE.Caption = "DSDBM_GLOBAL_STANDARDS_COMPLIANCE";
			resources.ApplyResources(this.DSDBM_GLOBAL_STANDARDS_COMPLIANCE, "DSDBM_GLOBAL_STANDARDS_COMPLIANCE");
			this.DSDBM_GLOBAL_STANDARDS_COMPLIANCE.ID = "DSDBM_GLOBAL_STANDARDS_COMPLIANCE";
			this.DSDBM_GLOBAL_STANDARDS_COMPLIANCE.LabelWidthFactor = 0.52;
			this.DSDBM_GLOBAL_STANDARDS_COMPLIANCE.Name = "DSDBM_GLOBAL_STANDARDS_COMPLIANCE";
			this.DSDBM_GLOBAL_STANDARDS_COMPLIANCE.NavigatorStream = 0;
			//
			//fldFrame2
			//
			this.fldFrame2.Controls.Add(this.DSDBM_SPECS_CUSTOMER_INFORMATION);
			this.fldFrame2.Controls.Add(this.DSDBM_ENHANCED_TERMINAL);
			this.fldFrame2.Controls.Add(this.fldComboField1);
			this.fldFrame2.Controls.Add(this.DSDBM_CHASSIS_SERIAL_NUMBER);
			resources.ApplyResources(this.fldFrame2, "fldFrame2");
			this.fldFrame2.Name = "fldFrame2";
			this.fldFrame2.TabStop = false;
			//
			//DSDBM_SPECS_CUSTOMER_INFORMATION
			//
			this.DSDBM_SPECS_CUSTOMER_INFORMATION.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange;
			this.DSDBM_SPECS_CUSTOMER_INFORMATION.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_SPECS_CUSTOMER_INFORMATION.Caption = "DSDBM_SPECS_CUSTOMER_INFORMATION";
			resources.ApplyResources(this.DSDBM_SPECS_CUSTOMER_INFORMATION, "DSDBM_SPECS_CUSTOMER_INFORMATION");
			this.DSDBM_SPECS_CUSTOMER_INFORMATION.ID = "DSDBM_SPECS_CUSTOMER_INFORMATION";
			this.DSDBM_SPECS_CUSTOMER_INFORMATION.LabelWidthFactor = 0.62;
			this.DSDBM_SPECS_CUSTOMER_INFORMATION.Name = "DSDBM_SPECS_CUSTOMER_INFORMATION";
			this.DSDBM_SPECS_CUSTOMER_INFORMATION.NavigatorStream = 0;
			this.DSDBM_SPECS_CUSTOMER_INFORMATION.ReadOnly = false;
			//
			//DSDBM_ENHANCED_TERMINAL
			//
			this.DSDBM_ENHANCED_TERMINAL.AllowDrop = true;
			this.DSDBM_ENHANCED_TERMINAL.AutoValidate = System.Windows.Forms.AutoValidate.Disable;
			this.DSDBM_ENHANCED_TERMINAL.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_ENHANCED_TERMINAL.Caption = "DSDBM_ENHANCED_TERMINAL";
			resources.ApplyResources(this.DSDBM_ENHANCED_TERMINAL, "DSDBM_ENHANCED_TERMINAL");
			this.DSDBM_ENHANCED_TERMINAL.ID = "DSDBM_ENHANCED_TERMINAL";
			this.DSDBM_ENHANCED_TERMINAL.LabelWidthFactor = 0.62;
			this.DSDBM_ENHANCED_TERMINAL.Name = "DSDBM_ENHANCED_TERMINAL";
			this.DSDBM_ENHANCED_TERMINAL.NavigatorStream = 0;
			this.DSDBM_ENHANCED_TERMINAL.Value = System.Convert.ToInt16(0);
			//
			//fldComboField1
			//
			this.fldComboField1.AllowDrop = true;
			this.fldComboField1.AutoValidate = System.Windows.Forms.AutoValidate.Disable;
			this.fldComboField1.BackColor = System.Drawing.SystemColors.Control;
			this.fldComboField1.Caption = "Band_t9k";
			resources.ApplyResources(this.fldComboField1, "fldComboField1");
			this.fldComboField1.ID = "Band_t9k";
			this.fldComboField1.LabelWidthFactor = 0.62;
			this.fldComboField1.Name = "fldComboField1";
			this.fldComboField1.NavigatorStream = 0;
			//
			//DSDBM_CHASSIS_SERIAL_NUMBER
			//
			this.DSDBM_CHASSIS_SERIAL_NUMBER.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange;
			this.DSDBM_CHASSIS_SERIAL_NUMBER.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_CHASSIS_SERIAL_NUMBER.Caption = "DSDBM_CHASSIS_SERIAL_NUMBER";
			resources.ApplyResources(this.DSDBM_CHASSIS_SERIAL_NUMBER, "DSDBM_CHASSIS_SERIAL_NUMBER");
			this.DSDBM_CHASSIS_SERIAL_NUMBER.ID = "DSDBM_CHASSIS_SERIAL_NUMBER";
			this.DSDBM_CHASSIS_SERIAL_NUMBER.LabelWidthFactor = 0.62;
			this.DSDBM_CHASSIS_SERIAL_NUMBER.Name = "DSDBM_CHASSIS_SERIAL_NUMBER";
			this.DSDBM_CHASSIS_SERIAL_NUMBER.NavigatorStream = 0;
			this.DSDBM_CHASSIS_SERIAL_NUMBER.ReadOnly = false;
			//
			//fraMultiTorso
			//
			this.fraMultiTorso.Controls.Add(this.DSDBM_SPECS_TORSO_NAME);
			this.fraMultiTorso.Controls.Add(this.DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS);
			resources.ApplyResources(this.fraMultiTorso, "fraMultiTorso");
			this.fraMultiTorso.Name = "fraMultiTorso";
			this.fraMultiTorso.TabStop = false;
			//
			//DSDBM_SPECS_TORSO_NAME
			//
			this.DSDBM_SPECS_TORSO_NAME.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange;
			this.DSDBM_SPECS_TORSO_NAME.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_SPECS_TORSO_NAME.Caption = "DSDBM_SPECS_TORSO_NAME";
			resources.ApplyResources(this.DSDBM_SPECS_TORSO_NAME, "DSDBM_SPECS_TORSO_NAME");
			this.DSDBM_SPECS_TORSO_NAME.ID = "DSDBM_SPECS_TORSO_NAME";
			this.DSDBM_SPECS_TORSO_NAME.LabelWidthFactor = 0.62;
			this.DSDBM_SPECS_TORSO_NAME.Name = "DSDBM_SPECS_TORSO_NAME";
			this.DSDBM_SPECS_TORSO_NAME.NavigatorStream = 0;
			this.DSDBM_SPECS_TORSO_NAME.ReadOnly = false;
			//
			//DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS
			//
			this.DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS.AllowDrop = true;
			this.DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS.AutoValidate = System.Windows.Forms.AutoValidate.Disable;
			this.DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS.Caption = "DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS";
			resources.ApplyResources(this.DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS, "DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS");
			this.DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS.ID = "DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS";
			this.DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS.LabelWidthFactor = 0.62;
			this.DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS.Name = "DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS";
			this.DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS.NavigatorStream = 0;
			this.DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS.Value = System.Convert.ToInt16(0);
			//
			//_technicianAccessPinFrame
			//
			this._technicianAccessPinFrame.Controls.Add(this.DSDBM_TECHNICIAN_ACCESS_LOCK_SETTING);
			this._technicianAccessPinFrame.Controls.Add(this.FramePin);
			resources.ApplyResources(this._technicianAccessPinFrame, "_technicianAccessPinFrame");
			this._technicianAccessPinFrame.Name = "_technicianAccessPinFrame";
			this._technicianAccessPinFrame.TabStop = false;
			//
			//DSDBM_TECHNICIAN_ACCESS_LOCK_SETTING
			//
			this.DSDBM_TECHNICIAN_ACCESS_LOCK_SETTING.AllowDrop = true;
			this.DSDBM_TECHNICIAN_ACCESS_LOCK_SETTING.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_TECHNICIAN_ACCESS_LOCK_SETTING.Caption = "DSDBM_TECHNICIAN_ACCESS_LOCK_SETTING";
			resources.ApplyResources(this.DSDBM_TECHNICIAN_ACCESS_LOCK_SETTING, "DSDBM_TECHNICIAN_ACCESS_LOCK_SETTING");
			this.DSDBM_TECHNICIAN_ACCESS_LOCK_SETTING.ID = "DSDBM_TECHNICIAN_ACCESS_LOCK_SETTING";
			this.DSDBM_TECHNICIAN_ACCESS_LOCK_SETTING.LabelWidthFactor = 0.61;
			this.DSDBM_TECHNICIAN_ACCESS_LOCK_SETTING.Name = "DSDBM_TECHNICIAN_ACCESS_LOCK_SETTING";
			this.DSDBM_TECHNICIAN_ACCESS_LOCK_SETTING.NavigatorStream = 0;
			this.DSDBM_TECHNICIAN_ACCESS_LOCK_SETTING.Value = System.Convert.ToInt16(0);
			//
			//FramePin
			//
			this.FramePin.BackColor = System.Drawing.SystemColors.Control;
			this.FramePin.Controls.Add(this.DSDBM_TECHNICIAN_ACCESS_PIN4);
			this.FramePin.Controls.Add(this.DSDBM_TECHNICIAN_ACCESS_PIN3);
			this.FramePin.Controls.Add(this.DSDBM_TECHNICIAN_ACCESS_PIN2);
			this.FramePin.Controls.Add(this.DSDBM_TECHNICIAN_ACCESS_PIN1);
			resources.ApplyResources(this.FramePin, "FramePin");
			this.FramePin.Name = "FramePin";
			//
			//DSDBM_TECHNICIAN_ACCESS_PIN4
			//
			this.DSDBM_TECHNICIAN_ACCESS_PIN4.AllowDrop = true;
			this.DSDBM_TECHNICIAN_ACCESS_PIN4.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_TECHNICIAN_ACCESS_PIN4.Caption = "";
			resources.ApplyResources(this.DSDBM_TECHNICIAN_ACCESS_PIN4, "DSDBM_TECHNICIAN_ACCESS_PIN4");
			this.DSDBM_TECHNICIAN_ACCESS_PIN4.ID = "DSDBM_TECHNICIAN_ACCESS_PIN4";
			this.DSDBM_TECHNICIAN_ACCESS_PIN4.LabelWidthFactor = 0.015;
			this.DSDBM_TECHNICIAN_ACCESS_PIN4.Name = "DSDBM_TECHNICIAN_ACCESS_PIN4";
			this.DSDBM_TECHNICIAN_ACCESS_PIN4.NavigatorStream = 0;
			this.DSDBM_TECHNICIAN_ACCESS_PIN4.Tag = "fixed";
			//
			//DSDBM_TECHNICIAN_ACCESS_PIN3
			//
			this.DSDBM_TECHNICIAN_ACCESS_PIN3.AllowDrop = true;
			this.DSDBM_TECHNICIAN_ACCESS_PIN3.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_TECHNICIAN_ACCESS_PIN3.Caption = "";
			resources.ApplyResources(this.DSDBM_TECHNICIAN_ACCESS_PIN3, "DSDBM_TECHNICIAN_ACCESS_PIN3");
			this.DSDBM_TECHNICIAN_ACCESS_PIN3.ID = "DSDBM_TECHNICIAN_ACCESS_PIN3";
			this.DSDBM_TECHNICIAN_ACCESS_PIN3.LabelWidthFactor = 0.015;
			this.DSDBM_TECHNICIAN_ACCESS_PIN3.Name = "DSDBM_TECHNICIAN_ACCESS_PIN3";
			this.DSDBM_TECHNICIAN_ACCESS_PIN3.NavigatorStream = 0;
			this.DSDBM_TECHNICIAN_ACCESS_PIN3.Tag = "fixed";
			//
			//DSDBM_TECHNICIAN_ACCESS_PIN2
			//
			this.DSDBM_TECHNICIAN_ACCESS_PIN2.AllowDrop = true;
			this.DSDBM_TECHNICIAN_ACCESS_PIN2.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_TECHNICIAN_ACCESS_PIN2.Caption = "";
			resources.ApplyResources(this.DSDBM_TECHNICIAN_ACCESS_PIN2, "DSDBM_TECHNICIAN_ACCESS_PIN2");
			this.DSDBM_TECHNICIAN_ACCESS_PIN2.ID = "DSDBM_TECHNICIAN_ACCESS_PIN2";
			this.DSDBM_TECHNICIAN_ACCESS_PIN2.LabelWidthFactor = 0.015;
			this.DSDBM_TECHNICIAN_ACCESS_PIN2.Name = "DSDBM_TECHNICIAN_ACCESS_PIN2";
			this.DSDBM_TECHNICIAN_ACCESS_PIN2.NavigatorStream = 0;
			this.DSDBM_TECHNICIAN_ACCESS_PIN2.Tag = "fixed";
			//
			//DSDBM_TECHNICIAN_ACCESS_PIN1
			//
			this.DSDBM_TECHNICIAN_ACCESS_PIN1.AllowDrop = true;
			this.DSDBM_TECHNICIAN_ACCESS_PIN1.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_TECHNICIAN_ACCESS_PIN1.Caption = "DSDBM_TECHNICIAN_ACCESS_PIN1";
			resources.ApplyResources(this.DSDBM_TECHNICIAN_ACCESS_PIN1, "DSDBM_TECHNICIAN_ACCESS_PIN1");
			this.DSDBM_TECHNICIAN_ACCESS_PIN1.ID = "DSDBM_TECHNICIAN_ACCESS_PIN1";
			this.DSDBM_TECHNICIAN_ACCESS_PIN1.LabelWidthFactor = 0.68;
			this.DSDBM_TECHNICIAN_ACCESS_PIN1.Name = "DSDBM_TECHNICIAN_ACCESS_PIN1";
			this.DSDBM_TECHNICIAN_ACCESS_PIN1.NavigatorStream = 0;
			this.DSDBM_TECHNICIAN_ACCESS_PIN1.Tag = "fixed";
			//
			//usrctlSpecificationsTriMode
			//
			this.Controls.Add(this._technicianAccessPinFrame);
			this.Controls.Add(this.fldFrame1);
			this.Controls.Add(this.fldFrame2);
			this.Controls.Add(this.fraMultiTorso);
			this.Name = "usrctlSpecificationsTriMode";
			resources.ApplyResources(this, "$this");
			this.Controls.SetChildIndex(this.fraMultiTorso, 0);
			this.Controls.SetChildIndex(this.fldFrame2, 0);
			this.Controls.SetChildIndex(this.fldFrame1, 0);
			this.Controls.SetChildIndex(this._technicianAccessPinFrame, 0);
			this.fldFrame1.ResumeLayout(false);
			this.fldFrame2.ResumeLayout(false);
			this.fraMultiTorso.ResumeLayout(false);
			this._technicianAccessPinFrame.ResumeLayout(false);
			this.FramePin.ResumeLayout(false);
			this.ResumeLayout(false);

		}
	}
}
