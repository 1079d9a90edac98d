#define CODE_ANALYSIS

namespace UI
{
    using System.Diagnostics.CodeAnalysis;

    [Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    class usrctlCallLists : XPAUserControlBase
    {
        System.ComponentModel.IContainer components;

        [System.Diagnostics.DebuggerNonUserCode()]
        public usrctlCallLists() : base()
        {
            InitializeComponent();
        }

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


        private fldFrame fldFrame1;
        private fldGridField grdCallLists;
        private fldFrame fldFrame2;
        private fldGridField grdCallIDs;
        private fldPageNavigator CurrentCallListNavigator;
        internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel1;
        [SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        [System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlCallLists));
            this.fldFrame1 = new fldFrame();
            this.grdCallLists = new fldGridField();
            this.fldFrame2 = new fldFrame();
            this.grdCallIDs = new fldGridField();
            this.CurrentCallListNavigator = new fldPageNavigator();
            this.TableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
            this.fldFrame1.SuspendLayout();
            this.fldFrame2.SuspendLayout();
            this.TableLayoutPanel1.SuspendLayout();
            this.SuspendLayout();
            // 
            // fldFrame1
            // 
            resources.ApplyResources(this.fldFrame1, "fldFrame1");
            this.fldFrame1.Controls.Add(this.grdCallLists);
            this.fldFrame1.Name = "fldFrame1";
            this.fldFrame1.TabStop = false;
            // 
            // grdCallLists
            // 
            this.grdCallLists.AllowUserToDeleteRows = true;
            this.grdCallLists.BackColor = System.Drawing.SystemColors.Control;
            this.grdCallLists.ButtonAdd = false;
            this.grdCallLists.ButtonDelete = false;
            this.grdCallLists.ButtonRepeat = false;
            resources.ApplyResources(this.grdCallLists, "grdCallLists");
            this.grdCallLists.Fields = "|DSDBM_CALL_LIST_VFIELD_LABEL|0     |Text|0|";
            this.grdCallLists.ID = "CallLists";
            this.grdCallLists.Name = "grdCallLists";
            // 
            // fldFrame2
            // 
            resources.ApplyResources(this.fldFrame2, "fldFrame2");
            this.fldFrame2.Controls.Add(this.grdCallIDs);
            this.fldFrame2.Name = "fldFrame2";
            this.fldFrame2.TabStop = false;
            // 
            // grdCallIDs
            // 
            this.grdCallIDs.AllowUserToDeleteRows = true;
            this.grdCallIDs.BackColor = System.Drawing.SystemColors.Control;
            this.grdCallIDs.ButtonAdd = true;
            this.grdCallIDs.ButtonDelete = true;
            this.grdCallIDs.ButtonRepeat = false;
            resources.ApplyResources(this.grdCallIDs, "grdCallIDs");
            this.grdCallIDs.Fields = "|DSDBM_VIRTUAL_CALL_ID|1500  |Text|0||DSDBM_VIRTUAL_CALLID_LABEL|0     |Text|0|";
            this.grdCallIDs.ID = "CallIDs";
            this.grdCallIDs.Name = "grdCallIDs";
            this.grdCallIDs.ParentGrid = this.grdCallLists;
            // 
            // CurrentCallListNavigator
            // 
            resources.ApplyResources(this.CurrentCallListNavigator, "CurrentCallListNavigator");
            this.CurrentCallListNavigator.BackColor = System.Drawing.SystemColors.Control;
            this.CurrentCallListNavigator.ButtonAdd = true;
            this.CurrentCallListNavigator.ButtonDelete = true;
            this.CurrentCallListNavigator.ButtonRepeat = false;
            this.CurrentCallListNavigator.Cursor = System.Windows.Forms.Cursors.Default;
            this.CurrentCallListNavigator.GridControl = this.grdCallLists;
            this.CurrentCallListNavigator.GridID = "CallLists";
            this.CurrentCallListNavigator.GuideUIID = "DSDBM_CALL_LIST_VFIELD_LABEL";
            this.CurrentCallListNavigator.Name = "CurrentCallListNavigator";
            this.CurrentCallListNavigator.NavigatorStream = 1;
            this.CurrentCallListNavigator.PositionStorageUIID = "DSDBM_CURRENT_CALLLIST_SET_RECORD";
            // 
            // TableLayoutPanel1
            // 
            resources.ApplyResources(this.TableLayoutPanel1, "TableLayoutPanel1");
            this.TableLayoutPanel1.Controls.Add(this.fldFrame1, 0, 0);
            this.TableLayoutPanel1.Controls.Add(this.fldFrame2, 1, 0);
            this.TableLayoutPanel1.Name = "TableLayoutPanel1";
            // 
            // usrctlCallLists
            // 
            this.Controls.Add(this.CurrentCallListNavigator);
            this.Controls.Add(this.TableLayoutPanel1);
            this.Name = "usrctlCallLists";
            resources.ApplyResources(this, "$this");
            this.Controls.SetChildIndex(this.TableLayoutPanel1, 0);
            this.Controls.SetChildIndex(this.CurrentCallListNavigator, 0);
            this.fldFrame1.ResumeLayout(false);
            this.fldFrame2.ResumeLayout(false);
            this.TableLayoutPanel1.ResumeLayout(false);
            this.ResumeLayout(false);

        }
    }
}
