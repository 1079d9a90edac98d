/*
 * Builds a modal picker in code: a line naming the existing devices, a prompt, and a list of the
 * configuration's devices, all written by Describe. OK stores the chosen device's network id in
 * SelectedNTID and clears Cancelled. Cancel or closing the window leaves Cancelled true and
 * SelectedNTID at 0.
 */
using System.Linq;
using System.Windows.Forms;
using Garteno.ComponentModel;
using Garteno.UpgradeApplication.UserInterface.Facade;
using Resources = UpgradeApplicationResources.Properties.Resources;

namespace Garteno.UpgradeApplication.UserInterface
{
    /// <summary>
    /// Asks which row of the configuration the connected radio is to become, showing the radios
    /// the last report found.
    /// </summary>
    public class SelectDevice : Form
    {
        private readonly ListBox _listBoxDevices;

        public SelectDevice(BindingListView<MultiDeviceConfigBindingSource> existingDevices,
                            BindingListView<MultiDeviceConfigBindingSource> configurationDevices)
        {
            Cancelled = true;
            Text = Resources.SelectDeviceTitle;
            FormBorderStyle = FormBorderStyle.FixedDialog;
            StartPosition = FormStartPosition.CenterParent;
            MinimizeBox = false;
            MaximizeBox = false;
            ClientSize = new System.Drawing.Size(360, 220);

            // The descriptions are joined with a comma and a space, so two devices give "A, B";
            // with no devices nothing is put into the placeholder.
            var existing = string.Join(", ", existingDevices.Select(d => Describe(d)).ToArray());
            var labelExisting = new Label { Text = string.Format(Resources.SelectDeviceExisting, existing), Left = 12, Top = 12, Width = 336 };
            var labelPrompt = new Label { Text = Resources.SelectDevicePrompt, Left = 12, Top = 36, Width = 336 };
            _listBoxDevices = new ListBox { Left = 12, Top = 60, Width = 336, Height = 110 };
            foreach (var device in configurationDevices)
            {
                _listBoxDevices.Items.Add(new Item { Device = device });
            }
            // Selecting the first row lets OK work without a click; with an empty list nothing is
            // selected and OK has no effect.
            if (_listBoxDevices.Items.Count > 0)
            {
                _listBoxDevices.SelectedIndex = 0;
            }
            var ok = new Button { Text = Resources.Ok, Left = 192, Top = 182 };
            ok.Click += (s, e) =>
            {
                // OK carries no DialogResult of its own, so with no selection the click, or Enter
                // through AcceptButton, leaves the dialog open.
                if (_listBoxDevices.SelectedItem != null)
                {
                    SelectedNTID = ((Item) _listBoxDevices.SelectedItem).Device.NetworkId;
                    Cancelled = false;
                    DialogResult = DialogResult.OK;
                }
            };
            var cancel = new Button { Text = Resources.Cancel, DialogResult = DialogResult.Cancel, Left = 273, Top = 182 };
            Controls.AddRange(new Control[] { labelExisting, labelPrompt, _listBoxDevices, ok, cancel });
            AcceptButton = ok;
            CancelButton = cancel;
        }

        public bool Cancelled { get; private set; }

        public int SelectedNTID { get; private set; }

        private static string Describe(MultiDeviceConfigBindingSource device)
        {
            // For example, a device whose type maps to X, named North, with network id 5 reads "X
            // North (NTID 5)".
            return string.Format("{0} {1} (NTID {2})", MultiDeviceConfigBindingSource.DeviceTypesDictionary[device.DeviceType], device.Name, device.NetworkId);
        }

        private class Item
        {
            public MultiDeviceConfigBindingSource Device { get; set; }

            /// <summary>
            /// The list box shows each entry through ToString, so this wrapper gives it the same
            /// text as the existing-devices line while keeping the device for the OK handler.
            /// </summary>
            public override string ToString()
            {
                return Describe(Device);
            }
        }
    }
}
