#define CODE_ANALYSIS
using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Garteno.DataSchema;
using System.Diagnostics.CodeAnalysis;

namespace UI
{
	[global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
	internal class usrctlMPTStatusMsg : UI.XPAUserControlBase
	{
		private System.ComponentModel.IContainer components;
		private fldPageNavigator fldPageNavigator1;
		private fldGridField grdMPTStatusMsg;
		private fldCheckboxField DSDBM_MPT_DESP_QUEUE_REQUESTS_TREATED_AS_STATUS;

		[DebuggerNonUserCode()]
		public usrctlMPTStatusMsg() : base()
		{
			InitializeComponent();
		}

		//UserControl overrides dispose to clean up the component list.
		[DebuggerNonUserCode()]
		protected override void Dispose(bool disposing)
		{
			try {
				if (disposing && (components != null)) {
					components.Dispose();
				}
			} finally {
				base.Dispose(disposing);
			}
		}

		[DebuggerStepThrough()]
		[SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
		private void InitializeComponent()
		{
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlMPTStatusMsg));
			this.fldPageNavigator1 = new fldPageNavigator();
			this.grdMPTStatusMsg = new fldGridField();
			this.DSDBM_MPT_DESP_QUEUE_REQUESTS_TREATED_AS_STATUS = new fldCheckboxField();
			this.SuspendLayout();
			//
			//fldPageNavigator1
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
			this.fldPageNavigator1.NumberRecords = 0;
			this.fldPageNavigator1.Name = "fldPageNavigator1";
			this.fldPageNavigator1.NavigatorStream = 1;
			this.fldPageNavigator1.Position = 0;
			this.fldPageNavigator1.PositionStorageUIID = "DSDBM_CURRENT_MPT_NETWORK_ID";
			this.fldPageNavigator1.SubNavigator = "";
			//
			//grdMPTStatusMsg
			//
			this.grdMPTStatusMsg.AllowUserToDeleteRows = true;
			resources.ApplyResources(this.grdMPTStatusMsg, "grdMPTStatusMsg");
			this.grdMPTStatusMsg.BackColor = System.Drawing.SystemColors.Control;
			this.grdMPTStatusMsg.ButtonAdd = true;
			this.grdMPTStatusMsg.ButtonDelete = true;
			this.grdMPTStatusMsg.ButtonRepeat = false;
			this.grdMPTStatusMsg.Fields = "|DSDBM_MPT_STATUS_IDTRACKER|1000  |ID Tracker|0||DSDBM_MPT_STATUS_MSG|0|Text|0|";
			this.grdMPTStatusMsg.ID = "grdMPTStatusMsg";
			this.grdMPTStatusMsg.Name = "grdMPTStatusMsg";
			//
			//DSDBM_MPT_DESP_QUEUE_REQUESTS_TREATED_AS_STATUS
			//
			this.DSDBM_MPT_DESP_QUEUE_REQUESTS_TREATED_AS_STATUS.AllowDrop = true;
			resources.ApplyResources(this.DSDBM_MPT_DESP_QUEUE_REQUESTS_TREATED_AS_STATUS, "DSDBM_MPT_DESP_QUEUE_REQUESTS_TREATED_AS_STATUS");
			this.DSDBM_MPT_DESP_QUEUE_REQUESTS_TREATED_AS_STATUS.BackColor = System.Drawing.SystemColors.Control;
			this.DSDBM_MPT_DESP_QUEUE_REQUESTS_TREATED_AS_STATUS.Caption = "DSDBM_MPT_DESP_QUEUE_REQUESTS_TREATED_AS_STATUS";
			this.DSDBM_MPT_DESP_QUEUE_REQUESTS_TREATED_AS_STATUS.ID = "DSDBM_MPT_DESP_QUEUE_REQUESTS_TREATED_AS_STATUS";
			this.DSDBM_MPT_DESP_QUEUE_REQUESTS_TREATED_AS_STATUS.LabelWidthFactor = 0.9;
			this.DSDBM_MPT_DESP_QUEUE_REQUESTS_TREATED_AS_STATUS.Name = "DSDBM_MPT_DESP_QUEUE_REQUESTS_TREATED_AS_STATUS";
			this.DSDBM_MPT_DESP_QUEUE_REQUESTS_TREATED_AS_STATUS.NavigatorStream = 1;
			this.DSDBM_MPT_DESP_QUEUE_REQUESTS_TREATED_AS_STATUS.Value = System.Convert.ToInt16(0);
			//
			//usrctlMPTStatusMsg
			//
			this.Controls.Add(this.fldPageNavigator1);
			this.Controls.Add(this.grdMPTStatusMsg);
			this.Controls.Add(this.DSDBM_MPT_DESP_QUEUE_REQUESTS_TREATED_AS_STATUS);
			this.Name = "usrctlMPTStatusMsg";
			resources.ApplyResources(this, "$this");
			this.Controls.SetChildIndex(this.DSDBM_MPT_DESP_QUEUE_REQUESTS_TREATED_AS_STATUS, 0);
			this.Controls.SetChildIndex(this.grdMPTStatusMsg, 0);
			this.Controls.SetChildIndex(this.fldPageNavigator1, 0);
			this.ResumeLayout(false);
		}
	}
}
