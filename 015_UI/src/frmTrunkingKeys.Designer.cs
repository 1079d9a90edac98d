using Microsoft.VisualBasic.CompilerServices;
using System.ComponentModel;
using System.Diagnostics;
using System.Data;
using System.Windows.Forms;
using System;
using System.Drawing;
using TerminalSupportSoftwareResources.Properties;

namespace UI
{
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    internal class frmTrunkingKeys : System.Windows.Forms.Form
    {
        private System.ComponentModel.IContainer components;

        //Form overrides dispose to clean up the component list.
        [DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            try
            {
                if (disposing && components != null)
                    components.Dispose();
            }
            finally
            {
                base.Dispose(disposing);
            }
        }

        //NOTE: The following procedure is required by the Windows Form Designer
        //It can be modified using the Windows Form Designer.  
        //Do not modify it using the code editor.
        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmTrunkingKeys));
            this.cmdRefresh = new System.Windows.Forms.Button();
            this.lblInfo = new System.Windows.Forms.Label();
            this.dgvKeys = new System.Windows.Forms.DataGridView();
            this.fraRadioUnitIdRestriction = new UI.fldFrame();
            this.dgvUnitIdRestrictions = new System.Windows.Forms.DataGridView();
            this.fraTalkgroupIdRestriction = new UI.fldFrame();
            this.dgvTalkgroupIdRestrictions = new System.Windows.Forms.DataGridView();
            ((System.ComponentModel.ISupportInitialize)(this.dgvKeys)).BeginInit();
            this.fraRadioUnitIdRestriction.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvUnitIdRestrictions)).BeginInit();
            this.fraTalkgroupIdRestriction.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvTalkgroupIdRestrictions)).BeginInit();
            this.SuspendLayout();
            // 
            // cmdRefresh
            // 
            resources.ApplyResources(this.cmdRefresh, "cmdRefresh");
            this.cmdRefresh.Name = "cmdRefresh";
            this.cmdRefresh.UseVisualStyleBackColor = true;
            this.cmdRefresh.Click += new System.EventHandler(this.RefreshKeyList);
            // 
            // lblInfo
            // 
            resources.ApplyResources(this.lblInfo, "lblInfo");
            this.lblInfo.ForeColor = System.Drawing.Color.Red;
            this.lblInfo.Name = "lblInfo";
            // 
            // dgvKeys
            // 
            this.dgvKeys.AllowUserToAddRows = false;
            this.dgvKeys.AllowUserToDeleteRows = false;
            this.dgvKeys.AllowUserToResizeRows = false;
            resources.ApplyResources(this.dgvKeys, "dgvKeys");
            this.dgvKeys.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells;
            this.dgvKeys.BackgroundColor = System.Drawing.Color.White;
            this.dgvKeys.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.dgvKeys.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvKeys.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically;
            this.dgvKeys.MultiSelect = false;
            this.dgvKeys.Name = "dgvKeys";
            this.dgvKeys.RowHeadersVisible = false;
            this.dgvKeys.SelectionChanged += new System.EventHandler(this.PopulateRestrictionLists);
            // 
            // fraRadioUnitIdRestriction
            // 
            resources.ApplyResources(this.fraRadioUnitIdRestriction, "fraRadioUnitIdRestriction");
            this.fraRadioUnitIdRestriction.Controls.Add(this.dgvUnitIdRestrictions);
            this.fraRadioUnitIdRestriction.Name = "fraRadioUnitIdRestriction";
            this.fraRadioUnitIdRestriction.TabStop = false;
            // 
            // dgvUnitIdRestrictions
            // 
            this.dgvUnitIdRestrictions.AllowUserToAddRows = false;
            this.dgvUnitIdRestrictions.AllowUserToDeleteRows = false;
            this.dgvUnitIdRestrictions.AllowUserToResizeRows = false;
            this.dgvUnitIdRestrictions.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells;
            this.dgvUnitIdRestrictions.BackgroundColor = System.Drawing.Color.White;
            this.dgvUnitIdRestrictions.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable;
            this.dgvUnitIdRestrictions.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvUnitIdRestrictions.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically;
            resources.ApplyResources(this.dgvUnitIdRestrictions, "dgvUnitIdRestrictions");
            this.dgvUnitIdRestrictions.MultiSelect = false;
            this.dgvUnitIdRestrictions.Name = "dgvUnitIdRestrictions";
            this.dgvUnitIdRestrictions.RowHeadersVisible = false;
            // 
            // fraTalkgroupIdRestriction
            // 
            resources.ApplyResources(this.fraTalkgroupIdRestriction, "fraTalkgroupIdRestriction");
            this.fraTalkgroupIdRestriction.Controls.Add(this.dgvTalkgroupIdRestrictions);
            this.fraTalkgroupIdRestriction.Name = "fraTalkgroupIdRestriction";
            this.fraTalkgroupIdRestriction.TabStop = false;
            // 
            // dgvTalkgroupIdRestrictions
            // 
            this.dgvTalkgroupIdRestrictions.AllowUserToAddRows = false;
            this.dgvTalkgroupIdRestrictions.AllowUserToDeleteRows = false;
            this.dgvTalkgroupIdRestrictions.AllowUserToResizeRows = false;
            this.dgvTalkgroupIdRestrictions.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells;
            this.dgvTalkgroupIdRestrictions.BackgroundColor = System.Drawing.Color.White;
            this.dgvTalkgroupIdRestrictions.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable;
            this.dgvTalkgroupIdRestrictions.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvTalkgroupIdRestrictions.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically;
            resources.ApplyResources(this.dgvTalkgroupIdRestrictions, "dgvTalkgroupIdRestrictions");
            this.dgvTalkgroupIdRestrictions.MultiSelect = false;
            this.dgvTalkgroupIdRestrictions.Name = "dgvTalkgroupIdRestrictions";
            this.dgvTalkgroupIdRestrictions.RowHeadersVisible = false;
            // 
            // frmTrunkingKeys
            // 
            resources.ApplyResources(this, "$this");
            this.Controls.Add(this.dgvKeys);
            this.Controls.Add(this.lblInfo);
            this.Controls.Add(this.fraRadioUnitIdRestriction);
            this.Controls.Add(this.fraTalkgroupIdRestriction);
            this.Controls.Add(this.cmdRefresh);
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmTrunkingKeys";
            this.Load += new System.EventHandler(this.RefreshKeyList);
            ((System.ComponentModel.ISupportInitialize)(this.dgvKeys)).EndInit();
            this.fraRadioUnitIdRestriction.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgvUnitIdRestrictions)).EndInit();
            this.fraTalkgroupIdRestriction.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgvTalkgroupIdRestrictions)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

        }
        internal System.Windows.Forms.Button cmdRefresh;
        public fldFrame fraRadioUnitIdRestriction;
        public fldFrame fraTalkgroupIdRestriction;
        internal System.Windows.Forms.Label lblInfo;
        internal System.Windows.Forms.DataGridView dgvUnitIdRestrictions;
        internal System.Windows.Forms.DataGridView dgvTalkgroupIdRestrictions;
        internal System.Windows.Forms.DataGridView dgvKeys;

        public frmTrunkingKeys()
        {
            this.InitializeComponent();
            this.CommonInitialiseForm();
        }

        private void RefreshKeyList(object sender, System.EventArgs e)
        {
            Cursor.Current = Cursors.WaitCursor;
            PopulateKeyList();
            Cursor.Current = Cursors.Default;
        }

        private void PopulateKeyList()
        {
            DataTable keyList = modProjectGlobals.TransformerInterface.GetConnectedTrunkingKeysInformation();
            if (keyList == null)
            {
                // That should never happen, but if it did we would then be attempting to use the UI as if it had
                //  keys connected, which would create all sorts of inconsistencies. Close the dialog if that happens.
                Close();
            }
            else
            {
                this.dgvKeys.DataSource = keyList;
                foreach (DataGridViewColumn column in this.dgvKeys.Columns)
                {
                    column.SortMode = DataGridViewColumnSortMode.NotSortable;
                }

                // Clear the current contents of the restriction datagrids to ensure that none will remain
                //  displayed in the case that all trunking keys are disconnected after first entering
                //  the editor.
                PopulateRestrictionLists(null, null);

                if (modProjectGlobals.TransformerInterface.HaveDuplicateKeysBeenDetected())
                {
                    // A restart of the app is required to access RDP no matter what keys are connected
                    this.lblInfo.Text = Resources.YouMustRestartAppToUseTrunkingKeys;
                }
                else if (modProjectGlobals.TransformerInterface.IsLockedOutTrunkingKeyAttached())
                {
                    // The locked out text only needs to be displayed if there are no duplicate keys
                    //  connected
                    this.lblInfo.Text = Resources.ThereAreOneOrMoreLockedOutKeysConnected;
                }
                else
                {
                    this.lblInfo.Text = String.Empty;
                }

                for (int i = 0; i <= this.dgvKeys.Rows.Count - 1; i++)
                {
                    if (this.dgvKeys.Rows[i].Cells[Resources.KeyName].Value.Equals(Resources.CorruptKey))
                    {
                        this.dgvKeys.Rows[i].DefaultCellStyle.ForeColor = System.Drawing.Color.Red;
                        this.dgvKeys.Rows[i].DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Red;
                        this.dgvKeys.Rows[i].DefaultCellStyle.BackColor = System.Drawing.Color.LightGray;
                        foreach (DataGridViewColumn column in this.dgvKeys.Columns)
                        {
                            if (column.Name != Resources.KeyName)
                            {
                                this.dgvKeys.Rows[i].Cells[column.Name].Value = string.Empty;
                            }
                        }
                        continue;
                    }

                    this.dgvKeys.Rows[i].Cells[Resources.Expired].Style.ForeColor =
                        this.dgvKeys.Rows[i].Cells[Resources.Expired].Value.Equals(Resources.Yes) ?
                        System.Drawing.Color.Red : System.Drawing.Color.Black;

                    // Make value red for remaining core copies if the key can only be used a limited number of times
                    //  and 10 copies... or less remain. Should be no more than 10, but being on the safe side.
                    if (!this.dgvKeys.Rows[i].Cells[Resources.MaximumPrograms].Value.Equals(Resources.Unlimited))
                    {
                        this.dgvKeys.Rows[i].Cells[Resources.RemainingPrograms].Style.ForeColor =
                            !this.dgvKeys.Rows[i].Cells[Resources.MaximumPrograms].Value.Equals(Resources.Blank) &&
                            (
                                Convert.ToInt32(this.dgvKeys.Rows[i].Cells[Resources.RemainingPrograms].Value) > 10 ||
                                Convert.ToInt32(this.dgvKeys.Rows[i].Cells[Resources.MaximumPrograms].Value) <= 0
                            ) ?
                            Color.Black : Color.Red;
                    }
                }
            }
        }

        private void PopulateRestrictionLists(object sender, System.EventArgs e)
        {
            this.dgvTalkgroupIdRestrictions.DataSource = null;
            this.dgvUnitIdRestrictions.DataSource = null;

            if (this.dgvKeys.CurrentRow != null)
            {
                string idStr = this.dgvKeys.CurrentRow.Cells[Resources.Serial].Value.ToString();
                long id = 0;

                if (!string.IsNullOrEmpty(idStr) &&
                    Int64.TryParse(idStr, out id))
                {
                    this.dgvTalkgroupIdRestrictions.DataSource = modProjectGlobals.TransformerInterface.GetTrunkingKeyRestrictions(id, "DSDBM_TALKGROUP_ID");
                    this.dgvUnitIdRestrictions.DataSource = modProjectGlobals.TransformerInterface.GetTrunkingKeyRestrictions(id, "DSDBM_NETWORK_APCO_UNIT_ID");
                }
            }
        }
    }
}
