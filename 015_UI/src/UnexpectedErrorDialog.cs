/*
 * Shows an error message next to the system error icon, with a read-only details box that appears
 * only while the details checkbox is checked; callers set both texts through two string
 * properties.
 */
namespace UI
{
    using System.Drawing;
    using System.Windows.Forms;
    using Microsoft.VisualBasic.CompilerServices;

    [DesignerGenerated]
    public partial class UnexpectedErrorDialog : Form
    {
        public UnexpectedErrorDialog()
            : base()
        {
            InitializeComponent();

            // The icon is taken from the system error icon when the dialog is built, not from the
            // designer resources.
            _errorIcon.Image = SystemIcons.Error.ToBitmap();

            // The binding ties the details box's Visible to the checkbox's Checked in both
            // directions, so toggling the checkbox shows or hides the details with no event
            // handler.
            _infoBox.DataBindings.Add(new Binding("Visible", _toggleDetails, "Checked"));

            FormExtensions.CommonInitialiseForm(this);
        }

        public string ErrorMessage
        {
            get { return _message.Text; }
            set { _message.Text = value; }
        }

        public string DetailedInformation
        {
            get { return _infoBox.Text; }
            set { _infoBox.Text = value; }
        }

        private void InfoBoxKeyDown(object sender, KeyEventArgs e)
        {
            // provide select all from ctrl+A key shortcut
            if (e.Control == true && e.KeyCode == Keys.A)
            {
                _infoBox.SelectAll();
            }
        }
    }
}
