using Microsoft.VisualBasic;

namespace UI
{

	[global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
	internal partial class usrctlStatusLists : XPAUserControlBase
	{

		// Required by the Component Designer
		private System.ComponentModel.IContainer components;

		// NOTE: The following procedure is required by the Component Designer
		// It can be modified using the Component Designer.  
		// Do not modify it using the code editor.
		[System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
		[System.Diagnostics.DebuggerStepThrough()]
		private void InitializeComponent()
		{
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlStatusLists));
			fldFrame1 = new fldFrame();
			grdStatusLists = new fldGridField();
			fldFrame2 = new fldFrame();
			grdStatusIDs = new fldGridField();
			currentStatusListNavigator = new fldPageNavigator();
			TableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
			SplitContainer1 = new System.Windows.Forms.SplitContainer();
			DSDBM_GLOBAL_STATUS_LIST_SORT_BY_ID = new fldCheckboxField();
			fldFrame1.SuspendLayout();
			fldFrame2.SuspendLayout();
			TableLayoutPanel1.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)SplitContainer1).BeginInit();
			SplitContainer1.Panel1.SuspendLayout();
			SplitContainer1.Panel2.SuspendLayout();
			SplitContainer1.SuspendLayout();
			SuspendLayout();
			//
			//fldFrame1
			//
			resources.ApplyResources(fldFrame1, "fldFrame1");
			fldFrame1.Controls.Add(grdStatusLists);
			fldFrame1.Name = "fldFrame1";
			fldFrame1.TabStop = false;
			//
			//grdStatusLists
			//
			grdStatusLists.AllowUserToDeleteRows = true;
			grdStatusLists.BackColor = System.Drawing.SystemColors.Control;
			grdStatusLists.ButtonAdd = false;
			grdStatusLists.ButtonDelete = false;
			grdStatusLists.ButtonRepeat = false;
			resources.ApplyResources(grdStatusLists, "grdStatusLists");
			grdStatusLists.Fields = "|DSDBM_STATUS_LIST_VFIELD_LABEL|0|Text|0|0" + Constants.vbCrLf + "|DSDBM_STATUSLIST_SET_SUBLIST_SIZE|1100|Text|0|0";
			grdStatusLists.ID = "StatusLists";
			grdStatusLists.Name = "grdStatusLists";
			//
			//fldFrame2
			//
			resources.ApplyResources(fldFrame2, "fldFrame2");
			fldFrame2.Controls.Add(grdStatusIDs);
			fldFrame2.Name = "fldFrame2";
			fldFrame2.TabStop = false;
			//
			//grdStatusIDs
			//
			grdStatusIDs.AllowUserToDeleteRows = true;
			grdStatusIDs.BackColor = System.Drawing.SystemColors.Control;
			grdStatusIDs.ButtonAdd = true;
			grdStatusIDs.ButtonDelete = true;
			grdStatusIDs.ButtonRepeat = false;
			resources.ApplyResources(grdStatusIDs, "grdStatusIDs");
			grdStatusIDs.Fields = resources.GetString("grdStatusIDs.Fields");
			grdStatusIDs.ID = "StatusIDs";
			grdStatusIDs.Name = "grdStatusIDs";
			grdStatusIDs.ParentGrid = grdStatusLists;
			//
			//currentStatusListNavigator
			//
			currentStatusListNavigator.BackColor = System.Drawing.SystemColors.Control;
			currentStatusListNavigator.ButtonAdd = true;
			currentStatusListNavigator.ButtonDelete = true;
			currentStatusListNavigator.ButtonRepeat = false;
			currentStatusListNavigator.Cursor = System.Windows.Forms.Cursors.Default;
			resources.ApplyResources(currentStatusListNavigator, "currentStatusListNavigator");
			currentStatusListNavigator.GridControl = grdStatusLists;
			currentStatusListNavigator.GridID = "StatusLists";
			currentStatusListNavigator.GuideUIID = "DSDBM_STATUS_LIST_VFIELD_LABEL";
			currentStatusListNavigator.Name = "currentStatusListNavigator";
			currentStatusListNavigator.NavigatorStream = 1;
			currentStatusListNavigator.PositionStorageUIID = "DSDBM_CURRENT_STATUSLIST_SET_RECORD";
			//
			//TableLayoutPanel1
			//
			resources.ApplyResources(TableLayoutPanel1, "TableLayoutPanel1");
			TableLayoutPanel1.Controls.Add(SplitContainer1, 0, 1);
			TableLayoutPanel1.Controls.Add(currentStatusListNavigator, 0, 2);
			TableLayoutPanel1.Controls.Add(DSDBM_GLOBAL_STATUS_LIST_SORT_BY_ID, 0, 0);
			TableLayoutPanel1.Name = "TableLayoutPanel1";
			//
			//SplitContainer1
			//
			resources.ApplyResources(SplitContainer1, "SplitContainer1");
			SplitContainer1.Name = "SplitContainer1";
			//
			//SplitContainer1.Panel1
			//
			SplitContainer1.Panel1.Controls.Add(fldFrame1);
			//
			//SplitContainer1.Panel2
			//
			SplitContainer1.Panel2.Controls.Add(fldFrame2);
			SplitContainer1.TabStop = false;
			//
			//DSDBM_GLOBAL_STATUS_LIST_SORT_BY_ID
			//
			DSDBM_GLOBAL_STATUS_LIST_SORT_BY_ID.AllowDrop = true;
			resources.ApplyResources(DSDBM_GLOBAL_STATUS_LIST_SORT_BY_ID, "DSDBM_GLOBAL_STATUS_LIST_SORT_BY_ID");
			DSDBM_GLOBAL_STATUS_LIST_SORT_BY_ID.BackColor = System.Drawing.SystemColors.Control;
			DSDBM_GLOBAL_STATUS_LIST_SORT_BY_ID.Caption = "Sort Status List by ID";
			DSDBM_GLOBAL_STATUS_LIST_SORT_BY_ID.ID = "DSDBM_GLOBAL_STATUS_LIST_SORT_BY_ID";
			DSDBM_GLOBAL_STATUS_LIST_SORT_BY_ID.LabelWidthFactor = 0.75;
			DSDBM_GLOBAL_STATUS_LIST_SORT_BY_ID.Name = "DSDBM_GLOBAL_STATUS_LIST_SORT_BY_ID";
			DSDBM_GLOBAL_STATUS_LIST_SORT_BY_ID.NavigatorStream = 0;
			DSDBM_GLOBAL_STATUS_LIST_SORT_BY_ID.Value = 0;
			//
			//usrctlStatusLists
			//
			Controls.Add(TableLayoutPanel1);
			Name = "usrctlStatusLists";
			resources.ApplyResources(this, "$this");
			Controls.SetChildIndex(TableLayoutPanel1, 0);
			fldFrame1.ResumeLayout(false);
			fldFrame2.ResumeLayout(false);
			TableLayoutPanel1.ResumeLayout(false);
			SplitContainer1.Panel1.ResumeLayout(false);
			SplitContainer1.Panel2.ResumeLayout(false);
			((System.ComponentModel.ISupportInitialize)SplitContainer1).EndInit();
			SplitContainer1.ResumeLayout(false);
			ResumeLayout(false);
		}

		private fldFrame fldFrame1;

		private fldGridField grdStatusLists;

		private fldFrame fldFrame2;

		private fldGridField grdStatusIDs;

		private fldPageNavigator currentStatusListNavigator;
		internal System.Windows.Forms.SplitContainer SplitContainer1;
		internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel1;
		private fldCheckboxField DSDBM_GLOBAL_STATUS_LIST_SORT_BY_ID;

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
	}
}
