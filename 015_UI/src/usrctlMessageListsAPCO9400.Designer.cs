#define CODE_ANALYSIS

using Microsoft.VisualBasic;
using System.Diagnostics;
using System.Drawing;
using System.Windows.Forms;
using Garteno.DataSchema;
using XpaCore;

using Garteno.Utilities;

namespace UI
{
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    internal class usrctlMessageListsAPCO9400 : XPAUserControlBase
    {
        [System.Diagnostics.DebuggerNonUserCode()]
        public usrctlMessageListsAPCO9400()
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

        //Required by the Windows Form Designer
        private System.ComponentModel.IContainer components;

        //NOTE: The following procedure is required by the Window Form Designer. DO NOT modify it using the code editor.
        [System.Diagnostics.DebuggerStepThrough(), System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlMessageListsAPCO9400));
            fldFrame1 = new fldFrame();
            grdMessageLists = new fldGridField();
            fldFrame2 = new fldFrame();
            grdMessageIDs = new fldGridField();
            currentMessageListNavigator = new fldPageNavigator();
            TableLayoutPanel1 = new TableLayoutPanel();
            DSDBM_GLOBAL_MESSAGE_LIST_SORT_BY_ID = new fldCheckboxField();
            fldFrame1.SuspendLayout();
            fldFrame2.SuspendLayout();
            TableLayoutPanel1.SuspendLayout();
            SuspendLayout();
            // 
            // fldFrame1
            // 
            fldFrame1.Controls.Add(grdMessageLists);
            resources.ApplyResources(fldFrame1, "fldFrame1");
            fldFrame1.Name = "fldFrame1";
            fldFrame1.TabStop = false;
            // 
            // grdMessageLists
            // 
            grdMessageLists.AllowUserToDeleteRows = true;
            grdMessageLists.BackColor = SystemColors.Control;
            grdMessageLists.ButtonAdd = false;
            grdMessageLists.ButtonDelete = false;
            grdMessageLists.ButtonRepeat = false;
            resources.ApplyResources(grdMessageLists, "grdMessageLists");
            grdMessageLists.Fields = "|DSDBM_APCO_MESSAGE_LIST_VFIELD_LABEL|0     |Text|0|";
            grdMessageLists.ID = "MessageLists";
            grdMessageLists.Name = "grdMessageLists";
            // 
            // fldFrame2
            // 
            resources.ApplyResources(fldFrame2, "fldFrame2");
            fldFrame2.Controls.Add(grdMessageIDs);
            fldFrame2.Name = "fldFrame2";
            fldFrame2.TabStop = false;
            // 
            // grdMessageIDs
            // 
            grdMessageIDs.AllowUserToDeleteRows = true;
            grdMessageIDs.BackColor = SystemColors.Control;
            grdMessageIDs.ButtonAdd = true;
            grdMessageIDs.ButtonDelete = true;
            grdMessageIDs.ButtonRepeat = false;
            resources.ApplyResources(grdMessageIDs, "grdMessageIDs");
            grdMessageIDs.Fields = "|DSDBM_APCO_VIRTUAL_MESSAGE_ID|1500  |Text|0||DSDBM_APCO_VIRTUAL_MESSAGEID_" + "LABEL|0     |Text|0|";
            grdMessageIDs.ID = "MessageIDs";
            grdMessageIDs.Name = "grdMessageIDs";
            grdMessageIDs.ParentGrid = grdMessageLists;
            // 
            // currentMessageListNavigator
            // 
            currentMessageListNavigator.BackColor = SystemColors.Control;
            currentMessageListNavigator.ButtonAdd = true;
            currentMessageListNavigator.ButtonDelete = true;
            currentMessageListNavigator.ButtonRepeat = false;
            TableLayoutPanel1.SetColumnSpan(currentMessageListNavigator, 2);
            currentMessageListNavigator.Cursor = Cursors.Default;
            resources.ApplyResources(currentMessageListNavigator, "currentMessageListNavigator");
            currentMessageListNavigator.GridControl = grdMessageLists;
            currentMessageListNavigator.GridID = "MessageLists";
            currentMessageListNavigator.GuideUIID = "DSDBM_APCO_MESSAGE_LIST_VFIELD_LABEL";
            currentMessageListNavigator.Name = "currentMessageListNavigator";
            currentMessageListNavigator.NavigatorStream = 1;
            currentMessageListNavigator.PositionStorageUIID = "DSDBM_APCO_CURRENT_MESSAGELIST_SE" + "T_RECORD";
            // 
            // TableLayoutPanel1
            // 
            resources.ApplyResources(TableLayoutPanel1, "TableLayoutPanel1");
            TableLayoutPanel1.Controls.Add(fldFrame1, 0, 1);
            TableLayoutPanel1.Controls.Add(currentMessageListNavigator, 0, 2);
            TableLayoutPanel1.Controls.Add(fldFrame2, 1, 1);
            TableLayoutPanel1.Controls.Add(DSDBM_GLOBAL_MESSAGE_LIST_SORT_BY_ID, 0, 0);
            TableLayoutPanel1.Name = "TableLayoutPanel1";
            // 
            // DSDBM_GLOBAL_MESSAGE_LIST_SORT_BY_ID
            // 
            DSDBM_GLOBAL_MESSAGE_LIST_SORT_BY_ID.AllowDrop = true;
            resources.ApplyResources(DSDBM_GLOBAL_MESSAGE_LIST_SORT_BY_ID, "DSDBM_GLOBAL_MESSAGE_LIST_SORT_BY_ID");
            DSDBM_GLOBAL_MESSAGE_LIST_SORT_BY_ID.BackColor = SystemColors.Control;
            DSDBM_GLOBAL_MESSAGE_LIST_SORT_BY_ID.Caption = "Sort Message List by ID";
            TableLayoutPanel1.SetColumnSpan(DSDBM_GLOBAL_MESSAGE_LIST_SORT_BY_ID, 2);
            DSDBM_GLOBAL_MESSAGE_LIST_SORT_BY_ID.ID = "DSDBM_GLOBAL_MESSAGE_LIST_SORT_BY_ID";
            DSDBM_GLOBAL_MESSAGE_LIST_SORT_BY_ID.LabelWidthFactor = 0.75d;
            DSDBM_GLOBAL_MESSAGE_LIST_SORT_BY_ID.Name = "DSDBM_GLOBAL_MESSAGE_LIST_SORT_BY_ID";
            DSDBM_GLOBAL_MESSAGE_LIST_SORT_BY_ID.NavigatorStream = 0;
            DSDBM_GLOBAL_MESSAGE_LIST_SORT_BY_ID.Value = 0;
            // 
            // usrctlMessageListsAPCO9400
            // 
            Controls.Add(TableLayoutPanel1);
            Name = "usrctlMessageListsAPCO9400";
            resources.ApplyResources(this, "$this");
            Controls.SetChildIndex(TableLayoutPanel1, 0);
            fldFrame1.ResumeLayout(false);
            fldFrame2.ResumeLayout(false);
            TableLayoutPanel1.ResumeLayout(false);
            ResumeLayout(false);

        }

        private fldPageNavigator currentMessageListNavigator;
        internal TableLayoutPanel TableLayoutPanel1;
        private fldGridField grdMessageLists;
        private fldFrame fldFrame1;
        private fldGridField grdMessageIDs;
        private fldFrame fldFrame2;
        private fldCheckboxField DSDBM_GLOBAL_MESSAGE_LIST_SORT_BY_ID;
    }
}
