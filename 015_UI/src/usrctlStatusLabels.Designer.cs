using System;
namespace UI
{
	[global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
	internal class usrctlStatusLabels : UI.XPAUserControlBase
	{
		private System.ComponentModel.IContainer components;
		private fldFrame fldFrame1;
		private fldGridField fldGridField1;
		private fldCheckboxField fldCheckboxField1;
		private fldPageNavigator fldPageNavigator1;
		private fldFrame fldFrame2;
		private fldGridField fldGridField2;

		[System.Diagnostics.DebuggerNonUserCode()]
		public usrctlStatusLabels()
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
		[System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
		[System.Diagnostics.DebuggerStepThrough()]
		private void InitializeComponent()
		{
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlStatusLabels));
			this.fldFrame1 = new UI.fldFrame();
			this.fldGridField1 = new UI.fldGridField();
			this.fldCheckboxField1 = new UI.fldCheckboxField();
			this.fldPageNavigator1 = new UI.fldPageNavigator();
			this.fldFrame2 = new UI.fldFrame();
			this.fldGridField2 = new UI.fldGridField();
			this.fldFrame1.SuspendLayout();
			this.fldFrame2.SuspendLayout();
			this.SuspendLayout();
			// fldFrame1
			resources.ApplyResources(this.fldFrame1, "fldFrame1");
			this.fldFrame1.Controls.Add(this.fldGridField1);
			this.fldFrame1.Name = "fldFrame1";
			this.fldFrame1.TabStop = false;
			// fldGridField1
			this.fldGridField1.AllowUserToDeleteRows = true;
			resources.ApplyResources(this.fldGridField1, "fldGridField1");
			this.fldGridField1.BackColor = System.Drawing.SystemColors.Control;
			this.fldGridField1.ButtonAdd = true;
			this.fldGridField1.ButtonDelete = true;
			this.fldGridField1.ButtonRepeat = false;
			this.fldGridField1.Fields = "|DSDBM_HOME_STATUS_VALUE|1200  |ID Tracker|0||DSDBM_HOME_STATUS_LABEL|1200  |Te" + "xt|0|";
			this.fldGridField1.ID = "NonControlStatus";
			this.fldGridField1.Name = "fldGridField1";
			// fldCheckboxField1
			this.fldCheckboxField1.AllowDrop = true;
			resources.ApplyResources(this.fldCheckboxField1, "fldCheckboxField1");
			this.fldCheckboxField1.BackColor = System.Drawing.SystemColors.Control;
			this.fldCheckboxField1.Caption = "DSDBM_SELCALL_SHOW_ALL_STATUSES";
			this.fldCheckboxField1.ID = "DSDBM_SELCALL_SHOW_ALL_STATUSES";
			this.fldCheckboxField1.LabelWidthFactor = 0.9D;
			this.fldCheckboxField1.Name = "fldCheckboxField1";
			this.fldCheckboxField1.NavigatorStream = 1;
            this.fldCheckboxField1.Value = System.Convert.ToInt16((object)0);
			// fldPageNavigator1
			resources.ApplyResources(this.fldPageNavigator1, "fldPageNavigator1");
			this.fldPageNavigator1.BackColor = System.Drawing.SystemColors.Control;
			this.fldPageNavigator1.ButtonAdd = false;
			this.fldPageNavigator1.ButtonDelete = false;
			this.fldPageNavigator1.ButtonRepeat = false;
			this.fldPageNavigator1.Cursor = System.Windows.Forms.Cursors.Default;
			this.fldPageNavigator1.GridControl = null;
			this.fldPageNavigator1.GridID = null;
			this.fldPageNavigator1.GuideUIID = "SignalSystemId_t9k";
			this.fldPageNavigator1.NumberRecords = 0;
			this.fldPageNavigator1.Name = "fldPageNavigator1";
			this.fldPageNavigator1.NavigatorStream = 1;
			this.fldPageNavigator1.Position = 0;
			this.fldPageNavigator1.PositionStorageUIID = "CurrentSelcallNumber";
			this.fldPageNavigator1.SubNavigator = "";
			// fldFrame2
			resources.ApplyResources(this.fldFrame2, "fldFrame2");
			this.fldFrame2.Controls.Add(this.fldGridField2);
			this.fldFrame2.Name = "fldFrame2";
			this.fldFrame2.TabStop = false;
			// fldGridField2
			this.fldGridField2.AllowUserToDeleteRows = false;
			resources.ApplyResources(this.fldGridField2, "fldGridField2");
			this.fldGridField2.BackColor = System.Drawing.SystemColors.Control;
			this.fldGridField2.ButtonAdd = false;
			this.fldGridField2.ButtonDelete = false;
			this.fldGridField2.ButtonRepeat = false;
			this.fldGridField2.Fields = "|DSDBM_HOME_PROGIO_STATUS_VALUE|1200  |Text|-1||DSDBM_HOME_PROGIO_STATUS_LABEL" + "|0     |Text|0|";
			this.fldGridField2.ID = "DigOutStatusLabels";
			this.fldGridField2.Name = "fldGridField2";

			// usrctlStatusLabels
			this.Controls.Add(this.fldFrame2);
			this.Controls.Add(this.fldFrame1);
			this.Controls.Add(this.fldPageNavigator1);
			this.Controls.Add(this.fldCheckboxField1);
			this.Name = "usrctlStatusLabels";
			resources.ApplyResources(this, "$this");
			this.Controls.SetChildIndex(this.fldCheckboxField1, 0);
			this.Controls.SetChildIndex(this.fldPageNavigator1, 0);
			this.Controls.SetChildIndex(this.fldFrame1, 0);
			this.Controls.SetChildIndex(this.fldFrame2, 0);
			this.fldFrame1.ResumeLayout(false);
			this.fldFrame2.ResumeLayout(false);
			this.ResumeLayout(false);
		}
	}
}
