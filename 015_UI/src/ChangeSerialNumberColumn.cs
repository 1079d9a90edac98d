/*
 * A fixed-size dialog with a column combo box docked at the top and an OK and Cancel panel docked
 * at the bottom. A caller calls Initialise to fill the box from the fleet and preselect its
 * current serial number column, shows the dialog, and reads SelectedColumn once it returns OK.
 */
using System.Windows.Forms;
using Types;

namespace UI
{
    /// <summary>
    /// Picks the spreadsheet column that holds the radios' serial numbers.
    /// </summary>
    internal class ChangeSerialNumberColumn : Form
    {
        private readonly SpreadSheetColumnComboBox _columnComboBox = new SpreadSheetColumnComboBox { Dock = DockStyle.Top };

        public ChangeSerialNumberColumn()
        {
            var okButton = new Button { Text = TerminalSupportSoftwareResources.Properties.Resources.OK, DialogResult = DialogResult.OK, Dock = DockStyle.Right };
            var cancelButton = new Button { Text = TerminalSupportSoftwareResources.Properties.Resources.Cancel, DialogResult = DialogResult.Cancel, Dock = DockStyle.Right };
            var buttons = new Panel { Dock = DockStyle.Bottom, Height = 28 };
            buttons.Controls.Add(okButton);
            buttons.Controls.Add(cancelButton);
            Controls.Add(_columnComboBox);
            Controls.Add(buttons);
            // Enter presses OK and Escape presses Cancel, and each button's DialogResult closes
            // the dialog with that result.
            AcceptButton = okButton;
            CancelButton = cancelButton;
            ClientSize = new System.Drawing.Size(360, 90);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            StartPosition = FormStartPosition.CenterParent;
            FormExtensions.CommonInitialiseForm(this);
        }

        public void Initialise(IFleetPro fleetPro)
        {
            _columnComboBox.Initialise(fleetPro);
            // This comes after the box is filled so that the fleet's current column can be matched
            // and selected.
            _columnComboBox.SelectedValue = fleetPro.SerialNumberColumn;
        }

        public string SelectedColumn
        {
            get { return _columnComboBox.SelectedValue; }
        }
    }
}
