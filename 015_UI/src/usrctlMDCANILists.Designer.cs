namespace UI
{
    [Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    internal class usrctlMDCANILists : XPAUserControlBase
    {
        private System.ComponentModel.IContainer components;
        private fldFrame fldFrame1;
        private fldGridField grdANILists;
        private fldFrame fldFrame2;
        private fldGridField grdANIIDs;
        private fldPageNavigator CurrentANIListNavigator;
        internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel1;

        [System.Diagnostics.DebuggerNonUserCode()]
        public usrctlMDCANILists()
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlMDCANILists));
            fldFrame1 = new fldFrame();
            grdANILists = new fldGridField();
            fldFrame2 = new fldFrame();
            grdANIIDs = new fldGridField();
            CurrentANIListNavigator = new fldPageNavigator();
            TableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
            fldFrame1.SuspendLayout();
            fldFrame2.SuspendLayout();
            TableLayoutPanel1.SuspendLayout();
            SuspendLayout();
            // 
            // fldFrame1
            // 
            resources.ApplyResources(fldFrame1, "fldFrame1");
            fldFrame1.Controls.Add(grdANILists);
            fldFrame1.Name = "fldFrame1";
            fldFrame1.TabStop = false;
            // 
            // grdANILists
            // 
            grdANILists.AllowUserToDeleteRows = true;
            resources.ApplyResources(grdANILists, "grdANILists");
            grdANILists.BackColor = System.Drawing.SystemColors.Control;
            grdANILists.ButtonAdd = false;
            grdANILists.ButtonDelete = false;
            grdANILists.ButtonRepeat = false;
            grdANILists.Fields = "|DSDBM_MDC_ANI_LIST_VFIELD_LABEL|0     |Text|0|00";
            grdANILists.ID = "ANILists";
            grdANILists.Name = "grdANILists";
            // 
            // fldFrame2
            // 
            resources.ApplyResources(fldFrame2, "fldFrame2");
            fldFrame2.Controls.Add(grdANIIDs);
            fldFrame2.Name = "fldFrame2";
            fldFrame2.TabStop = false;
            // 
            // grdANIIDs
            // 
            grdANIIDs.AllowUserToDeleteRows = true;
            resources.ApplyResources(grdANIIDs, "grdANIIDs");
            grdANIIDs.BackColor = System.Drawing.SystemColors.Control;
            grdANIIDs.ButtonAdd = true;
            grdANIIDs.ButtonDelete = true;
            grdANIIDs.ButtonRepeat = false;
            grdANIIDs.Fields = "|DSDBM_MDC_VIRTUAL_ANI_ID_HEX|1500  |Text|0|0" + Microsoft.VisualBasic.Strings.ChrW(13) + Microsoft.VisualBasic.Strings.ChrW(10) + "|DSDBM_MDC_VIRTUAL_ANIID_LABEL|0     |Text|0|0";
            grdANIIDs.ID = "ANIIDs";
            grdANIIDs.Name = "grdANIIDs";
            grdANIIDs.ParentGrid = grdANILists;
            // 
            // CurrentANIListNavigator
            // 
            resources.ApplyResources(CurrentANIListNavigator, "CurrentANIListNavigator");
            CurrentANIListNavigator.BackColor = System.Drawing.SystemColors.Control;
            CurrentANIListNavigator.ButtonAdd = true;
            CurrentANIListNavigator.ButtonDelete = true;
            CurrentANIListNavigator.ButtonRepeat = false;
            CurrentANIListNavigator.Cursor = System.Windows.Forms.Cursors.Default;
            CurrentANIListNavigator.GridControl = grdANILists;
            CurrentANIListNavigator.GridID = "ANILists";
            CurrentANIListNavigator.GuideUIID = "DSDBM_MDC_ANI_LIST_SET_ID";
            CurrentANIListNavigator.NumberRecords = 0;
            CurrentANIListNavigator.Name = "CurrentANIListNavigator";
            CurrentANIListNavigator.NavigatorStream = 1;
            CurrentANIListNavigator.Position = 0;
            CurrentANIListNavigator.PositionStorageUIID = "DSDBM_CURRENT_MDC_ANILIST_SET_ID";
            CurrentANIListNavigator.SubNavigator = "";
            // 
            // TableLayoutPanel1
            // 
            resources.ApplyResources(TableLayoutPanel1, "TableLayoutPanel1");
            TableLayoutPanel1.Controls.Add(fldFrame1, 0, 0);
            TableLayoutPanel1.Controls.Add(fldFrame2, 1, 0);
            TableLayoutPanel1.Name = "TableLayoutPanel1";
            // 
            // usrctlMDCANILists
            // 
            Controls.Add(TableLayoutPanel1);
            Controls.Add(CurrentANIListNavigator);
            Name = "usrctlMDCANILists";
            resources.ApplyResources(this, "$this");
            Controls.SetChildIndex(CurrentANIListNavigator, 0);
            Controls.SetChildIndex(TableLayoutPanel1, 0);
            fldFrame1.ResumeLayout(false);
            fldFrame2.ResumeLayout(false);
            TableLayoutPanel1.ResumeLayout(false);
            ResumeLayout(false);
        }
    }
}
