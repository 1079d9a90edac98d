namespace UI
{
    /// <summary>
    ///Converted User Control
    ///</summary>
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    internal class usrctlCchListsAPCO : UI.XPAUserControlBase
    {
        
        private global::System.ComponentModel.IContainer components;
        
        private global::UI.fldFrame fldFrame1;
        
        private global::UI.fldGridField grdControlChannelLists;
        
        private global::UI.fldFrame fldFrame2;
        
        private global::UI.fldGridField grdControlChannels;
        
        private global::UI.fldPageNavigator CurrentControlChannelListNavigator;
        
        internal global::System.Windows.Forms.TableLayoutPanel TableLayoutPanel1;
        
        //NOTE: The following procedure is required by the Windows Form Designer
        //It can be modified using the Windows Form Designer.
        //Do not modify it using the code editor.
        [global::System.Diagnostics.DebuggerNonUserCode()]
        public usrctlCchListsAPCO() : 
                base() {
            this.InitializeComponent();
        }
        
        //UserControl Overrides dispose to clean up the component list.
        [global::System.Diagnostics.DebuggerNonUserCode()]
        protected override void Dispose(bool disposing) {
            try {
                if ((disposing && (this.components != null))) {
                    this.components.Dispose();
                }
            }
            finally {
                base.Dispose(disposing);
            }
        }
        
        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        [global::System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent() {
            global::System.ComponentModel.ComponentResourceManager resources = new global::System.ComponentModel.ComponentResourceManager(typeof(usrctlCchListsAPCO));
            fldFrame1 = new global::UI.fldFrame();
            grdControlChannelLists = new global::UI.fldGridField();
            fldFrame2 = new global::UI.fldFrame();
            grdControlChannels = new global::UI.fldGridField();
            CurrentControlChannelListNavigator = new global::UI.fldPageNavigator();
            TableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
            fldFrame1.SuspendLayout();
            fldFrame2.SuspendLayout();
            TableLayoutPanel1.SuspendLayout();
            this.SuspendLayout();
            // 
            // fldFrame1
            // 
            resources.ApplyResources(fldFrame1, "fldFrame1");
            fldFrame1.Controls.Add(grdControlChannelLists);
            fldFrame1.Name = "fldFrame1";
            fldFrame1.TabStop = false;
            // 
            // grdControlChannelLists
            // 
            grdControlChannelLists.AllowUserToDeleteRows = true;
            grdControlChannelLists.BackColor = System.Drawing.SystemColors.Control;
            grdControlChannelLists.ButtonAdd = false;
            grdControlChannelLists.ButtonDelete = false;
            grdControlChannelLists.ButtonRepeat = false;
            resources.ApplyResources(grdControlChannelLists, "grdControlChannelLists");
            grdControlChannelLists.Fields = "|DSDBM_CONTROL_CHANNEL_LIST_VFIELD_LABEL|0     |Text|0|";
            grdControlChannelLists.ID = "ControlChannelLists";
            grdControlChannelLists.Name = "grdControlChannelLists";
            // 
            // fldFrame2
            // 
            resources.ApplyResources(fldFrame2, "fldFrame2");
            fldFrame2.Controls.Add(grdControlChannels);
            fldFrame2.Name = "fldFrame2";
            fldFrame2.TabStop = false;
            // 
            // grdControlChannels
            // 
            grdControlChannels.AllowUserToDeleteRows = true;
            grdControlChannels.BackColor = System.Drawing.SystemColors.Control;
            grdControlChannels.ButtonAdd = true;
            grdControlChannels.ButtonDelete = true;
            grdControlChannels.ButtonRepeat = false;
            resources.ApplyResources(grdControlChannels, "grdControlChannels");
            grdControlChannels.Fields = "|DSDBM_APCO_CC_CHANNEL_TYPE_UI|1500|Combo|0|1\r\n|DSDBM_APCO_CC_RX_FREQ_UI|1500|Text|0|1\r\n|DSDBM_APCO_CC_TX_FREQ_UI|1500|Text|0|1\r\n|DSDBM_APCO_CC_VFIELD" +
                "_LABEL|0|Text|0|1";
            grdControlChannels.ID = "TrkControlChannels9000";
            grdControlChannels.Name = "grdControlChannels";
            grdControlChannels.ParentGrid = grdControlChannelLists;
            // 
            // CurrentControlChannelListNavigator
            // 
            resources.ApplyResources(CurrentControlChannelListNavigator, "CurrentControlChannelListNavigator");
            CurrentControlChannelListNavigator.BackColor = System.Drawing.SystemColors.Control;
            CurrentControlChannelListNavigator.ButtonAdd = true;
            CurrentControlChannelListNavigator.ButtonDelete = true;
            CurrentControlChannelListNavigator.ButtonRepeat = false;
            CurrentControlChannelListNavigator.Cursor = System.Windows.Forms.Cursors.Default;
            CurrentControlChannelListNavigator.GridControl = grdControlChannelLists;
            CurrentControlChannelListNavigator.GridID = "ControlChannelLists";
            CurrentControlChannelListNavigator.GuideUIID = "DSDBM_CONTROL_CHANNEL_LIST_VFIELD_LABEL";
            CurrentControlChannelListNavigator.Name = "CurrentControlChannelListNavigator";
            CurrentControlChannelListNavigator.NavigatorStream = ((short)(1));
            CurrentControlChannelListNavigator.PositionStorageUIID = "DSDBM_CURRENT_CONTROL_CHANNEL_LIST_RECORD";
            // 
            // TableLayoutPanel1
            // 
            resources.ApplyResources(TableLayoutPanel1, "TableLayoutPanel1");
            TableLayoutPanel1.Controls.Add(fldFrame1, 0, 0);
            TableLayoutPanel1.Controls.Add(fldFrame2, 1, 0);
            TableLayoutPanel1.Name = "TableLayoutPanel1";
            // 
            // usrctlCchListsAPCO
            // 
            this.Controls.Add(this.CurrentControlChannelListNavigator);
            this.Controls.Add(TableLayoutPanel1);
            this.Name = "usrctlCchListsAPCO";
            resources.ApplyResources(this, "$this");
            this.Controls.SetChildIndex(this.TableLayoutPanel1, 0);
            this.Controls.SetChildIndex(this.CurrentControlChannelListNavigator, 0);
            fldFrame1.ResumeLayout(false);
            fldFrame2.ResumeLayout(false);
            TableLayoutPanel1.ResumeLayout(false);
            this.ResumeLayout(false);
        }
    }
}
