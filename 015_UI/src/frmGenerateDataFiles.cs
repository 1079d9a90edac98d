using System;
using System.Windows.Forms;
using TerminalSupportSoftwareResources.Properties;

namespace UI
{
    /// <summary>
    /// Saves a data file for each radio of the fleet spreadsheet, named by its serial number, in
    /// a folder the user picks.
    /// </summary>
    public partial class frmGenerateDataFiles : Form
    {
        private Itransformer _transformer;

        public frmGenerateDataFiles()
        {
            Load += frmGenerateDataFiles_Load;
            FormExtensions.CommonInitialiseForm(this);
        }

        public void Initialize(Itransformer transformer)
        {
            _transformer = transformer;
        }

        private void frmGenerateDataFiles_Load(object sender, EventArgs e)
        {
            using (var folder = new FolderBrowserDialog { Description = Resources.SelectAnEmptyFolderToSaveFiles })
            {
                if (folder.ShowDialog(this) == DialogResult.OK)
                {
                    DialogResult = _transformer.SaveFile(folder.SelectedPath, string.Empty, string.Empty, string.Empty, true, true)
                        ? DialogResult.OK : DialogResult.Abort;
                }
                else
                {
                    DialogResult = DialogResult.Cancel;
                }
            }
        }
    }
}
