using System.Drawing;
using System.Windows.Forms;

namespace UI
{
    /// <summary>
    /// Shows the printed report (the XML file with its style sheet) in a browser, and prints it
    /// when asked to.
    /// </summary>
    public partial class frmEmbeddedIE : Form
    {
        public enum enumNextBrowerAction
        {
            none,
            print
        }

        private readonly WebBrowser _browser = new WebBrowser { Dock = DockStyle.Fill };

        public frmEmbeddedIE()
        {
            Controls.Add(_browser);
            ClientSize = new Size(900, 700);
            _browser.DocumentCompleted += Browser_DocumentCompleted;
            FormExtensions.CommonInitialiseForm(this);
        }

        /// <summary>
        /// What follows once the report is shown.
        /// </summary>
        public enumNextBrowerAction NextBrowserAction { get; set; }

        public void BrowseTo(string fileName)
        {
            _browser.Navigate(fileName);
            if (!Visible)
            {
                Show();
            }
        }

        private void Browser_DocumentCompleted(object sender, WebBrowserDocumentCompletedEventArgs e)
        {
            if (NextBrowserAction == enumNextBrowerAction.print)
            {
                NextBrowserAction = enumNextBrowerAction.none;
                _browser.ShowPrintDialog();
            }
        }
    }
}
