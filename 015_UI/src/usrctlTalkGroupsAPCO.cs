using System.Diagnostics;
using System.Windows.Forms;

namespace UI
{
    /// <summary>
    /// The APCO talkgroups page: the talkgroup sets and their talkgroups (grids TalkgroupSets and
    /// TalkGroups) with the encryption key and failsoft fields that the tier's talkgroup validation checks.
    /// </summary>
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    internal class usrctlTalkGroupsAPCO : XPAUserControlBase
    {
        [DebuggerNonUserCode()]
        public usrctlTalkGroupsAPCO()
        {
            InitializeComponent();
        }

        //UserControl overrides dispose to clean up the component list.
        [DebuggerNonUserCode()]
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

        private System.ComponentModel.IContainer components;
        private fldGridField grdTalkgroupSets;
        private fldFrame fraTalkgroupSets;
        private fldGridField grdTalkGroups;
        private fldFrame fraTalkgroups;
        private fldPageNavigator fldPageNavigator1;

        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            this.grdTalkgroupSets = new fldGridField();
            this.fraTalkgroupSets = new fldFrame();
            this.grdTalkGroups = new fldGridField();
            this.fraTalkgroups = new fldFrame();
            this.fldPageNavigator1 = new fldPageNavigator();
            this.fraTalkgroupSets.SuspendLayout();
            this.fraTalkgroups.SuspendLayout();
            this.SuspendLayout();
            // 
            // grdTalkgroupSets
            // 
            this.grdTalkgroupSets.AllowUserToDeleteRows = true;
            this.grdTalkgroupSets.ButtonAdd = true;
            this.grdTalkgroupSets.ButtonDelete = true;
            this.grdTalkgroupSets.ButtonRepeat = false;
            this.grdTalkgroupSets.Fields = "|DSDBM_TALKGROUP_SET_VFIELD_LABEL|0|Text|0|";
            this.grdTalkgroupSets.ID = "TalkgroupSets";
            this.grdTalkgroupSets.Location = new System.Drawing.Point(8, 18);
            this.grdTalkgroupSets.Name = "grdTalkgroupSets";
            this.grdTalkgroupSets.Size = new System.Drawing.Size(390, 120);
            // 
            // fraTalkgroupSets
            // 
            this.fraTalkgroupSets.Controls.Add(this.grdTalkgroupSets);
            this.fraTalkgroupSets.Location = new System.Drawing.Point(8, 76);
            this.fraTalkgroupSets.Name = "fraTalkgroupSets";
            this.fraTalkgroupSets.Size = new System.Drawing.Size(406, 154);
            this.fraTalkgroupSets.TabStop = false;
            this.fraTalkgroupSets.Text = "Talkgroup sets";
            // 
            // grdTalkGroups
            // 
            this.grdTalkGroups.AllowUserToDeleteRows = true;
            this.grdTalkGroups.ButtonAdd = true;
            this.grdTalkGroups.ButtonDelete = true;
            this.grdTalkGroups.ButtonRepeat = false;
            this.grdTalkGroups.Fields = "|DSDBM_VIRTUAL_TALKGROUP_ID|1400|Text|0|\r\n|DSDBM_VIRTUAL_TALKGROUP_ID_HEX|1400|Text|0|\r\n|DSDBM_VIRTUAL_TALKGROUP_LABEL|1800|Text|0|\r\n|DSDBM_TALKGROUP_VFIELD_ENCR_KEY|1400|ID Tracker|0|\r\n|DSDBM_VIRTUAL_TG_FAILSOFT_ZONE|1400|ID Tracker|0|\r\n|DSDBM_VIRTUAL_TG_FAILSOFT_CHANNEL|0|ID Tracker|0|";
            this.grdTalkGroups.ID = "TalkGroups";
            this.grdTalkGroups.Location = new System.Drawing.Point(8, 18);
            this.grdTalkGroups.Name = "grdTalkGroups";
            this.grdTalkGroups.Size = new System.Drawing.Size(390, 220);
            // 
            // fraTalkgroups
            // 
            this.fraTalkgroups.Controls.Add(this.grdTalkGroups);
            this.fraTalkgroups.Location = new System.Drawing.Point(8, 238);
            this.fraTalkgroups.Name = "fraTalkgroups";
            this.fraTalkgroups.Size = new System.Drawing.Size(406, 254);
            this.fraTalkgroups.TabStop = false;
            this.fraTalkgroups.Text = "Talkgroups";
            // 
            // fldPageNavigator1
            // 
            this.fldPageNavigator1.ButtonAdd = true;
            this.fldPageNavigator1.ButtonDelete = true;
            this.fldPageNavigator1.ButtonRepeat = false;
            this.fldPageNavigator1.GridControl = this.grdTalkgroupSets;
            this.fldPageNavigator1.GridID = "TalkgroupSets";
            this.fldPageNavigator1.GuideUIID = "DSDBM_TALKGROUP_SET_VFIELD_LABEL";
            this.fldPageNavigator1.Location = new System.Drawing.Point(8, 6);
            this.fldPageNavigator1.Name = "fldPageNavigator1";
            this.fldPageNavigator1.NavigatorStream = 1;
            this.fldPageNavigator1.NumberRecords = 0;
            this.fldPageNavigator1.Position = 0;
            this.fldPageNavigator1.PositionStorageUIID = "DSDBM_CURRENT_TALKGROUP_SET_RECORD";
            this.fldPageNavigator1.Size = new System.Drawing.Size(840, 64);
            this.fldPageNavigator1.SubNavigator = "";
            // 
            // usrctlTalkGroupsAPCO
            // 
            this.Controls.Add(this.fraTalkgroupSets);
            this.Controls.Add(this.fraTalkgroups);
            this.Controls.Add(this.fldPageNavigator1);
            this.AutoScroll = true;
            this.Name = "usrctlTalkGroupsAPCO";
            this.Size = new System.Drawing.Size(848, 500);
            this.Controls.SetChildIndex(this.fraTalkgroupSets, 0);
            this.Controls.SetChildIndex(this.fraTalkgroups, 0);
            this.Controls.SetChildIndex(this.fldPageNavigator1, 0);
            this.fraTalkgroups.ResumeLayout(false);
            this.fraTalkgroupSets.ResumeLayout(false);
            this.ResumeLayout(false);
        }
    }
}
