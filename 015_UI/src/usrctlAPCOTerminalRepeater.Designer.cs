using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Diagnostics.CodeAnalysis;
using System.Drawing;
using System.Runtime.CompilerServices;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System.Windows.Forms;
using Garteno.Utilities;

namespace UI
{
	[DesignerGenerated()]
	internal class usrctlAPCOTerminalRepeater : XPAUserControlBase
	{
		[DebuggerNonUserCode()]
		public usrctlAPCOTerminalRepeater()
		{
			InitializeComponent();
		}

		//UserControl overrides dispose to clean up the component list.
		[DebuggerNonUserCode()]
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

		private System.Windows.Forms.TabControl TabControl;
		private System.Windows.Forms.TabPage TabPage0;
		private fldFrame fldFrame1;
		private fldCheckboxField DSDBM_NETWORK_REPEATER_DUAL_TX;
		private fldTextField DSDBM_NETWORK_REPEATER_INTERVAL;
		private fldTextField DSDBM_NETWORK_REPEAT_ON_NAC_HEX;
		private System.Windows.Forms.TabPage TabPage1;
		private fldGridField fldGridField1;
		private fldPageNavigator fldCPNav;
		private fldTextField FldTextField1;
		private fldFrame FldFrame4;
		private fldTextField DSDBM_NETWORK_REPEATER_DCA_STANDBY_HOLD_TIME;
		private fldTextField DSDBM_NETWORK_REPEATER_DCA_DETECTION_BACKOFF;
		private fldComboField DSDBM_NETWORK_REPEATER_DCA_MODE;

		//NOTE: The following procedure is required by the Windows Form Designer
		//It can be modified using the Windows Form Designer.
		//Do not modify it using the code editor.
		[DebuggerStepThrough()]
		[SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
		private void InitializeComponent()
		{
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlAPCOTerminalRepeater));
			this.TabControl = new System.Windows.Forms.TabControl();
			this.TabPage0 = new TabPage();
			this.fldFrame1 = new fldFrame();
			this.FldFrame4 = new fldFrame();
			this.DSDBM_NETWORK_REPEATER_DCA_STANDBY_HOLD_TIME = new fldTextField();
			this.DSDBM_NETWORK_REPEATER_DCA_DETECTION_BACKOFF = new fldTextField();
			this.DSDBM_NETWORK_REPEATER_DCA_MODE = new fldComboField();
			this.FldTextField1 = new fldTextField();
			this.DSDBM_NETWORK_REPEATER_DUAL_TX = new fldCheckboxField();
			this.DSDBM_NETWORK_REPEATER_INTERVAL = new fldTextField();
			this.DSDBM_NETWORK_REPEAT_ON_NAC_HEX = new fldTextField();
			this.TabPage1 = new TabPage();
			this.fldGridField1 = new fldGridField();
			this.fldCPNav = new fldPageNavigator();
			this.TabControl.SuspendLayout();
			this.TabPage0.SuspendLayout();
			this.fldFrame1.SuspendLayout();
			this.FldFrame4.SuspendLayout();
			this.TabPage1.SuspendLayout();
			this.SuspendLayout();
			//
			//TabControl
			//
			resources.ApplyResources(this.TabControl, "TabControl");
			this.TabControl.Controls.Add(this.TabPage0);
			this.TabControl.Controls.Add(this.TabPage1);
			this.TabControl.Multiline = true;
			this.TabControl.Name = "TabControl";
			this.TabControl.SelectedIndex = 0;
			this.TabControl.SizeMode = TabSizeMode.FillToRight;
			//
			//TabPage0
			//
			this.TabPage0.BackColor = SystemColors.Control;
			this.TabPage0.Controls.Add(this.fldFrame1);
			resources.ApplyResources(this.TabPage0, "TabPage0");
			this.TabPage0.Name = "TabPage0";
			//
			//fldFrame1
			//
			this.fldFrame1.Controls.Add(this.FldFrame4);
			this.fldFrame1.Controls.Add(this.FldTextField1);
			this.fldFrame1.Controls.Add(this.DSDBM_NETWORK_REPEATER_DUAL_TX);
			this.fldFrame1.Controls.Add(this.DSDBM_NETWORK_REPEATER_INTERVAL);
			this.fldFrame1.Controls.Add(this.DSDBM_NETWORK_REPEAT_ON_NAC_HEX);
			resources.ApplyResources(this.fldFrame1, "fldFrame1");
			this.fldFrame1.Name = "fldFrame1";
			this.fldFrame1.TabStop = false;
			//
			//FldFrame4
			//
			this.FldFrame4.Controls.Add(this.DSDBM_NETWORK_REPEATER_DCA_STANDBY_HOLD_TIME);
			this.FldFrame4.Controls.Add(this.DSDBM_NETWORK_REPEATER_DCA_DETECTION_BACKOFF);
			this.FldFrame4.Controls.Add(this.DSDBM_NETWORK_REPEATER_DCA_MODE);
			resources.ApplyResources(this.FldFrame4, "FldFrame4");
			this.FldFrame4.Name = "FldFrame4";
			this.FldFrame4.TabStop = false;
			//
			//DSDBM_NETWORK_REPEATER_DCA_STANDBY_HOLD_TIME
			//
			this.DSDBM_NETWORK_REPEATER_DCA_STANDBY_HOLD_TIME.BackColor = SystemColors.Control;
			this.DSDBM_NETWORK_REPEATER_DCA_STANDBY_HOLD_TIME.Caption = "DSDBM_NETWORK_REPEATER_DCA_STANDBY_HOLD_TIME";
			resources.ApplyResources(this.DSDBM_NETWORK_REPEATER_DCA_STANDBY_HOLD_TIME, "DSDBM_NETWORK_REPEATER_DCA_STANDBY_HOLD_TIME");
			this.DSDBM_NETWORK_REPEATER_DCA_STANDBY_HOLD_TIME.ID = "DSDBM_NETWORK_REPEATER_DCA_STANDBY_HOLD_TIME";
			this.DSDBM_NETWORK_REPEATER_DCA_STANDBY_HOLD_TIME.LabelWidthFactor = 0.6;
			this.DSDBM_NETWORK_REPEATER_DCA_STANDBY_HOLD_TIME.Name = "DSDBM_NETWORK_REPEATER_DCA_STANDBY_HOLD_TIME";
			this.DSDBM_NETWORK_REPEATER_DCA_STANDBY_HOLD_TIME.NavigatorStream = 1;
			this.DSDBM_NETWORK_REPEATER_DCA_STANDBY_HOLD_TIME.ReadOnly = false;
			//
			//DSDBM_NETWORK_REPEATER_DCA_DETECTION_BACKOFF
			//
			this.DSDBM_NETWORK_REPEATER_DCA_DETECTION_BACKOFF.BackColor = SystemColors.Control;
			this.DSDBM_NETWORK_REPEATER_DCA_DETECTION_BACKOFF.Caption = "DSDBM_NETWORK_REPEATER_DCA_DETECTION_BACKOFF";
			resources.ApplyResources(this.DSDBM_NETWORK_REPEATER_DCA_DETECTION_BACKOFF, "DSDBM_NETWORK_REPEATER_DCA_DETECTION_BACKOFF");
			this.DSDBM_NETWORK_REPEATER_DCA_DETECTION_BACKOFF.ID = "DSDBM_NETWORK_REPEATER_DCA_DETECTION_BACKOFF";
			this.DSDBM_NETWORK_REPEATER_DCA_DETECTION_BACKOFF.LabelWidthFactor = 0.6;
			this.DSDBM_NETWORK_REPEATER_DCA_DETECTION_BACKOFF.Name = "DSDBM_NETWORK_REPEATER_DCA_DETECTION_BACKOFF";
			this.DSDBM_NETWORK_REPEATER_DCA_DETECTION_BACKOFF.NavigatorStream = 1;
			this.DSDBM_NETWORK_REPEATER_DCA_DETECTION_BACKOFF.ReadOnly = false;
			//
			//DSDBM_NETWORK_REPEATER_DCA_MODE
			//
			this.DSDBM_NETWORK_REPEATER_DCA_MODE.AllowDrop = true;
			this.DSDBM_NETWORK_REPEATER_DCA_MODE.BackColor = SystemColors.Control;
			this.DSDBM_NETWORK_REPEATER_DCA_MODE.Caption = "DSDBM_NETWORK_REPEATER_DCA_MODE";
			resources.ApplyResources(this.DSDBM_NETWORK_REPEATER_DCA_MODE, "DSDBM_NETWORK_REPEATER_DCA_MODE");
			this.DSDBM_NETWORK_REPEATER_DCA_MODE.ID = "DSDBM_NETWORK_REPEATER_DCA_MODE";
			this.DSDBM_NETWORK_REPEATER_DCA_MODE.LabelWidthFactor = 0.6;
			this.DSDBM_NETWORK_REPEATER_DCA_MODE.Name = "DSDBM_NETWORK_REPEATER_DCA_MODE";
			this.DSDBM_NETWORK_REPEATER_DCA_MODE.NavigatorStream = 1;
			//
			//FldTextField1
			//
			this.FldTextField1.BackColor = SystemColors.Control;
			this.FldTextField1.Caption = "DSDBM_NETWORK_REPEATER_MAXIMUM_CLIENTS";
			resources.ApplyResources(this.FldTextField1, "FldTextField1");
			this.FldTextField1.ID = "DSDBM_NETWORK_REPEATER_MAXIMUM_CLIENTS";
			this.FldTextField1.LabelWidthFactor = 0.6;
			this.FldTextField1.Name = "FldTextField1";
			this.FldTextField1.NavigatorStream = 1;
			this.FldTextField1.ReadOnly = false;
			//
			//DSDBM_NETWORK_REPEATER_DUAL_TX
			//
			this.DSDBM_NETWORK_REPEATER_DUAL_TX.AllowDrop = true;
			this.DSDBM_NETWORK_REPEATER_DUAL_TX.BackColor = SystemColors.Control;
			this.DSDBM_NETWORK_REPEATER_DUAL_TX.Caption = "DSDBM_NETWORK_REPEATER_DUAL_TX";
			resources.ApplyResources(this.DSDBM_NETWORK_REPEATER_DUAL_TX, "DSDBM_NETWORK_REPEATER_DUAL_TX");
			this.DSDBM_NETWORK_REPEATER_DUAL_TX.ID = "DSDBM_NETWORK_REPEATER_DUAL_TX";
			this.DSDBM_NETWORK_REPEATER_DUAL_TX.LabelWidthFactor = 0.6;
			this.DSDBM_NETWORK_REPEATER_DUAL_TX.Name = "DSDBM_NETWORK_REPEATER_DUAL_TX";
			this.DSDBM_NETWORK_REPEATER_DUAL_TX.NavigatorStream = 1;
			this.DSDBM_NETWORK_REPEATER_DUAL_TX.Value = Convert.ToInt16(0);
			//
			//DSDBM_NETWORK_REPEATER_INTERVAL
			//
			this.DSDBM_NETWORK_REPEATER_INTERVAL.BackColor = SystemColors.Control;
			this.DSDBM_NETWORK_REPEATER_INTERVAL.Caption = "DSDBM_NETWORK_REPEATER_INTERVAL";
			resources.ApplyResources(this.DSDBM_NETWORK_REPEATER_INTERVAL, "DSDBM_NETWORK_REPEATER_INTERVAL");
			this.DSDBM_NETWORK_REPEATER_INTERVAL.ID = "DSDBM_NETWORK_REPEATER_INTERVAL";
			this.DSDBM_NETWORK_REPEATER_INTERVAL.LabelWidthFactor = 0.6;
			this.DSDBM_NETWORK_REPEATER_INTERVAL.Name = "DSDBM_NETWORK_REPEATER_INTERVAL";
			this.DSDBM_NETWORK_REPEATER_INTERVAL.NavigatorStream = 1;
			this.DSDBM_NETWORK_REPEATER_INTERVAL.ReadOnly = false;
			//
			//DSDBM_NETWORK_REPEAT_ON_NAC_HEX
			//
			this.DSDBM_NETWORK_REPEAT_ON_NAC_HEX.BackColor = SystemColors.Control;
			this.DSDBM_NETWORK_REPEAT_ON_NAC_HEX.Caption = "DSDBM_NETWORK_REPEAT_ON_NAC_HEX";
			resources.ApplyResources(this.DSDBM_NETWORK_REPEAT_ON_NAC_HEX, "DSDBM_NETWORK_REPEAT_ON_NAC_HEX");
			this.DSDBM_NETWORK_REPEAT_ON_NAC_HEX.ID = "DSDBM_NETWORK_REPEAT_ON_NAC_HEX";
			this.DSDBM_NETWORK_REPEAT_ON_NAC_HEX.LabelWidthFactor = 0.6;
			this.DSDBM_NETWORK_REPEAT_ON_NAC_HEX.Name = "DSDBM_NETWORK_REPEAT_ON_NAC_HEX";
			this.DSDBM_NETWORK_REPEAT_ON_NAC_HEX.NavigatorStream = 1;
			this.DSDBM_NETWORK_REPEAT_ON_NAC_HEX.ReadOnly = false;
			//
			//TabPage1
			//
			this.TabPage1.BackColor = SystemColors.Control;
			this.TabPage1.Controls.Add(this.fldGridField1);
			resources.ApplyResources(this.TabPage1, "TabPage1");
			this.TabPage1.Name = "TabPage1";
			//
			//fldGridField1
			//
			this.fldGridField1.AllowUserToDeleteRows = true;
			resources.ApplyResources(this.fldGridField1, "fldGridField1");
			this.fldGridField1.BackColor = SystemColors.Control;
			this.fldGridField1.ButtonAdd = true;
			this.fldGridField1.ButtonDelete = true;
			this.fldGridField1.ButtonRepeat = false;
			this.fldGridField1.Fields = "|DSDBM_TERMINAL_REPEATER_CHANNEL_IDENTIFIER|1200|Text|1|0" + Strings.ChrW(13) + Strings.ChrW(10) + "000.000000|DSDBM_TERMINAL_REPEATER_CHANNEL_FREQ_UI|1200|Text|0|0";
			this.fldGridField1.ID = "RepeaterChannels9000";
			this.fldGridField1.Name = "fldGridField1";
			//
			//fldCPNav
			//
			resources.ApplyResources(this.fldCPNav, "fldCPNav");
			this.fldCPNav.BackColor = SystemColors.Control;
			this.fldCPNav.ButtonAdd = false;
			this.fldCPNav.ButtonDelete = false;
			this.fldCPNav.ButtonRepeat = false;
			this.fldCPNav.Cursor = Cursors.Default;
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
			//usrctlAPCOTerminalRepeater
			//
			this.Controls.Add(this.TabControl);
			this.Controls.Add(this.fldCPNav);
			this.Name = "usrctlAPCOTerminalRepeater";
			resources.ApplyResources(this, "$this");
			this.Controls.SetChildIndex(this.fldCPNav, 0);
			this.Controls.SetChildIndex(this.TabControl, 0);
			this.TabControl.ResumeLayout(false);
			this.TabPage0.ResumeLayout(false);
			this.fldFrame1.ResumeLayout(false);
			this.FldFrame4.ResumeLayout(false);
			this.TabPage1.ResumeLayout(false);
			this.ResumeLayout(false);
		}
	}
}
