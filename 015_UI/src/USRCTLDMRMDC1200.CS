#define CODE_ANALYSIS
using System;
using System.ComponentModel;
using System.Drawing;
using System.Diagnostics;
using System.Windows.Forms;

namespace UI
{
	[Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
	internal class usrctlDmrMdc1200 : XPAUserControlBase
	{
		private System.ComponentModel.IContainer components;
		[System.Diagnostics.DebuggerNonUserCode()]
		public usrctlDmrMdc1200()
		{
			InitializeComponent();
		}
		//UserControl overrides dispose to clean up the component list.
		[System.Diagnostics.DebuggerNonUserCode()]
		protected override void Dispose(bool disposing)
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
				base.Dispose(disposing);
			}
		}
		//NOTE: The following procedure is required by the Windows Form Designer
		//It can be modified using the Windows Form Designer.  
		//Do not modify it using the code editor.
		[System.Diagnostics.DebuggerStepThrough()]
		[System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
		private void InitializeComponent()
		{
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlDmrMdc1200));
			this.fldPageNavigator1 = new fldPageNavigator();
			this.TabControl = new System.Windows.Forms.TabControl();
			this.TabPage0 = new System.Windows.Forms.TabPage();
			this.fldFrameDecode = new fldFrame();
			this.DSDBM_NETWORK_MDC_DECODE_ENABLED_UI = new fldCheckboxField();
			this.DSDBM_MDC_TONE_BLANKING_ENABLED_UI = new fldCheckboxField();
			this.fraRadioInhibitSettings = new fldFrame();
			this.DSDBM_MDC1200_UNINHIBIT_ENABLE = new fldCheckboxField();
			this.DSDBM_MDC1200_INHIBIT_ENABLE = new fldCheckboxField();
			this.fraParameters = new fldFrame();
			this.DSDBM_MDC1200_LEAD_OUT_DELAY = new fldTextField();
			this.DSDBM_MDC1200_RADIO_ID_HEX = new fldTextField();
			this.DSDBM_MDC1200_LEAD_IN_DELAY = new fldTextField();
			this.TabPage1 = new System.Windows.Forms.TabPage();
			this.grdANIIDs = new fldGridField();
			this.TabControl.SuspendLayout();
			this.TabPage0.SuspendLayout();
			this.fldFrameDecode.SuspendLayout();
			this.fraRadioInhibitSettings.SuspendLayout();
			this.fraParameters.SuspendLayout();
			this.TabPage1.SuspendLayout();
			this.SuspendLayout();
			// 
			// fldPageNavigator1
			// 
			resources.ApplyResources(this.fldPageNavigator1, "fldPageNavigator1");
			this.fldPageNavigator1.BackColor = System.Drawing.SystemColors.Control;
			this.fldPageNavigator1.ButtonAdd = true;
			this.fldPageNavigator1.ButtonDelete = true;
			this.fldPageNavigator1.ButtonRepeat = false;
			this.fldPageNavigator1.Cursor = System.Windows.Forms.Cursors.Default;
			this.fldPageNavigator1.GridControl = null;
			this.fldPageNavigator1.GridID = "MDC1200";
			this.fldPageNavigator1.GuideUIID = "DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID";
			this.fldPageNavigator1.NumberRecords = Convert.ToInt16(0);
			this.fldPageNavigator1.Name = "fldPageNavigator1";
			this.fldPageNavigator1.NavigatorStream = Convert.ToInt16(1);
			this.fldPageNavigator1.Position = Convert.ToInt16(0);
			this.fldPageNavigator1.PositionStorageUIID = "DSDBM_CURRENT_MDC1200_NR";
			this.fldPageNavigator1.SubNavigator = "";
			// 
			// TabControl
			// 
			resources.ApplyResources(this.TabControl, "TabControl");
			this.TabControl.Controls.Add(this.TabPage0);
			this.TabControl.Controls.Add(this.TabPage1);
			this.TabControl.Name = "TabControl";
			this.TabControl.SelectedIndex = 0;
			this.TabControl.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight;
			// 
			// TabPage0
			// 
			this.TabPage0.BackColor = System.Drawing.SystemColors.Control;
			this.TabPage0.Controls.Add(this.fldFrameDecode);
			this.TabPage0.Controls.Add(this.fraRadioInhibitSettings);
			this.TabPage0.Controls.Add(this.fraParameters);
			resources.ApplyResources(this.TabPage0, "TabPage0");
			this.TabPage0.Name = "TabPage0";
			// 
			// fldFrameDecode
			// 
			this.fldFrameDecode.Controls.Add(this.DSDBM_NETWORK_MDC_DECODE_ENABLED_UI);
			this.fldFrameDecode.Controls.Add(this.DSDBM_MDC_TONE_BLANKING_ENABLED_UI);
			resources.ApplyResources(this.fldFrameDecode, "fldFrameDecode");
			this.fldFrameDecode.Name = "fldFrameDecode";
			this.fldFrameDecode.TabStop = false;
			// 
			// DSDBM_NETWORK_MDC_DECODE_ENABLED_UI
			// 
			this.DSDBM_NETWORK_MDC_DECODE_ENABLED_UI.AllowDrop = true;
			this.DSDBM_NETWORK_MDC_DECODE_ENABLED_UI.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_NETWORK_MDC_DECODE_ENABLED_UI.Caption = "DSDBM_NETWORK_MDC_DECODE_ENABLED_UI";
			resources.ApplyResources(this.DSDBM_NETWORK_MDC_DECODE_ENABLED_UI, "DSDBM_NETWORK_MDC_DECODE_ENABLED_UI");
			this.DSDBM_NETWORK_MDC_DECODE_ENABLED_UI.ID = "DSDBM_NETWORK_MDC_DECODE_ENABLED_UI";
			this.DSDBM_NETWORK_MDC_DECODE_ENABLED_UI.LabelWidthFactor = 0.7d;
			this.DSDBM_NETWORK_MDC_DECODE_ENABLED_UI.Name = "DSDBM_NETWORK_MDC_DECODE_ENABLED_UI";
			this.DSDBM_NETWORK_MDC_DECODE_ENABLED_UI.NavigatorStream = Convert.ToInt16(1);
			this.DSDBM_NETWORK_MDC_DECODE_ENABLED_UI.Value = Convert.ToInt16(0);
			// 
			// DSDBM_MDC_TONE_BLANKING_ENABLED_UI
			// 
			this.DSDBM_MDC_TONE_BLANKING_ENABLED_UI.AllowDrop = true;
			this.DSDBM_MDC_TONE_BLANKING_ENABLED_UI.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_MDC_TONE_BLANKING_ENABLED_UI.Caption = "DSDBM_MDC_TONE_BLANKING_ENABLED_UI";
			resources.ApplyResources(this.DSDBM_MDC_TONE_BLANKING_ENABLED_UI, "DSDBM_MDC_TONE_BLANKING_ENABLED_UI");
			this.DSDBM_MDC_TONE_BLANKING_ENABLED_UI.ID = "DSDBM_MDC_TONE_BLANKING_ENABLED_UI";
			this.DSDBM_MDC_TONE_BLANKING_ENABLED_UI.LabelWidthFactor = 0.7d;
			this.DSDBM_MDC_TONE_BLANKING_ENABLED_UI.Name = "DSDBM_MDC_TONE_BLANKING_ENABLED_UI";
			this.DSDBM_MDC_TONE_BLANKING_ENABLED_UI.NavigatorStream = Convert.ToInt16(1);
			this.DSDBM_MDC_TONE_BLANKING_ENABLED_UI.Value = Convert.ToInt16(0);
			// 
			// fraRadioInhibitSettings
			// 
			this.fraRadioInhibitSettings.Controls.Add(this.DSDBM_MDC1200_UNINHIBIT_ENABLE);
			this.fraRadioInhibitSettings.Controls.Add(this.DSDBM_MDC1200_INHIBIT_ENABLE);
			resources.ApplyResources(this.fraRadioInhibitSettings, "fraRadioInhibitSettings");
			this.fraRadioInhibitSettings.Name = "fraRadioInhibitSettings";
			this.fraRadioInhibitSettings.TabStop = false;
			// 
			// DSDBM_MDC1200_UNINHIBIT_ENABLE
			// 
			this.DSDBM_MDC1200_UNINHIBIT_ENABLE.AllowDrop = true;
			this.DSDBM_MDC1200_UNINHIBIT_ENABLE.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_MDC1200_UNINHIBIT_ENABLE.Caption = "DSDBM_MDC1200_UNINHIBIT_ENABLE";
			resources.ApplyResources(this.DSDBM_MDC1200_UNINHIBIT_ENABLE, "DSDBM_MDC1200_UNINHIBIT_ENABLE");
			this.DSDBM_MDC1200_UNINHIBIT_ENABLE.ID = "DSDBM_MDC1200_UNINHIBIT_ENABLE";
			this.DSDBM_MDC1200_UNINHIBIT_ENABLE.LabelWidthFactor = 0.7d;
			this.DSDBM_MDC1200_UNINHIBIT_ENABLE.Name = "DSDBM_MDC1200_UNINHIBIT_ENABLE";
			this.DSDBM_MDC1200_UNINHIBIT_ENABLE.NavigatorStream = Convert.ToInt16(1);
			this.DSDBM_MDC1200_UNINHIBIT_ENABLE.Value = Convert.ToInt16(0);
			// 
			// DSDBM_MDC1200_INHIBIT_ENABLE
			// 
			this.DSDBM_MDC1200_INHIBIT_ENABLE.AllowDrop = true;
			this.DSDBM_MDC1200_INHIBIT_ENABLE.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_MDC1200_INHIBIT_ENABLE.Caption = "DSDBM_MDC1200_INHIBIT_ENABLE";
			resources.ApplyResources(this.DSDBM_MDC1200_INHIBIT_ENABLE, "DSDBM_MDC1200_INHIBIT_ENABLE");
			this.DSDBM_MDC1200_INHIBIT_ENABLE.ID = "DSDBM_MDC1200_INHIBIT_ENABLE";
			this.DSDBM_MDC1200_INHIBIT_ENABLE.LabelWidthFactor = 0.7d;
			this.DSDBM_MDC1200_INHIBIT_ENABLE.Name = "DSDBM_MDC1200_INHIBIT_ENABLE";
			this.DSDBM_MDC1200_INHIBIT_ENABLE.NavigatorStream = Convert.ToInt16(1);
			this.DSDBM_MDC1200_INHIBIT_ENABLE.Value = Convert.ToInt16(0);
			// 
			// fraParameters
			// 
			this.fraParameters.Controls.Add(this.DSDBM_MDC1200_LEAD_OUT_DELAY);
			this.fraParameters.Controls.Add(this.DSDBM_MDC1200_RADIO_ID_HEX);
			this.fraParameters.Controls.Add(this.DSDBM_MDC1200_LEAD_IN_DELAY);
			resources.ApplyResources(this.fraParameters, "fraParameters");
			this.fraParameters.Name = "fraParameters";
			this.fraParameters.TabStop = false;
			// 
			// DSDBM_MDC1200_LEAD_OUT_DELAY
			// 
			this.DSDBM_MDC1200_LEAD_OUT_DELAY.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_MDC1200_LEAD_OUT_DELAY.Caption = "DSDBM_MDC1200_LEAD_OUT_DELAY";
			resources.ApplyResources(this.DSDBM_MDC1200_LEAD_OUT_DELAY, "DSDBM_MDC1200_LEAD_OUT_DELAY");
			this.DSDBM_MDC1200_LEAD_OUT_DELAY.ID = "DSDBM_MDC1200_LEAD_OUT_DELAY";
			this.DSDBM_MDC1200_LEAD_OUT_DELAY.LabelWidthFactor = 0.7d;
			this.DSDBM_MDC1200_LEAD_OUT_DELAY.Name = "DSDBM_MDC1200_LEAD_OUT_DELAY";
			this.DSDBM_MDC1200_LEAD_OUT_DELAY.NavigatorStream = Convert.ToInt16(1);
			this.DSDBM_MDC1200_LEAD_OUT_DELAY.ReadOnly = false;
			// 
			// DSDBM_MDC1200_RADIO_ID_HEX
			// 
			this.DSDBM_MDC1200_RADIO_ID_HEX.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_MDC1200_RADIO_ID_HEX.Caption = "DSDBM_MDC1200_RADIO_ID_HEX";
			resources.ApplyResources(this.DSDBM_MDC1200_RADIO_ID_HEX, "DSDBM_MDC1200_RADIO_ID_HEX");
			this.DSDBM_MDC1200_RADIO_ID_HEX.ID = "DSDBM_MDC1200_RADIO_ID_HEX";
			this.DSDBM_MDC1200_RADIO_ID_HEX.LabelWidthFactor = 0.7d;
			this.DSDBM_MDC1200_RADIO_ID_HEX.Name = "DSDBM_MDC1200_RADIO_ID_HEX";
			this.DSDBM_MDC1200_RADIO_ID_HEX.NavigatorStream = Convert.ToInt16(1);
			this.DSDBM_MDC1200_RADIO_ID_HEX.ReadOnly = false;
			// 
			// DSDBM_MDC1200_LEAD_IN_DELAY
			// 
			this.DSDBM_MDC1200_LEAD_IN_DELAY.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_MDC1200_LEAD_IN_DELAY.Caption = "DSDBM_MDC1200_LEAD_IN_DELAY";
			resources.ApplyResources(this.DSDBM_MDC1200_LEAD_IN_DELAY, "DSDBM_MDC1200_LEAD_IN_DELAY");
			this.DSDBM_MDC1200_LEAD_IN_DELAY.ID = "DSDBM_MDC1200_LEAD_IN_DELAY";
			this.DSDBM_MDC1200_LEAD_IN_DELAY.LabelWidthFactor = 0.7d;
			this.DSDBM_MDC1200_LEAD_IN_DELAY.Name = "DSDBM_MDC1200_LEAD_IN_DELAY";
			this.DSDBM_MDC1200_LEAD_IN_DELAY.NavigatorStream = Convert.ToInt16(1);
			this.DSDBM_MDC1200_LEAD_IN_DELAY.ReadOnly = false;
			// 
			// TabPage1
			// 
			this.TabPage1.BackColor = System.Drawing.SystemColors.Control;
			this.TabPage1.Controls.Add(this.grdANIIDs);
			resources.ApplyResources(this.TabPage1, "TabPage1");
			this.TabPage1.Name = "TabPage1";
			// 
			// grdANIIDs
			// 
			this.grdANIIDs.AllowUserToDeleteRows = true;
			this.grdANIIDs.BackColor = System.Drawing.SystemColors.Control;
			this.grdANIIDs.ButtonAdd = true;
			this.grdANIIDs.ButtonDelete = true;
			this.grdANIIDs.ButtonRepeat = false;
			resources.ApplyResources(this.grdANIIDs, "grdANIIDs");
			this.grdANIIDs.Fields = "|DSDBM_MDC_VIRTUAL_ANI_ID_HEX|1500  |Text|0|0" + Microsoft.VisualBasic.Strings.ChrW(13) + Microsoft.VisualBasic.Strings.ChrW(10) + "|DSDBM_MDC_VIRTUAL_ANIID_LABEL|0     |Text|0|0";
			this.grdANIIDs.ID = "ANIIDs";
			this.grdANIIDs.Name = "grdANIIDs";
			// 
			// usrctlDmrMdc1200
			// 
			this.Controls.Add(this.fldPageNavigator1);
			this.Controls.Add(this.TabControl);
			this.Name = "usrctlDmrMdc1200";
			resources.ApplyResources(this, "$this");
			this.Controls.SetChildIndex(this.TabControl, 0);
			this.Controls.SetChildIndex(this.fldPageNavigator1, 0);
			this.TabControl.ResumeLayout(false);
			this.TabPage0.ResumeLayout(false);
			this.fldFrameDecode.ResumeLayout(false);
			this.fraRadioInhibitSettings.ResumeLayout(false);
			this.fraParameters.ResumeLayout(false);
			this.TabPage1.ResumeLayout(false);
			this.ResumeLayout(false);
		}
		private fldPageNavigator fldPageNavigator1;
		private fldFrame fraRadioInhibitSettings;
		private fldCheckboxField DSDBM_MDC1200_UNINHIBIT_ENABLE;
		private fldCheckboxField DSDBM_MDC1200_INHIBIT_ENABLE;
		private fldFrame fraParameters;
		private fldTextField DSDBM_MDC1200_LEAD_OUT_DELAY;
		private fldTextField DSDBM_MDC1200_RADIO_ID_HEX;
		private fldTextField DSDBM_MDC1200_LEAD_IN_DELAY;
		private System.Windows.Forms.TabControl TabControl;
		private System.Windows.Forms.TabPage TabPage0;
		private System.Windows.Forms.TabPage TabPage1;
		private fldFrame fldFrameDecode;
		private fldCheckboxField DSDBM_NETWORK_MDC_DECODE_ENABLED_UI;
		private fldCheckboxField DSDBM_MDC_TONE_BLANKING_ENABLED_UI;
		private fldGridField grdANIIDs;
    }
}
