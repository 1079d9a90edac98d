using Microsoft.VisualBasic.CompilerServices;

namespace UI
{
    [DesignerGenerated()]
    class usrctlRoles : XPAUserControlBase
    {

        // Required by the Windows Form Designer
        private System.ComponentModel.IContainer components;

        [System.Diagnostics.DebuggerNonUserCode()]
        public usrctlRoles()
        {
            InitializeComponent();
        }

        // NOTE: The following procedure is required by the Windows Form Designer
        // It can be modified using the Windows Form Designer.  
        // Do not modify it using the code editor.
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

        [System.Diagnostics.DebuggerStepThrough(), System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(usrctlRoles));
            this._addressBookLabelsGrid = new fldGridField();
            this.SuspendLayout();
            // 
            // _addressBookLabelsGrid
            // 
            this._addressBookLabelsGrid.AllowUserToDeleteRows = true;
            this._addressBookLabelsGrid.BackColor = System.Drawing.SystemColors.Control;
            this._addressBookLabelsGrid.ButtonAdd = true;
            this._addressBookLabelsGrid.ButtonDelete = true;
            this._addressBookLabelsGrid.ButtonRepeat = false;
            resources.ApplyResources(this._addressBookLabelsGrid, "_addressBookLabelsGrid");
            this._addressBookLabelsGrid.Fields = "|DSDBM_ADDRESS_BOOK_ROLE_LABEL_VIRTUAL|0  |Text|0|-1";
            this._addressBookLabelsGrid.ID = "AddressBookRoles";
            this._addressBookLabelsGrid.Name = "_addressBookLabelsGrid";
            this._addressBookLabelsGrid.ShowFind = true;
            // 
            // usrctlRoles
            // 
            this.Controls.Add(this._addressBookLabelsGrid);
            this.Name = "usrctlRoles";
            resources.ApplyResources(this, "$this");
            this.Controls.SetChildIndex(this._addressBookLabelsGrid, 0);
            this.ResumeLayout(false);

        }

        private fldGridField _addressBookLabelsGrid;
    }

}
