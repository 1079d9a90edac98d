using System;
  
namespace UI
{
	
	[global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
	internal class usrctlRxMonitor : XPAUserControlBase
	{
		
		[System.Diagnostics.DebuggerNonUserCode()]
		public usrctlRxMonitor()
		{
			InitializeComponent();
		}

		//UserControl overrides dispose to clean up the componentlist.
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

		//Required by the Designer
		private System.ComponentModel.IContainer components;
		//NOTE: The following procedure is required by the Designer
		//It can be modified using the Designer.
		//Do not modify it using the code editor.
		[System.Diagnostics.DebuggerStepThrough(), System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
		private void InitializeComponent()
		{
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(UI.usrctlRxMonitor));
			this.fldFrame2 = new fldFrame();
			this.chkMonitorResetOnChanChange_t9k = new fldCheckboxField();
			this.cboMonitorStatePowerUp_t9k = new fldComboField();
			this.fldFrame1 = new fldFrame();
			this.txtBusyTailTime_t9k = new fldTextField();
			this.fldFrame2.SuspendLayout();
			this.fldFrame1.SuspendLayout();
			this.SuspendLayout();
			//fldFrame2
			this.fldFrame2.Controls.Add(this.chkMonitorResetOnChanChange_t9k);
			this.fldFrame2.Controls.Add(this.cboMonitorStatePowerUp_t9k);
			resources.ApplyResources(this.fldFrame2, "fldFrame2");
			this.fldFrame2.Name = "fldFrame2";
			this.fldFrame2.TabStop = false;
			//chkMonitorResetOnChanChange_t9k
			this.chkMonitorResetOnChanChange_t9k.AllowDrop = true;
			this.chkMonitorResetOnChanChange_t9k.BackColor = System.Drawing.SystemColors.Control;
			this.chkMonitorResetOnChanChange_t9k.Caption = "MonitorResetOnChanChange_t9k";
			resources.ApplyResources(this.chkMonitorResetOnChanChange_t9k, "chkMonitorResetOnChanChange_t9k");
			this.chkMonitorResetOnChanChange_t9k.ID = "MonitorResetOnChanChange_t9k";
			this.chkMonitorResetOnChanChange_t9k.LabelWidthFactor = 0.7;
			this.chkMonitorResetOnChanChange_t9k.Name = "chkMonitorResetOnChanChange_t9k";
			this.chkMonitorResetOnChanChange_t9k.NavigatorStream = 0;
			this.chkMonitorResetOnChanChange_t9k.Value = System.Convert.ToInt16(0);
			//cboMonitorStatePowerUp_t9k
			this.cboMonitorStatePowerUp_t9k.AllowDrop = true;
			this.cboMonitorStatePowerUp_t9k.BackColor = System.Drawing.SystemColors.Control;
			this.cboMonitorStatePowerUp_t9k.Caption = "MonitorStatePowerUp_t9k";
			resources.ApplyResources(this.cboMonitorStatePowerUp_t9k, "cboMonitorStatePowerUp_t9k");
			this.cboMonitorStatePowerUp_t9k.ID = "MonitorStatePowerUp_t9k";
			this.cboMonitorStatePowerUp_t9k.LabelWidthFactor = 0.7;
			this.cboMonitorStatePowerUp_t9k.Name = "cboMonitorStatePowerUp_t9k";
			this.cboMonitorStatePowerUp_t9k.NavigatorStream = 0;
			//fldFrame1
			this.fldFrame1.Controls.Add(this.txtBusyTailTime_t9k);
			resources.ApplyResources(this.fldFrame1, "fldFrame1");
			this.fldFrame1.Name = "fldFrame1";
			this.fldFrame1.TabStop = false;
			//txtBusyTailTime_t9k
			this.txtBusyTailTime_t9k.BackColor = System.Drawing.SystemColors.Control;
			this.txtBusyTailTime_t9k.Caption = "BusyTailTime_t9k";
			resources.ApplyResources(this.txtBusyTailTime_t9k, "txtBusyTailTime_t9k");
			this.txtBusyTailTime_t9k.ID = "BusyTailTime_t9k";
			this.txtBusyTailTime_t9k.LabelWidthFactor = 0.7;
			this.txtBusyTailTime_t9k.Name = "txtBusyTailTime_t9k";
			this.txtBusyTailTime_t9k.NavigatorStream = 0;
			this.txtBusyTailTime_t9k.ReadOnly = false;
			//usrctlRxMonitor
			this.Controls.Add(this.fldFrame2);
			this.Controls.Add(this.fldFrame1);
			this.Name = "usrctlRxMonitor";
			resources.ApplyResources(this, "$this");
			this.Controls.SetChildIndex(this.fldFrame1, 0);
			this.Controls.SetChildIndex(this.fldFrame2, 0);
			this.fldFrame2.ResumeLayout(false);
			this.fldFrame1.ResumeLayout(false);
			this.ResumeLayout(false);

		}
		private fldFrame fldFrame2;
		private fldCheckboxField chkMonitorResetOnChanChange_t9k;
		private fldComboField cboMonitorStatePowerUp_t9k;
		private fldFrame fldFrame1;
		private fldTextField txtBusyTailTime_t9k;
	}

}
