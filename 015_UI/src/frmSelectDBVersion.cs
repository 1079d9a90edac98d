/*
 * Dialog for picking one database version from the strings passed in. OK stores the selected
 * string in Version and closes with OK; Cancel closes with Cancel and leaves Version unchanged.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

namespace UI
{
	public partial class frmSelectDBVersion
	{
        public frmSelectDBVersion(IEnumerable<string> versions)
        {
            InitializeComponent();
            // ToList reads the sequence once, so the list does not change if the source changes
            // later.
            cboVersion.DataSource = versions.ToList();
            btnOK.Text = TerminalSupportSoftwareResources.Properties.Resources.OK;
            btnCancel.Text = TerminalSupportSoftwareResources.Properties.Resources.Cancel;
            this.Text = TerminalSupportSoftwareResources.Properties.Resources.SelectDatabaseVersion;
            lblVersion.Text = TerminalSupportSoftwareResources.Properties.Resources.Version;
            UI.FormExtensions.CommonInitialiseForm(this);
        }

        public string Version {get; set;}

        private void btnOK_Click(Object sender, EventArgs e)
        {
		    Version = cboVersion.SelectedItem.ToString();
		    this.DialogResult = DialogResult.OK;
	    }

	    private void btnCancel_Click(Object sender, EventArgs e)
        {
		    this.DialogResult = DialogResult.Cancel;
	    }
	}
}
