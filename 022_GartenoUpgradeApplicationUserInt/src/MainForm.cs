/*
 * Main window of a desktop tool that uploads firmware or archive files to a device over a serial
 * port, reads and erases the device's configuration items, and locks or unlocks its read/write
 * protection. The form does no device work itself: buttons, menus and file drops call Begin
 * methods on the injected facade, and the facade answers through events whose handlers pass their
 * UI work through CheckInvoke. Start and finish events switch the input controls between busy and
 * idle, which also gates drag-and-drop and the erase button. Port, baud rate, force-replace,
 * advanced view and language choices are kept in application settings and restored when the form
 * is built.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Globalization;
using System.IO;
using System.IO.Ports;
using System.Linq;
using System.Reflection;
using System.Text;
using System.Threading;
using System.Windows.Forms;
using Garteno.Protocols.UpgradeApplication;
using Garteno.Protocols.UpgradeApplication.Packets.Fields;
using Garteno.UpgradeApplication.UserInterface.Facade;
using Garteno.UpgradeApplication.UserInterface.Facade.State;
using Garteno.UpgradeApplication.UserInterface.Properties;
using Garteno.Utilities;
using Resources = UpgradeApplicationResources.Properties.Resources;

namespace Garteno.UpgradeApplication.UserInterface
{
    public class MainForm : Form
    {
        /// <summary>
        /// Used twice: as the open-file dialog filter, and as plain text that MainForm_DragEnter
        /// searches for a dropped file's lower-cased extension. A file named "x.S1" gives ".s1",
        /// which is found here, so every extension accepted on drop must appear in lower case in
        /// this string.
        /// </summary>
        private const string _fileExtensionFilter = @"srec files or archive (*.Srec, *.S1, *.S2, *.S3, *.zip, *.ttfp)|*.Srec;*.S1;*.S2;*.S3;*.srec;*.s1;*.s2;*.s3;*.zip;*.ttfp";

        /// <summary>
        /// Fills the baud-rate list and is also the whitelist checked in
        /// ComboBoxBaudRate_Validating; "Auto" goes to the facade as text like the numeric entries.
        /// </summary>
        private string[] _baudRates = { "Auto", "19200", "115200", "460800" };

        /// <summary>
        /// Set as the first step of Dispose; CheckInvoke and HandleException test it so that facade
        /// events arriving during teardown do no UI work.
        /// </summary>
        private bool _disposing;

        /// <summary>
        /// True only while PopulatePorts refills the port list, so
        /// ComboBoxPort_SelectedValueChanged ignores the selections the combo box makes on its own
        /// during rebinding and does not overwrite the saved port.
        /// </summary>
        private bool _bindingPorts;
        /// <summary>
        /// Stays null on Unix, where InitialiseForm skips creating it;
        /// MenuDeviceConfigurationAdvanced_Click creates it on demand when null or already
        /// disposed.
        /// </summary>
        private DeviceConfiguration _deviceConfigurationForm;
        /// <summary>
        /// Owned by this form: Dispose disposes it and sets the field to null.
        /// </summary>
        private IUpgradeApplicationFacade _upgradeFacade;

        private IContainer components;
        private TableLayoutPanel tableLayoutPanel1;
        private Button _buttonReportConfiguration;
        private Button _buttonEraseConfiguration;
        private Button _buttonUpgrade;
        private Label _labelBaudRate;
        private Label _labelPort;
        private ComboBox _comboBoxBaudRate;
        private ComboBox _comboBoxPort;
        private ProgressBar progressBar1;
        private Label _labelProgress;
        private Label label1;
        private CheckBox _checkBoxUnprotected;
        private GroupBox _groupBoxConfiguration;
        private TableLayoutPanel tableLayoutPanel2;
        private DataGridView _dataGridViewConfig;
        private TextBox _textBoxCurrentUpgrade;
        private StatusStrip _statusStrip;
        private BindingSource configBindingSourceBindingSource;
        private MenuStrip _menuStrip;
        private ToolStripMenuItem _helpToolStripMenuItem;
        private ToolStripStatusLabel _toolStripStatusLabelStatus;
        private ToolStripStatusLabel _toolStripStatusLabelBaudRate;
        private ToolStripStatusLabel toolStripStatusLabel1;
        private ToolStripMenuItem _menuDeviceConfiguration;
        private ToolStripMenuItem fileToolStripMenuItem;
        private ToolStripMenuItem exitToolStripMenuItem;
        private HelpProvider _helpProvider;
        private ToolStripMenuItem _lockTerminalToolStripMenuItem;
        private ToolStripSeparator _toolStripSeparatorDeviceConfig;
        private ToolStripMenuItem _configAdvancedToolStripMenuItem;
        private Panel panel1;
        private Label _labelReadWriteProtection;
        private Button _buttonSaveDetails;
        private Label _labelReadWriteProtectionState;
        private ToolStripMenuItem _unlockTerminalToolStripMenuItem;
        private BindingSource _commPortBindingSource;
        private ToolStripMenuItem toolsToolStripMenuItem;
        private ToolStripMenuItem selectLocaleToolStripMenuItem;
        private ToolStripMenuItem englishUnitedStatesToolStripMenuItem;
        private ToolStripMenuItem spanishToolStripMenuItem;
        private ToolStripMenuItem frenchToolStripMenuItem;
        private ToolStripMenuItem portugeseBrazilToolStripMenuItem;
        private ToolStripMenuItem _readingKeysMenuItem;
        private ToolStripMenuItem _viewToolStripMenuItem;
        private ToolStripMenuItem _viewAdvancedToolStripMenuItem;
        private CheckBox _checkBoxForceReplace;
        private DataGridViewTextBoxColumn typeDataGridViewTextBoxColumn;
        private DataGridViewTextBoxColumn dataGridViewTextBoxColumn1;
        private DataGridViewTextBoxColumn statusTextBoxColumn;
        private DataGridViewTextBoxColumn targetHardwareDataGridViewTextBoxColumn;
        private DataGridViewTextBoxColumn nTIDDataGridViewTextBoxColumn;
        private DataGridViewTextBoxColumn operationModeDataGridViewTextBoxColumn;

        /// <summary>
        /// Constructor.
        /// </summary>
        internal MainForm(IUpgradeApplicationFacade upgradeFacade, string language)
        {
            _upgradeFacade = upgradeFacade;

            // The saved port is handed to the facade before any control exists, so the facade has
            // a port even if the combo box selection never changes.
            _upgradeFacade.CurrentCommPort = Settings.Default.ComPort;
            // Each handler below sends its UI work through CheckInvoke, so it works whichever
            // thread the facade raises the event on.
            _upgradeFacade.StartNonInterruptibleAction += UpgradeApp_StartNonInterruptableAction;
            _upgradeFacade.FinishNonInterruptibleAction += UpgradeApp_FinishNonInterruptableAction;
            _upgradeFacade.UploadProgressUpdate += UploadProgressEventHandler;
            _upgradeFacade.ReportConfigurationResult += UpgradeApp_ReportConfigurationResult;
            _upgradeFacade.PowerCycleRequired += UpgradeApp_PowerCycleRequired;
            _upgradeFacade.BaudRateChanged += UpgradeApp_BaudRateChanged;
            _upgradeFacade.ReportSkippedComponents += UpgradeApp_ReportSkippedComponents;
            _upgradeFacade.ConfirmUpgrade += UpgradeApp_ConfirmUpgrade;
            _upgradeFacade.ExceptionOccurred += UpgradeFacade_ExceptionOccured;
            _upgradeFacade.PasswordRequired += UpgradeFacade_PasswordRequired;

            // The culture must be set before InitialiseForm, because InitializeComponent loads
            // every localized text through the current UI culture; set later, the form would show
            // the previous language.
            SetupLanguage(language);
            InitialiseForm();
            // Runs after InitialiseForm because the language menu items exist only once
            // InitializeComponent has created them.
            UpdateLanguageCheckboxStates();
            Icon = Resources.GartenoIcon;
        }

        private void InitialiseForm()
        {
            // Creates the controls and wires their event handlers, so the assignments further down
            // already raise TextChanged and CheckedChanged.
            InitializeComponent();
            // Under Mono a combo box takes the items of its data source only once it has a binding
            // context, which it otherwise gets when shown: too late for the saved port to be chosen.
            _comboBoxPort.BindingContext = BindingContext;

            if (Environment.OSVersion.Platform != PlatformID.Unix)
            {
                // Unix systems have a problem that mean that the os will not return once an attempt to connect to a serial port fails
                // (eg. device not plugged in).  This behaviour happens in unix but not windows, so I shall not support device configuration
                // on unix systems.

                _deviceConfigurationForm = new DeviceConfiguration(_upgradeFacade, GetHelpFilePath());
                // These menus are switched on only here; on Unix they keep the state the form
                // resources give them, and the advanced item still works because its handler
                // creates the configuration form on demand.
                _menuDeviceConfiguration.Enabled = true;
                _configAdvancedToolStripMenuItem.Enabled = true;
                toolsToolStripMenuItem.Enabled = true;
                // Hides the protection labels and disables lock and unlock, with explanatory
                // tooltips, until a configuration report supplies a real state.
                ClearReadWriteProtectionState();
            }

            Text += string.Format(" ({0})", Application.ProductVersion);

            _helpProvider.HelpNamespace = GetHelpFilePath();

            // Cleared first so that any items loaded from the form resources are not listed twice.
            _comboBoxBaudRate.Items.Clear();
            foreach (var baudRate in _baudRates)
            {
                _comboBoxBaudRate.Items.Add(baudRate);
            }

            // Choosing the saved item raises TextChanged, whose handler passes the baud rate to
            // the facade.
            _comboBoxBaudRate.SelectedItem = Settings.Default.BaudRate;
            // The checkbox is shown only when the Advanced setting holds exactly "unprotected";
            // otherwise it stays hidden and unprotected mode cannot be switched on from this form.
            _checkBoxUnprotected.Visible = IsUnprotectedModeAllowed();
            _toolStripStatusLabelStatus.Text = Resources.Ready;
            // May call Application.Exit when the port binding source ends up empty.
            SetStartingPort();
            // CheckedChanged fires only when the value actually changes, so the next line sets the
            // facade explicitly to cover an unchanged checkbox.
            _checkBoxForceReplace.Checked = Settings.Default.ForceReplace;
            _upgradeFacade.Replace = Settings.Default.ForceReplace;
            // If this changes the checked state, the handler saves the setting again and rebinds
            // the grid.
            _viewAdvancedToolStripMenuItem.Checked = Settings.Default.AdvancedComponentView;
        }


        private static string GetHelpFilePath()
        {
            // The help file is looked for beside the executable; the same path is given to the
            // device configuration form and to the help provider.
            return Path.Combine(Application.StartupPath, Resources.HelpFileName);
        }

        /// <summary>
        /// Because CheckInvoke uses the blocking Invoke, the thread that raised the event sees
        /// Cancel or Response already set when the handler returns; a dialog closed any way other
        /// than OK counts as a cancel.
        /// </summary>
        private void UpgradeFacade_PasswordRequired(object sender, InputRequiredEventArgs eventArgs)
        {
            CheckInvoke(() =>
            {
                using (var passwordDialog = new PasswordDialog(Resources.EpaskPasswordRequiredTitle, eventArgs.Prompt))
                {
                    if (passwordDialog.ShowDialog() != DialogResult.OK)
                    {
                        eventArgs.Cancel = true;
                        return;
                    }

                    eventArgs.Response = passwordDialog.Password;
                }
            });
        }

        /// <summary>
        /// Shows a modal error box titled with the form caption; it is skipped while the form is
        /// disposing.
        /// </summary>
        private void NotifyUserOfError(string message)
        {
            CheckInvoke(() => MessageBox.Show(message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error));
        }

        /// <summary>
        /// Asks for one or more files, saves their folder as the next starting directory, checks
        /// that the port can be opened and then starts the upgrade; a cancelled dialog changes
        /// nothing.
        /// </summary>
        private void ButtonUpgrade_Click(object sender, EventArgs e)
        {
            IEnumerable<string> fileList;
            using (var selectUpgradeFilesDialog = new OpenFileDialog())
            {
                selectUpgradeFilesDialog.Multiselect = true;
                selectUpgradeFilesDialog.InitialDirectory = Settings.Default.LastUsedDirectory;
                selectUpgradeFilesDialog.Filter = _fileExtensionFilter;
                selectUpgradeFilesDialog.RestoreDirectory = true;
                DialogResult filesSelected = selectUpgradeFilesDialog.ShowDialog();
                if (filesSelected != DialogResult.OK)
                    return;

                fileList = selectUpgradeFilesDialog.FileNames;

                // persist the new default directory
                Settings.Default.LastUsedDirectory =
                    Path.GetDirectoryName(fileList.First());
                Settings.Default.Save();
            }

            // The port is probed again here because it may have been unplugged or taken since it
            // was chosen.
            if (ReevaluateAvailabilityOfSelectedPort())
            {
                // SelectedValue is the CommPort's PortName (the combo box's ValueMember), and the
                // baud text may be "Auto" as well as a number.
                _upgradeFacade.BeginUpgrade(_comboBoxPort.SelectedValue.ToString(), _comboBoxBaudRate.Text, fileList);
            }
        }

        /// <summary>
        /// Queries the transceiver for the configuration items present, and populates the state and table.
        /// </summary>
        private void ButtonReportConfiguration_Click(object sender, EventArgs e)
        {
            // Stale protection state is cleared before the request; the new state and the grid
            // arrive later through UpgradeApp_ReportConfigurationResult.
            if (ReevaluateAvailabilityOfSelectedPort())
            {
                ClearReadWriteProtectionState();
                _upgradeFacade.BeginReportConfiguration();
            }
        }


        /// <summary>
        /// At the moment of completing the post-operation hook-up, we don't know if the port will be available or not,
        /// for the next operation.  This code decides if it's really available, and invokes the complaints if not
        /// </summary>
        private bool ReevaluateAvailabilityOfSelectedPort()
        {
            // Null when nothing is selected, in which case the method returns false without
            // telling the user.
            var selected = _comboBoxPort.SelectedItem as CommPort;
            if (selected != null)
            {
                // Probes by opening and closing the port, so a port held open by another program
                // also counts as unavailable.
                if (!CanOpenPort(selected.PortName))
                {
                    NotifyUserOfError(Resources.SelectedPortIsUnavailable);
                }
                else
                {
                    // New connection available!
                    return true;
                }
            }
            return false;
        }

        private void UpgradeApp_BaudRateChanged(object sender, EventArgs<string> e)
        {
            ChangeBaudRateStatus(e.Data);
        }

        private void ChangeBaudRateStatus(string baudRate)
        {
            CheckInvoke(() => _toolStripStatusLabelBaudRate.Text = baudRate);
        }

        /// <summary>
        /// The cancel handle travels in e.Data: cancelling the dialog cancels through it and marks
        /// the operation as cancelled on the facade, while any other result lets the operation go
        /// on.
        /// </summary>
        private void UpgradeApp_PowerCycleRequired(object sender, PowerCycleRequiredEventArgs e)
        {
            CheckInvoke(() =>
            {
                using (ResetRadioRequestDialog powerCycleRequiredDialog = new ResetRadioRequestDialog(e.Data))
                {
                    powerCycleRequiredDialog.Owner = this;
                    DialogResult dialogResult = powerCycleRequiredDialog.ShowDialog();
                    if (dialogResult == DialogResult.Cancel)
                    {
                        e.Data.Cancel();
                        _upgradeFacade.LastOperationCancelled = true;
                    }
                }
            });
        }

        private void UpgradeApp_StartNonInterruptableAction(object sender, EventArgs<string> e)
        {
            StartNonInterruptableAction();
        }

        /// <summary>
        /// Busy state: ChangeNonInterruptableState(false) disables the inputs until the finish
        /// event arrives.
        /// </summary>
        private void StartNonInterruptableAction()
        {
                ChangeNonInterruptableState(false);
        }

        private void UpgradeApp_FinishNonInterruptableAction(object sender, EventArgs e)
        {
            FinishNonInterruptableAction();
        }

        private void FinishNonInterruptableAction()
        {
                ChangeNonInterruptableState(true);
        }

        /// <summary>
        /// With idle false every listed control is disabled; with idle true all are enabled except
        /// Erase, which also needs at least one selected grid row. For example, idle with no rows
        /// selected leaves Erase disabled.
        /// </summary>
        private void ChangeNonInterruptableState(bool idle)
        {
            CheckInvoke(() =>
            {
                _buttonUpgrade.Enabled = idle;
                // Must agree with DataGridViewConfig_SelectionChanged, which applies the same two
                // conditions when the selection changes.
                _buttonEraseConfiguration.Enabled = idle && ShouldEnableEraseConfiguration();
                _buttonReportConfiguration.Enabled = idle;
                _labelPort.Enabled = idle;
                _comboBoxPort.Enabled = idle;
                _labelBaudRate.Enabled = idle;
                _comboBoxBaudRate.Enabled = idle;
                _checkBoxUnprotected.Enabled = idle;
                _checkBoxForceReplace.Enabled = idle;
                _buttonSaveDetails.Enabled = idle;
                _menuDeviceConfiguration.Enabled = idle;
                _viewToolStripMenuItem.Enabled = idle;
                toolsToolStripMenuItem.Enabled = idle;
            });
        }

        private bool ShouldEnableEraseConfiguration()
        {
            return _dataGridViewConfig.SelectedRows.Count != 0;
        }

        /// <summary>
        /// Reads the protection state the facade has just computed, applies its five values, then
        /// rebinds the grid; all of it runs on the UI thread through CheckInvoke.
        /// </summary>
        private void UpgradeApp_ReportConfigurationResult(object sender, EventArgs e)
        {
            CheckInvoke(() =>
            {
                var state = _upgradeFacade.GetReadWriteProtectionState();

                SetReadWriteProtectionState(
                    state.Visible, state.Status, state.Message, state.LockEnabled, state.UnlockEnabled);

                BindDevicesToGrid();
            });
        }

        private void ClearReadWriteProtectionState()
        {
            SetReadWriteProtectionState(false, string.Empty, string.Empty, false, false);
        }

        /// <summary>
        /// The message is not shown directly: it only feeds the tooltips of the lock and unlock
        /// items when they are disabled.
        /// </summary>
        private void SetReadWriteProtectionState(bool visible, string status, string message, bool enableLock, bool enableUnlock)
        {
            _labelReadWriteProtection.Visible = visible;
            _labelReadWriteProtectionState.Text = status;
            _labelReadWriteProtectionState.Visible = visible;
            SetLockTerminalMenuItem(message, enableLock);
            SetUnlockTerminalMenuItem(message, enableUnlock);
        }

        /// <summary>
        /// These state-based overloads are called from the thread-pool work in
        /// MenuDeviceConfiguration_DropDownOpening; the string overloads they forward to do the
        /// thread switch.
        /// </summary>
        private void SetLockTerminalMenuItem(ReadWriteProtectionState state)
        {
            SetLockTerminalMenuItem(state.Message, state.LockEnabled);
        }

        private void SetUnlockTerminalMenuItem(ReadWriteProtectionState state)
        {
            SetUnlockTerminalMenuItem(state.Message, state.UnlockEnabled);
        }

        /// <summary>
        /// When enabled the tooltip is cleared; when disabled the facade's reason is formatted into
        /// the resource text so hovering explains why the item is greyed out.
        /// </summary>
        private void SetLockTerminalMenuItem(string message, bool enabled)
        {
            CheckInvoke(() =>
            {
                _lockTerminalToolStripMenuItem.Enabled = enabled;
                _lockTerminalToolStripMenuItem.ToolTipText = enabled
                    ? string.Empty
                    : string.Format(Resources.CannotLockTerminal, message);
            });
        }

        private void SetUnlockTerminalMenuItem(string message, bool enabled)
        {
            CheckInvoke(() =>
            {
                _unlockTerminalToolStripMenuItem.Enabled = enabled;
                _unlockTerminalToolStripMenuItem.ToolTipText = enabled
                    ? string.Empty
                    : string.Format(Resources.CannotUnlockTerminal, message);
            });
        }

        /// <summary>
        /// Builds one information box: a heading, a blank line, then a section for unauthorised
        /// components and a section for already loaded ones. Each section appears only when its
        /// list is non-empty.
        /// </summary>
        private void UpgradeApp_ReportSkippedComponents(object sender, ReportSkippedComponentsEventArgs e)
        {
            CheckInvoke(() =>
            {
                var message = new StringBuilder(Resources.ComponentsNotUploaded);
                message.AppendLine();
                message.AppendLine();

                // The Any checks also protect FormatComponents, which throws on an empty sequence.
                if (e.Unauthorised.Any())
                {
                    message.AppendLine(string.Format(
                        Resources.ComponentsNotUploaded_NotAuthorised,
                        Environment.NewLine,
                        FormatComponents(e.Unauthorised)));

                    message.AppendLine();
                }

                if (e.AlreadyLoaded.Any())
                {
                    message.AppendLine(string.Format(
                        Resources.ComponentsNotUploaded_AlreadyLoaded,
                        Environment.NewLine,
                        FormatComponents(e.AlreadyLoaded),
                        _checkBoxForceReplace.Text));
                }

                MessageBox.Show(
                    message.ToString(),
                    Text,
                    MessageBoxButtons.OK,
                    MessageBoxIcon.Information);
            });
        }

        /// <summary>
        /// Sorts the names and joins them one per line, e.g. {"b", "a"} gives "a", newline, "b".
        /// Aggregate without a seed throws InvalidOperationException on an empty sequence, so
        /// callers must pass at least one name.
        /// </summary>
        private static string FormatComponents(IEnumerable<string> components)
        {
            return components.OrderBy(c => c).Aggregate((previous, next) => previous + Environment.NewLine + next);
        }

        /// <summary>
        /// The blocking Invoke in CheckInvoke means Continue is set before the facade reads it;
        /// only Yes continues, and closing the box counts as No.
        /// </summary>
        private void UpgradeApp_ConfirmUpgrade(object sender, ConfirmUpgradeEventArgs args)
        {
            CheckInvoke(delegate
            {
                var result = MessageBox.Show(args.Message, Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question);
                args.Continue = result == DialogResult.Yes;
            });
        }

        /// <summary>
        /// Updates the user interface to match the current progress of the upload.
        /// </summary>
        private void UploadProgressEventHandler(object sender, ProgressEventArgs e)
        {
            // The task text may hold several lines; only the last is shown, e.g. "Erasing" newline
            // "Writing" shows "Writing".
            var taskLines = e.Task.Split(new[] { Environment.NewLine }, StringSplitOptions.None);
            var mostRecentTask = taskLines.Last();
            // The fractional progress is truncated to int; the value must lie within the progress
            // bar's Minimum to Maximum range, or setting Value throws ArgumentOutOfRangeException.
            UpdateProgress((int)e.Progress, mostRecentTask, e.FirmwareId);
        }

        private void UpdateProgress(int value, string message, string firmwareId)
        {
            CheckInvoke(delegate
                {
                    progressBar1.Value = value;
                    _toolStripStatusLabelStatus.Text = message;

                    // An id containing a question mark is not shown and empties the box; the
                    // string.Empty passed by HandleException has none, so an error also leaves the
                    // box empty.
                    if (firmwareId.Contains("?"))
                    {
                        _textBoxCurrentUpgrade.Text = string.Empty;
                    }
                    else
                    {
                        _textBoxCurrentUpgrade.Text = firmwareId;
                    }
                });
        }

        private static bool IsUnprotectedModeAllowed()
        {
            return Settings.Default.Advanced == "unprotected";
        }

        /// <summary>
        /// PopulatePorts always adds the saved port name to the list before the count is checked.
        /// </summary>
        private void SetStartingPort()
        {
            PopulatePorts();

            if (_commPortBindingSource.Count == 0)
            {
                MessageBox.Show(Resources.NoComPorts);
                Application.Exit();
            }
        }

        /// <summary>
        /// Opens a temporary port and disposes it at once; a null or empty name, and
        /// ArgumentException, IOException or UnauthorizedAccessException from Open, give false.
        /// Other exceptions reach the caller.
        /// </summary>
        private static bool CanOpenPort(string portName)
        {
            if (!string.IsNullOrEmpty(portName))
            {
                // see issue 4790: on XP, check that the port is valid (eg. remoted usb) before setting
                using (SerialPort port = new SerialPort(portName))
                {
                    try
                    {
                        port.Open();
                        return true;
                    }
                    catch (ArgumentException)
                    {
                    }
                    catch (IOException)
                    {
                    }
                    catch (UnauthorizedAccessException)
                    {
                    }
                }
            }
            return false;
        }

        /// <summary>
        /// Rebuilds the list from the ports the OS reports, plus the saved port if it is missing,
        /// so the last choice stays selectable even when unplugged; names are ordered with
        /// PortComparer and the saved port is then selected again.
        /// </summary>
        private void PopulatePorts()
        {
            _commPortBindingSource.Clear();

            List<string> ports = new List<string>(SerialPort.GetPortNames());
            if (!ports.Contains(Settings.Default.ComPort))
            {
                ports.Add(Settings.Default.ComPort);
            }
            // Guards against the selection changes the combo box makes while items are added,
            // which would otherwise be saved as the user's port.
            _bindingPorts = true;
            foreach (var item in ports.OrderBy(s => s, new PortComparer()))
            {
                _commPortBindingSource.Add(new CommPort(item, true));
            }
            _bindingPorts = false;
            // Set after the flag is cleared, so if this changes the selection the handler passes
            // the saved port to the facade.
            _comboBoxPort.SelectedValue = Settings.Default.ComPort;
        }

        /// <summary>
        /// Does nothing until the facade holds a report. The network id column is hidden when every
        /// entry's id is 0, the status column when every CodeAndVersion starts with "QPC1", and the
        /// operation mode column is shown only in advanced view when some entry's mode is not
        /// int.MaxValue, the value that marks an entry without a mode.
        /// </summary>
        private void BindDevicesToGrid()
        {
            if (_upgradeFacade.ConfigurationReport != null)
            {
                nTIDDataGridViewTextBoxColumn.Visible = !_upgradeFacade.ConfigurationReport.All(c => c.NetworkId == 0);
                statusTextBoxColumn.Visible = !_upgradeFacade.ConfigurationReport.All(c => c.CodeAndVersion.StartsWith("QPC1"));
                operationModeDataGridViewTextBoxColumn.Visible =
                    Settings.Default.AdvancedComponentView &&
                    _upgradeFacade.ConfigurationReport.Any(c => (int) c.OperationMode != int.MaxValue);

                var configurationEntries = _upgradeFacade.ConfigurationReport;

                if (!Settings.Default.AdvancedComponentView)
                {
                    // The only configuration component which has operational mode set is EEPROM.  Only show one set of EEPROM information
                    configurationEntries = configurationEntries.Where(
                        c => c.OperationMode == OperationMode.Active
                        || (int) c.OperationMode == int.MaxValue
                        || _upgradeFacade.ConfigurationReport.Count(other => other.NetworkId == c.NetworkId && other.ConfigType == c.ConfigType) == 1);
                }

                // ToList fixes the filtered rows, replacing the designer's binding source; the
                // following ClearSelection leaves no row selected, so Erase starts disabled.
                _dataGridViewConfig.DataSource = configurationEntries.ToList();
                
                _dataGridViewConfig.ClearSelection();
            }
        }

        /// <summary>
        /// The Upgrade button's Enabled state is used as the idle flag, so a selection made while
        /// busy does not enable Erase.
        /// </summary>
        private void DataGridViewConfig_SelectionChanged(object sender, EventArgs e)
        {
            if (_dataGridViewConfig.SelectedRows.Count > 0 && _buttonUpgrade.Enabled)
            {
                _buttonEraseConfiguration.Enabled = true;
            }
            else
            {
                _buttonEraseConfiguration.Enabled = false;
            }
        }

        /// <summary>
        /// Tells the transceiver via. the TransceiverErasePacket which configuration items to erase.
        /// </summary>
        private void ButtonEraseConfiguration_Click(object sender, EventArgs e)
        {
            // The checks run in order: a selection, no key loaded, protected types allowed, the
            // FPGA and hardware id confirmations, and the port probe; the first failing check ends
            // the click.
            if (_dataGridViewConfig.SelectedRows.Count == 0)
            {
                MessageBox.Show(Resources.EraseNoneSelected, Text, MessageBoxButtons.OK,
                                MessageBoxIcon.Warning);
                return;
            }

            var state = _upgradeFacade.GetReadWriteProtectionState();
            // Erasing is refused outright while the facade reports a key loaded.
            if (state is KeyLoadedState)
            {
                MessageBox.Show(Resources.EraseReadWriteProtectionEnabled, Text, MessageBoxButtons.OK,
                                MessageBoxIcon.Stop);
                return;
            }

            // convert the datagridview selection into an enumerable of bindingsource objects
            var selected = _dataGridViewConfig.SelectedRows.AsTypedEnumerable<DataGridViewRow>()
                .Select(row => new { row, config = row.DataBoundItem as ConfigBindingSource })
                .Where(c => c.config != null).Select(c => c.config);
            
            var fpgaSelected = selected.Any(c => c.ConfigType == Resources.ConfigType_FPGA);
            var bootCodeSelected = selected.Any(c => c.ConfigType == Resources.ConfigType_BootCode);
            var hardwareIdSelected = selected.Any(c => c.ConfigType == Resources.ConfigType_HardwareId);

            // check setting of unprotected if objects are defined as protected.
            if (fpgaSelected || bootCodeSelected || hardwareIdSelected)
            {
                // Tests the Advanced setting, not whether the unprotected checkbox is ticked.
                if (!IsUnprotectedModeAllowed())
                {
                    MessageBox.Show(Resources.EraseProtected, Text, MessageBoxButtons.OK,
                                    MessageBoxIcon.Warning);
                    return;
                }
            }

            // Short-circuits: answering No to the FPGA question skips the hardware id question and
            // the port probe.
            if (ValidateFpgaErase(selected, fpgaSelected) &&
                ValidateHardwareIdErase(hardwareIdSelected) &&
                ReevaluateAvailabilityOfSelectedPort())
            {
                _upgradeFacade.BeginErase(_comboBoxPort.SelectedValue.ToString(), selected);
            }

        }

        /// <summary>
        /// True without asking when no FPGA is selected or when IsTmbTpdWithMultipleFpgas holds;
        /// otherwise only a Yes in the confirmation box allows the erase.
        /// </summary>
        private bool ValidateFpgaErase(
            IEnumerable<ConfigBindingSource> selectedConfigs,
            bool fpgsSelected)
        {
            return !fpgsSelected ||
                IsTmbTpdWithMultipleFpgas(selectedConfigs) ||
                   MessageBox.Show(
                       Resources.EraseFpgaSelected,
                       Text,
                       MessageBoxButtons.YesNo,
                       MessageBoxIcon.Question) == DialogResult.Yes;
        }

        /// <summary>
        /// True without asking when no hardware id item is selected; otherwise only Yes allows the
        /// erase.
        /// </summary>
        private bool ValidateHardwareIdErase(bool hardwareIdSelected)
        {
            return !hardwareIdSelected ||
                   MessageBox.Show(
                       Resources.EraseHardwareIdSelected,
                       Text,
                       MessageBoxButtons.YesNo,
                       MessageBoxIcon.Question) == DialogResult.Yes;
        }

        /// <summary>
        /// Checks that every selected FPGA config item has multiple FPGAs on its network ID. This denotes
        /// a TMB/P25-Trunked radio which is expected to have multiple FPGAs.
        /// </summary>
        private bool IsTmbTpdWithMultipleFpgas(IEnumerable<ConfigBindingSource> selectedConfigs)
        {
            // Counts are taken over the full report, not just the rows shown, so entries hidden by
            // the non-advanced filter still count.
            var allConfigs = _upgradeFacade.ConfigurationReport;

            // only relevant to TBRs/TPDs with BB2
            if (!allConfigs.Any(c =>
                c.CodeAndVersion.StartsWith(Resources.HardwareIdStringTMBB)
                || c.CodeAndVersion.StartsWith(Resources.HardwareIdStringTPDB)))
            {
                return false;
            }

            foreach (var config in selectedConfigs.Where(c => c.ConfigType == Resources.ConfigType_FPGA))
            {
                // Example: if network 3 has two FPGA entries in the report, a selected FPGA on
                // network 3 gives count 2 and passes; a selected FPGA alone on network 5 gives 1
                // and the user is asked instead.
                var count =
                    allConfigs.Count(
                        c => (c.NetworkId == config.NetworkId) && (c.ConfigType == Resources.ConfigType_FPGA));

                // There should be at least two FPGAs on the TMB/P25-Trunked
                if (count <= 1)
                {
                    return false;
                }
            }

            // Also reached when no FPGA is selected, but ValidateFpgaErase only calls this when
            // one is.
            return true;
        }

        /// <summary>
        /// Unlocking asks no confirmation, unlike locking; the callback runs when the facade
        /// completes the operation.
        /// </summary>
        private void MenuDeviceConfigurationUnlockTerminal_Click(object sender, EventArgs e)
        {
            if (ReevaluateAvailabilityOfSelectedPort())
            {
                _upgradeFacade.BeginUnlockTerminal(s => LockUnlockTerminal_Complete(s));
            }
        }

        /// <summary>
        /// Writes a header line of every column's HeaderText, hidden columns included, then one
        /// line per row with each cell's value joined by commas and no quoting. A grid with no rows
        /// gives a file with only the header.
        /// </summary>
        private void ButtonSaveDetails_Click(object sender, EventArgs e)
        {
            var filename = string.Empty;
            using (SaveFileDialog saveDialog = new SaveFileDialog())
            {
                saveDialog.Filter = "csv files (*.csv)|*.csv";
                saveDialog.RestoreDirectory = true;
                
                DialogResult result = saveDialog.ShowDialog();
                if (result != DialogResult.OK)
                    return;

                filename = saveDialog.FileName;
            }

            try
            {
                using (var writer = File.CreateText(filename))
                {
                    var headings = _dataGridViewConfig.Columns.AsTypedEnumerable<DataGridViewColumn>().Select(column => column.HeaderText);
                    writer.WriteLine(headings.Aggregate((first, second) => first + "," + second));

                    var rows = _dataGridViewConfig.Rows.AsTypedEnumerable<DataGridViewRow>()
                        .Select(row => new {row, cells = row.Cells.AsTypedEnumerable<DataGridViewCell>().Select(cell => cell.Value.ToString())})
                        .Select(c => c.cells.Aggregate((first, second) => first + "," + second));

                    foreach (var row in rows)
                    {
                        writer.WriteLine(row);
                    }
                }
            }
            catch (IOException ex)
            {
                // Only IOException is turned into a message; other exceptions from writing reach
                // the caller.
                NotifyUserOfError(string.Format(Resources.CouldNotSaveDetails, Environment.NewLine, ex.Message));
            }
        }

        /// <summary>
        /// Cancelling validation keeps focus on the combo box until a listed rate is chosen; a
        /// valid rate is saved here as well as by the TextChanged handler.
        /// </summary>
        private void ComboBoxBaudRate_Validating(object sender, CancelEventArgs e)
        {
            if (_baudRates.Contains(_comboBoxBaudRate.Text))
            {
                e.Cancel = false;
                Settings.Default.BaudRate = _comboBoxBaudRate.Text;
                Settings.Default.Save();
            }
            else
            {
                e.Cancel = true;
                MessageBox.Show(Resources.BaudRateNotSupported);
            }
        }

        /// <summary>
        /// The list is rebuilt each time it opens, so ports plugged in since start-up appear.
        /// </summary>
        private void ComboBoxPort_DropDown(object sender, EventArgs e)
        {
            PopulatePorts();
        }

        private void MainForm_FormClosing(object sender, FormClosingEventArgs e)
        {
            e.Cancel = !RequestOkToCloseApplication();
        }

        /// <summary>
        /// Closes freely when idle; during an action the user must answer Yes to a warning that
        /// names the facade's current action.
        /// </summary>
        private bool RequestOkToCloseApplication()
        {
            if (!_upgradeFacade.NonInterruptibleActionInProgress)
            {
                return true;
            }

            var msg = string.Format(Resources.ApplicationClosing, _upgradeFacade.CurrentAction);
            var answer = MessageBox.Show(msg, Text, MessageBoxButtons.YesNo, MessageBoxIcon.Warning);

            if (answer == DialogResult.Yes)
                return true;
            return false;
        }

        private void HelpToolStripMenuItem_Click(object sender, EventArgs e)
        {
            // Opens the help file at the topic id keyword set on the form through the help
            // provider.
            Help.ShowHelp(this, _helpProvider.HelpNamespace, HelpNavigator.TopicId, _helpProvider.GetHelpKeyword(this));
        }

        private void MainForm_DragDrop(object sender, DragEventArgs e)
        {
            // DragEnter has already accepted only existing files with listed extensions, and only
            // while idle.
            _upgradeFacade.BeginUpgrade(_comboBoxPort.SelectedValue.ToString(), _comboBoxBaudRate.Text, (string[])e.Data.GetData(DataFormats.FileDrop));
        }

        /// <summary>
        /// Acts only when the source allows Link and offers file drops; otherwise Effect is left
        /// unchanged. While busy, or when the form can't take focus such as behind a modal dialog,
        /// the drop is refused.
        /// </summary>
        private void MainForm_DragEnter(object sender, DragEventArgs e)
        {
            if ((e.AllowedEffect & DragDropEffects.Link) == DragDropEffects.Link &&
                e.Data.GetDataPresent(DataFormats.FileDrop))
            {
                if (!_buttonUpgrade.Enabled || !CanFocus)
                {
                    e.Effect = DragDropEffects.None;
                    return;
                }

                string[] filenames = (string[])e.Data.GetData(DataFormats.FileDrop);
                var effect = DragDropEffects.Link;
                foreach (var name in filenames)
                {
                    // A single missing file or unlisted extension refuses the whole drop, e.g.
                    // dropping "a.s19" with "b.s1" fails, because the text ".s19" is not in the
                    // filter.
                    if (!File.Exists(name) || !_fileExtensionFilter.Contains(Path.GetExtension(name).ToLower()))
                        effect = DragDropEffects.None;
                }

                e.Effect = effect;
            }
        }

        /// <summary>
        /// Saves the choice before rebinding because BindDevicesToGrid reads the setting, not the
        /// menu item.
        /// </summary>
        private void ViewAdvancedToolStripMenuItem_CheckChanged(object sender, EventArgs e)
        {
            Settings.Default.AdvancedComponentView = _viewAdvancedToolStripMenuItem.Checked;
            Settings.Default.Save();
            BindDevicesToGrid();
        }

        /// <summary>
        /// Only the facade is told; the checkbox state is not saved to settings.
        /// </summary>
        private void CheckBoxUnprotected_CheckedChanged(object sender, EventArgs e)
        {
            _upgradeFacade.UnprotectedMode = _checkBoxUnprotected.Checked;
        }

        private void CheckBoxForceReplace_CheckedChanged(object sender, EventArgs e)
        {
            _upgradeFacade.Replace = _checkBoxForceReplace.Checked;
            // Comparing first avoids a save when the value came from settings at start-up.
            if (Settings.Default.ForceReplace != _checkBoxForceReplace.Checked)
            {
                Settings.Default.ForceReplace = _checkBoxForceReplace.Checked;
                Settings.Default.Save();
            }
        }

        private void UpgradeFacade_ExceptionOccured(object sender, EventArgs<Exception> e)
        {
            HandleException(e.Data);
        }

        /// <summary>
        /// Maps exceptions to feedback: timeouts, protection errors and too-small flash only reset
        /// the progress bar and status text; locked, unknown packet and missing file errors also
        /// show a box; key lockout, access and invalid operation errors show only a box; anything
        /// else shows a generic box unless the form is disposing.
        /// </summary>
        private void HandleException(Exception ex)
        {
            if (ex is TimeoutException)
            {
                UpdateProgress(0, Resources.TimeoutOccurred, string.Empty);
            }
            else if (ex is UpgradeProtectedException)
            {
                UpdateProgress(0, _upgradeFacade.ProtectedErrorMessage, string.Empty);
            }
            else if (ex is FlashTooSmallException)
            {
                UpdateProgress(0, ex.Message, string.Empty);
            }
            else if (ex is ComponentLockedException || ex is ConfigurationItemLockedException  || ex is UnknownPacketException || ex is FileNotFoundException)
            {
                UpdateProgress(0, _upgradeFacade.FailureStatusMessage, string.Empty);
                NotifyUserOfError(ex.Message);
            }
            else if (ex is KeyLockedOutException || ex is UnauthorizedAccessException || ex is InvalidOperationException)
            {
                NotifyUserOfError(ex.Message);
            }
            else if (ex is DeviceConfigurationException)
            {
                UpdateProgress(0, Resources.DeviceConfigurationFailed, string.Empty);
                NotifyUserOfError(ex.Message);
            }
            else if (!_disposing)
            {
                UpdateProgress(0, _upgradeFacade.FailureStatusMessage, string.Empty);
                NotifyUserOfError(string.Format(Resources.ExceptionOccurred, ex.Message));
            }
        }

        /// <summary>
        /// Runs on every text change, including the start-up selection, so the facade always has
        /// the shown rate; settings are saved only when the value differs.
        /// </summary>
        private void ComboBoxBaudRate_TextChanged(object sender, EventArgs e)
        {
            _upgradeFacade.CurrentBaudRate = _comboBoxBaudRate.Text;
            if (Settings.Default.BaudRate != _comboBoxBaudRate.Text)
            {
                Settings.Default.BaudRate = _comboBoxBaudRate.Text;
                Settings.Default.Save();
            }
        }

        private void MenuDeviceConfiguration_DropDownOpening(object sender, EventArgs e)
        {
            // The reading item is visible only while an earlier check is running, so opening the
            // menu again does not queue a second check.
            if (_readingKeysMenuItem.Available)
            {
                return;
            }

            // disable while we find out what's enabled
            _lockTerminalToolStripMenuItem.Enabled = false;
            _unlockTerminalToolStripMenuItem.Enabled = false;
            _configAdvancedToolStripMenuItem.Enabled = false;

            // Shown as a greyed placeholder until both state queries return.
            _readingKeysMenuItem.Visible = true;

            // The two protection queries may talk to the device, so they run on a thread-pool
            // thread and keep the menu responsive; each result reaches the UI through CheckInvoke.
            ThreadPool.QueueUserWorkItem(c =>
                {
                    var state = _upgradeFacade.GetReadWriteProtectionState(KeyStateCheckIntention.Lock);
                    SetLockTerminalMenuItem(state);

                    state = _upgradeFacade.GetReadWriteProtectionState(KeyStateCheckIntention.Unlock);
                    SetUnlockTerminalMenuItem(state);

                    // The advanced item is re-enabled only after both lock and unlock states are
                    // set.
                    CheckInvoke(() =>
                        {
                            _readingKeysMenuItem.Visible = false;
                            _configAdvancedToolStripMenuItem.Enabled = true;
                        });
                }
            );
        }

        /// <summary>
        /// The form is created on demand when it was never created or was closed and disposed; Show
        /// is non-modal, and Focus brings an existing window forward.
        /// </summary>
        private void MenuDeviceConfigurationAdvanced_Click(object sender, EventArgs e)
        {
            if (_deviceConfigurationForm == null || _deviceConfigurationForm.IsDisposed)
            {
                _deviceConfigurationForm = new DeviceConfiguration(_upgradeFacade, GetHelpFilePath());
            }

            _deviceConfigurationForm.Show();
            _deviceConfigurationForm.Focus();
        }

        /// <summary>
        /// Only Yes proceeds; No and Cancel both abort. The confirmation names the key group id of
        /// the connected key.
        /// </summary>
        private void MenuDeviceConfigurationLockTerminal_Click(object sender, EventArgs e)
        {
            var answer =
                MessageBox.Show(
                    string.Format(Resources.ReadWriteProtection_Confirmation,
                                  _upgradeFacade.ConnectedReadWriteProtectionKeyGroupId,
                                  Environment.NewLine), Text, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question);
            if (answer == DialogResult.Yes)
            {
                if (ReevaluateAvailabilityOfSelectedPort())
                {
                    _upgradeFacade.BeginLockTerminal(string.Empty, s => LockUnlockTerminal_Complete(s));
                }
            }
        }

        /// <summary>
        /// Runs when the facade calls back, on whatever thread it uses. The protection state is not
        /// read again here, so the label only says it is out of date until the configuration is
        /// reported again.
        /// </summary>
        private void LockUnlockTerminal_Complete(IAsyncResult result)
        {
            _upgradeFacade.EndDeviceConfigurationOperation(result);
            CheckInvoke(() =>
                {
                    _labelReadWriteProtectionState.Text = Resources.ReadWriteProtection_OutOfDate;
                });
        }

        private void ExitToolStripMenuItem_Click(object sender, EventArgs e)
        {
            Close();
        }

        /// <summary>
        /// Invoke is synchronous: the calling thread waits until the UI thread has run the action,
        /// which the password and confirmation handlers need so their answers are set on return. On
        /// the UI thread the action simply runs inline.
        /// </summary>
        private void CheckInvoke(Action toDo)
        {
            if (_disposing)
            {
                // If this option is allowed to continue it can lead to deadlock.  I'm not sure why deadlock occurs, but
                // if the invoked operation is FinishNonInterruptibleAction(), then _upgradeFacade.NonInterruptibleActionInProgress
                // always returns false, which forces the RequestOkToCloseApplication() method to showing an 
                // invalid "Closing will terminate ... do you want to continue?" message box.
                return;
            }

            if (InvokeRequired)
            {
                Invoke(toDo);
            }
            else
            {
                toDo();
            }
        }

        /// <summary>
        /// Ignores the null value of an empty list and the changes made during PopulatePorts; a
        /// real choice goes to the facade and to settings when it differs.
        /// </summary>
        private void ComboBoxPort_SelectedValueChanged(object sender, EventArgs e)
        {
            if (_comboBoxPort.SelectedValue != null && !_bindingPorts)
            {
                var port = _comboBoxPort.SelectedValue.ToString();
                _upgradeFacade.CurrentCommPort = port;
                if (Settings.Default.ComPort != port)
                {
                    Settings.Default.ComPort = port;
                    Settings.Default.Save();
                }
            }
        }

        private void englishUnitedStatesToolStripMenuItem_Click(object sender, EventArgs e)
        {
            SetLanguage(@"en-US");
        }

        private void spanishToolStripMenuItem_Click(object sender, EventArgs e)
        {
            SetLanguage(@"es-ES");
        }

        private void frenchToolStripMenuItem_Click(object sender, EventArgs e)
        {
            SetLanguage(@"fr-FR");
        }

        private void portugeseBrazilToolStripMenuItem_Click(object sender, EventArgs e)
        {
            SetLanguage(@"pt-BR");
        }

        /// <summary>
        /// Asks twice: whether to restart, then, through RequestOkToCloseApplication, whether to
        /// abort a running action. If both are accepted, the new culture is saved, a new instance
        /// of the same executable is started and this one closes.
        /// </summary>
        private void SetLanguage(string languageName)
        {
            if (MessageBox.Show(Resources.ChangingLanguageWillRestartAppQuery, Text,
                                MessageBoxButtons.YesNo, MessageBoxIcon.Warning) == DialogResult.No)
            {
                return;
            }

            if (RequestOkToCloseApplication())
            {
                SetupLanguage(languageName);

                // Skip(1) drops the program path; arguments containing spaces are quoted, e.g.
                // "C:\a b\x.srec" and "-v" become ' "C:\a b\x.srec" -v'.
                var args = Environment.GetCommandLineArgs().Skip(1).ToArray();
                var argsString = new StringBuilder();
                foreach (var a in args)
                {
                    if (a.Contains(" "))
                    {
                        argsString.AppendFormat(" \"{0}\"", a);
                    }
                    else
                    {
                        argsString.AppendFormat(" {0}", a);
                    }
                }

                Process.Start(Assembly.GetAssembly(GetType()).Location, argsString.ToString()).Dispose();
                // The new process is started before Close; FormClosing asks again if an action is
                // still in progress.
                Close();
            }
        }

        /// <summary>
        /// A null or empty name leaves the culture unchanged. Both the UI and formatting cultures
        /// are set, for the current thread only, and the saved name is culture.Name, e.g. "fr-fr"
        /// is stored as "fr-FR". An unknown name makes GetCultureInfo throw
        /// CultureNotFoundException.
        /// </summary>
        private static void SetupLanguage(string languageName)
        {
            if (!string.IsNullOrEmpty(languageName))
            {
                var culture = CultureInfo.GetCultureInfo(languageName);
                Thread.CurrentThread.CurrentUICulture = culture;
                Thread.CurrentThread.CurrentCulture = culture;
                Properties.Settings.Default.IsoLanguage = culture.Name;
                Properties.Settings.Default.Save();
            }
        }

        /// <summary>
        /// Only ticks the matching item and never unticks the others; any culture outside these
        /// four leaves no item ticked.
        /// </summary>
        private void UpdateLanguageCheckboxStates()
        {
            switch (Thread.CurrentThread.CurrentUICulture.Name)
            {
                case "fr-FR":
                    frenchToolStripMenuItem.Checked = true;
                    break;
                case "pt-BR":
                    portugeseBrazilToolStripMenuItem.Checked = true;
                    break;
                case "en-US":
                    englishUnitedStatesToolStripMenuItem.Checked = true;
                    break;
                case "es-ES":
                    spanishToolStripMenuItem.Checked = true;
                    break;
            }
        }

        /// <summary>
        /// The flag is set before anything is disposed, so facade events raised during teardown
        /// reach no disposed control; the configuration form and facade are disposed only when
        /// called with disposing true, before the base class cleans up.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            _disposing = true;

            if (disposing && (components != null))
            {
                components.Dispose();
            }

            if (disposing)
            {
                if (_deviceConfigurationForm != null)
                {
                    _deviceConfigurationForm.Dispose();
                    _deviceConfigurationForm = null;
                }

                if (_upgradeFacade != null)
                {
                    _upgradeFacade.Dispose();
                    _upgradeFacade = null;
                }
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Builds the layout and loads localized texts through the resource manager, which follows
        /// the current UI culture. The port combo box shows DisplayName and returns PortName as
        /// SelectedValue; the grid does not generate columns, and each column binds by
        /// DataPropertyName to the report items.
        /// </summary>
        private void InitializeComponent()
        {
            components = new Container();
            ComponentResourceManager resources = new ComponentResourceManager(typeof(MainForm));
            tableLayoutPanel1 = new TableLayoutPanel();
            _checkBoxForceReplace = new CheckBox();
            _buttonReportConfiguration = new Button();
            _buttonEraseConfiguration = new Button();
            _buttonUpgrade = new Button();
            _labelBaudRate = new Label();
            _labelPort = new Label();
            _comboBoxBaudRate = new ComboBox();
            _comboBoxPort = new ComboBox();
            _commPortBindingSource = new BindingSource(components);
            progressBar1 = new ProgressBar();
            _labelProgress = new Label();
            label1 = new Label();
            _checkBoxUnprotected = new CheckBox();
            _groupBoxConfiguration = new GroupBox();
            tableLayoutPanel2 = new TableLayoutPanel();
            _dataGridViewConfig = new DataGridView();
            typeDataGridViewTextBoxColumn = new DataGridViewTextBoxColumn();
            dataGridViewTextBoxColumn1 = new DataGridViewTextBoxColumn();
            statusTextBoxColumn = new DataGridViewTextBoxColumn();
            targetHardwareDataGridViewTextBoxColumn = new DataGridViewTextBoxColumn();
            nTIDDataGridViewTextBoxColumn = new DataGridViewTextBoxColumn();
            operationModeDataGridViewTextBoxColumn = new DataGridViewTextBoxColumn();
            configBindingSourceBindingSource = new BindingSource(components);
            panel1 = new Panel();
            _labelReadWriteProtectionState = new Label();
            _labelReadWriteProtection = new Label();
            _buttonSaveDetails = new Button();
            _textBoxCurrentUpgrade = new TextBox();
            _statusStrip = new StatusStrip();
            _toolStripStatusLabelStatus = new ToolStripStatusLabel();
            toolStripStatusLabel1 = new ToolStripStatusLabel();
            _toolStripStatusLabelBaudRate = new ToolStripStatusLabel();
            _menuStrip = new MenuStrip();
            fileToolStripMenuItem = new ToolStripMenuItem();
            exitToolStripMenuItem = new ToolStripMenuItem();
            _menuDeviceConfiguration = new ToolStripMenuItem();
            _readingKeysMenuItem = new ToolStripMenuItem();
            _lockTerminalToolStripMenuItem = new ToolStripMenuItem();
            _unlockTerminalToolStripMenuItem = new ToolStripMenuItem();
            _toolStripSeparatorDeviceConfig = new ToolStripSeparator();
            _configAdvancedToolStripMenuItem = new ToolStripMenuItem();
            _viewToolStripMenuItem = new ToolStripMenuItem();
            _viewAdvancedToolStripMenuItem = new ToolStripMenuItem();
            toolsToolStripMenuItem = new ToolStripMenuItem();
            selectLocaleToolStripMenuItem = new ToolStripMenuItem();
            englishUnitedStatesToolStripMenuItem = new ToolStripMenuItem();
            spanishToolStripMenuItem = new ToolStripMenuItem();
            frenchToolStripMenuItem = new ToolStripMenuItem();
            portugeseBrazilToolStripMenuItem = new ToolStripMenuItem();
            _helpToolStripMenuItem = new ToolStripMenuItem();
            _helpProvider = new HelpProvider();
            tableLayoutPanel1.SuspendLayout();
            ((ISupportInitialize)_commPortBindingSource).BeginInit();
            _groupBoxConfiguration.SuspendLayout();
            tableLayoutPanel2.SuspendLayout();
            ((ISupportInitialize)_dataGridViewConfig).BeginInit();
            ((ISupportInitialize)configBindingSourceBindingSource).BeginInit();
            panel1.SuspendLayout();
            _statusStrip.SuspendLayout();
            _menuStrip.SuspendLayout();
            SuspendLayout();
            //
            // tableLayoutPanel1
            //
            resources.ApplyResources(tableLayoutPanel1, "tableLayoutPanel1");
            tableLayoutPanel1.Controls.Add(_checkBoxForceReplace, 4, 6);
            tableLayoutPanel1.Controls.Add(_buttonReportConfiguration, 2, 7);
            tableLayoutPanel1.Controls.Add(_buttonEraseConfiguration, 3, 7);
            tableLayoutPanel1.Controls.Add(_buttonUpgrade, 4, 7);
            tableLayoutPanel1.Controls.Add(_labelBaudRate, 1, 6);
            tableLayoutPanel1.Controls.Add(_labelPort, 0, 6);
            tableLayoutPanel1.Controls.Add(_comboBoxBaudRate, 1, 7);
            tableLayoutPanel1.Controls.Add(_comboBoxPort, 0, 7);
            tableLayoutPanel1.Controls.Add(progressBar1, 0, 4);
            tableLayoutPanel1.Controls.Add(_labelProgress, 0, 3);
            tableLayoutPanel1.Controls.Add(label1, 0, 1);
            tableLayoutPanel1.Controls.Add(_checkBoxUnprotected, 2, 6);
            tableLayoutPanel1.Controls.Add(_groupBoxConfiguration, 0, 0);
            tableLayoutPanel1.Controls.Add(_textBoxCurrentUpgrade, 0, 2);
            tableLayoutPanel1.Name = "tableLayoutPanel1";
            //
            // _checkBoxForceReplace
            //
            resources.ApplyResources(_checkBoxForceReplace, "_checkBoxForceReplace");
            _checkBoxForceReplace.Name = "_checkBoxForceReplace";
            _helpProvider.SetShowHelp(_checkBoxForceReplace, (bool)resources.GetObject("_checkBoxForceReplace.ShowHelp"));
            _checkBoxForceReplace.UseVisualStyleBackColor = true;
            _checkBoxForceReplace.CheckedChanged += CheckBoxForceReplace_CheckedChanged;
            //
            // _buttonReportConfiguration
            //
            resources.ApplyResources(_buttonReportConfiguration, "_buttonReportConfiguration");
            _buttonReportConfiguration.Name = "_buttonReportConfiguration";
            _buttonReportConfiguration.UseVisualStyleBackColor = true;
            _buttonReportConfiguration.Click += ButtonReportConfiguration_Click;
            //
            // _buttonEraseConfiguration
            //
            resources.ApplyResources(_buttonEraseConfiguration, "_buttonEraseConfiguration");
            _buttonEraseConfiguration.Name = "_buttonEraseConfiguration";
            _buttonEraseConfiguration.UseVisualStyleBackColor = true;
            _buttonEraseConfiguration.Click += ButtonEraseConfiguration_Click;
            //
            // _buttonUpgrade
            //
            resources.ApplyResources(_buttonUpgrade, "_buttonUpgrade");
            _buttonUpgrade.Name = "_buttonUpgrade";
            _buttonUpgrade.UseVisualStyleBackColor = true;
            _buttonUpgrade.Click += ButtonUpgrade_Click;
            //
            // _labelBaudRate
            //
            resources.ApplyResources(_labelBaudRate, "_labelBaudRate");
            _labelBaudRate.Name = "_labelBaudRate";
            _labelBaudRate.Tag = "max";
            //
            // _labelPort
            //
            resources.ApplyResources(_labelPort, "_labelPort");
            _labelPort.Name = "_labelPort";
            //
            // _comboBoxBaudRate
            //
            resources.ApplyResources(_comboBoxBaudRate, "_comboBoxBaudRate");
            _comboBoxBaudRate.DropDownStyle = ComboBoxStyle.DropDownList;
            _comboBoxBaudRate.FormattingEnabled = true;
            _comboBoxBaudRate.Name = "_comboBoxBaudRate";
            _comboBoxBaudRate.TextChanged += ComboBoxBaudRate_TextChanged;
            _comboBoxBaudRate.Validating += ComboBoxBaudRate_Validating;
            //
            // _comboBoxPort
            //
            _comboBoxPort.DataSource = _commPortBindingSource;
            _comboBoxPort.DisplayMember = "DisplayName";
            resources.ApplyResources(_comboBoxPort, "_comboBoxPort");
            _comboBoxPort.DropDownStyle = ComboBoxStyle.DropDownList;
            _comboBoxPort.FormattingEnabled = true;
            _comboBoxPort.Name = "_comboBoxPort";
            _comboBoxPort.ValueMember = "PortName";
            _comboBoxPort.DropDown += ComboBoxPort_DropDown;
            _comboBoxPort.SelectedValueChanged += ComboBoxPort_SelectedValueChanged;
            //
            // _commPortBindingSource
            //
            _commPortBindingSource.DataSource = typeof(CommPort);
            //
            // progressBar1
            //
            tableLayoutPanel1.SetColumnSpan(progressBar1, 5);
            resources.ApplyResources(progressBar1, "progressBar1");
            progressBar1.Name = "progressBar1";
            progressBar1.Style = ProgressBarStyle.Continuous;
            //
            // _labelProgress
            //
            resources.ApplyResources(_labelProgress, "_labelProgress");
            _labelProgress.Name = "_labelProgress";
            //
            // label1
            //
            resources.ApplyResources(label1, "label1");
            tableLayoutPanel1.SetColumnSpan(label1, 2);
            label1.Name = "label1";
            //
            // _checkBoxUnprotected
            //
            resources.ApplyResources(_checkBoxUnprotected, "_checkBoxUnprotected");
            tableLayoutPanel1.SetColumnSpan(_checkBoxUnprotected, 2);
            _checkBoxUnprotected.Name = "_checkBoxUnprotected";
            _checkBoxUnprotected.UseVisualStyleBackColor = true;
            _checkBoxUnprotected.CheckedChanged += CheckBoxUnprotected_CheckedChanged;
            //
            // _groupBoxConfiguration
            //
            tableLayoutPanel1.SetColumnSpan(_groupBoxConfiguration, 5);
            _groupBoxConfiguration.Controls.Add(tableLayoutPanel2);
            resources.ApplyResources(_groupBoxConfiguration, "_groupBoxConfiguration");
            _groupBoxConfiguration.ForeColor = SystemColors.WindowText;
            _groupBoxConfiguration.Name = "_groupBoxConfiguration";
            _groupBoxConfiguration.TabStop = false;
            //
            // tableLayoutPanel2
            //
            resources.ApplyResources(tableLayoutPanel2, "tableLayoutPanel2");
            tableLayoutPanel2.Controls.Add(_dataGridViewConfig, 0, 0);
            tableLayoutPanel2.Controls.Add(panel1, 0, 1);
            tableLayoutPanel2.Name = "tableLayoutPanel2";
            //
            // _dataGridViewConfig
            //
            _dataGridViewConfig.AllowUserToAddRows = false;
            _dataGridViewConfig.AllowUserToDeleteRows = false;
            _dataGridViewConfig.AllowUserToResizeRows = false;
            _dataGridViewConfig.AutoGenerateColumns = false;
            _dataGridViewConfig.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill;
            _dataGridViewConfig.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            _dataGridViewConfig.Columns.AddRange(new DataGridViewColumn[]
                {
                    typeDataGridViewTextBoxColumn,
                    dataGridViewTextBoxColumn1,
                    statusTextBoxColumn,
                    targetHardwareDataGridViewTextBoxColumn,
                    nTIDDataGridViewTextBoxColumn,
                    operationModeDataGridViewTextBoxColumn
                });
            _dataGridViewConfig.DataSource = configBindingSourceBindingSource;
            resources.ApplyResources(_dataGridViewConfig, "_dataGridViewConfig");
            _dataGridViewConfig.Name = "_dataGridViewConfig";
            _dataGridViewConfig.ReadOnly = true;
            _dataGridViewConfig.RowTemplate.DefaultCellStyle.Font = new Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            _dataGridViewConfig.RowTemplate.DefaultCellStyle.ForeColor = Color.Black;
            _dataGridViewConfig.SelectionMode = DataGridViewSelectionMode.FullRowSelect;
            _dataGridViewConfig.SelectionChanged += DataGridViewConfig_SelectionChanged;
            //
            // typeDataGridViewTextBoxColumn
            //
            typeDataGridViewTextBoxColumn.DataPropertyName = "ConfigType";
            typeDataGridViewTextBoxColumn.FillWeight = 16F;
            resources.ApplyResources(typeDataGridViewTextBoxColumn, "typeDataGridViewTextBoxColumn");
            typeDataGridViewTextBoxColumn.Name = "typeDataGridViewTextBoxColumn";
            typeDataGridViewTextBoxColumn.ReadOnly = true;
            //
            // dataGridViewTextBoxColumn1
            //
            dataGridViewTextBoxColumn1.DataPropertyName = "CodeAndVersion";
            dataGridViewTextBoxColumn1.FillWeight = 20F;
            resources.ApplyResources(dataGridViewTextBoxColumn1, "dataGridViewTextBoxColumn1");
            dataGridViewTextBoxColumn1.Name = "dataGridViewTextBoxColumn1";
            dataGridViewTextBoxColumn1.ReadOnly = true;
            //
            // statusTextBoxColumn
            //
            statusTextBoxColumn.DataPropertyName = "Status";
            statusTextBoxColumn.FillWeight = 16F;
            resources.ApplyResources(statusTextBoxColumn, "statusTextBoxColumn");
            statusTextBoxColumn.Name = "statusTextBoxColumn";
            statusTextBoxColumn.ReadOnly = true;
            //
            // targetHardwareDataGridViewTextBoxColumn
            //
            targetHardwareDataGridViewTextBoxColumn.DataPropertyName = "TargetHardware";
            targetHardwareDataGridViewTextBoxColumn.FillWeight = 16F;
            resources.ApplyResources(targetHardwareDataGridViewTextBoxColumn, "targetHardwareDataGridViewTextBoxColumn");
            targetHardwareDataGridViewTextBoxColumn.Name = "targetHardwareDataGridViewTextBoxColumn";
            targetHardwareDataGridViewTextBoxColumn.ReadOnly = true;
            //
            // nTIDDataGridViewTextBoxColumn
            //
            nTIDDataGridViewTextBoxColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader;
            nTIDDataGridViewTextBoxColumn.DataPropertyName = "NetworkId";
            nTIDDataGridViewTextBoxColumn.FillWeight = 16F;
            resources.ApplyResources(nTIDDataGridViewTextBoxColumn, "nTIDDataGridViewTextBoxColumn");
            nTIDDataGridViewTextBoxColumn.Name = "nTIDDataGridViewTextBoxColumn";
            nTIDDataGridViewTextBoxColumn.ReadOnly = true;
            //
            // operationModeDataGridViewTextBoxColumn
            //
            operationModeDataGridViewTextBoxColumn.DataPropertyName = "OperationModeDescription";
            operationModeDataGridViewTextBoxColumn.FillWeight = 16F;
            resources.ApplyResources(operationModeDataGridViewTextBoxColumn, "operationModeDataGridViewTextBoxColumn");
            operationModeDataGridViewTextBoxColumn.Name = "operationModeDataGridViewTextBoxColumn";
            operationModeDataGridViewTextBoxColumn.ReadOnly = true;
            //
            // configBindingSourceBindingSource
            //
            configBindingSourceBindingSource.DataSource = typeof(ConfigBindingSource);
            //
            // panel1
            //
            panel1.Controls.Add(_labelReadWriteProtectionState);
            panel1.Controls.Add(_labelReadWriteProtection);
            panel1.Controls.Add(_buttonSaveDetails);
            resources.ApplyResources(panel1, "panel1");
            panel1.Name = "panel1";
            //
            // _labelReadWriteProtectionState
            //
            resources.ApplyResources(_labelReadWriteProtectionState, "_labelReadWriteProtectionState");
            _labelReadWriteProtectionState.Name = "_labelReadWriteProtectionState";
            //
            // _labelReadWriteProtection
            //
            resources.ApplyResources(_labelReadWriteProtection, "_labelReadWriteProtection");
            _labelReadWriteProtection.Name = "_labelReadWriteProtection";
            //
            // _buttonSaveDetails
            //
            resources.ApplyResources(_buttonSaveDetails, "_buttonSaveDetails");
            _buttonSaveDetails.Name = "_buttonSaveDetails";
            _buttonSaveDetails.UseVisualStyleBackColor = true;
            _buttonSaveDetails.Click += ButtonSaveDetails_Click;
            //
            // _textBoxCurrentUpgrade
            //
            tableLayoutPanel1.SetColumnSpan(_textBoxCurrentUpgrade, 5);
            resources.ApplyResources(_textBoxCurrentUpgrade, "_textBoxCurrentUpgrade");
            _textBoxCurrentUpgrade.Name = "_textBoxCurrentUpgrade";
            _textBoxCurrentUpgrade.ReadOnly = true;
            _textBoxCurrentUpgrade.TabStop = false;
            //
            // _statusStrip
            //
            _statusStrip.Items.AddRange(new ToolStripItem[]
                {
                    _toolStripStatusLabelStatus,
                    toolStripStatusLabel1,
                    _toolStripStatusLabelBaudRate
                });
            resources.ApplyResources(_statusStrip, "_statusStrip");
            _statusStrip.Name = "_statusStrip";
            //
            // _toolStripStatusLabelStatus
            //
            _toolStripStatusLabelStatus.Name = "_toolStripStatusLabelStatus";
            resources.ApplyResources(_toolStripStatusLabelStatus, "_toolStripStatusLabelStatus");
            //
            // toolStripStatusLabel1
            //
            toolStripStatusLabel1.Name = "toolStripStatusLabel1";
            resources.ApplyResources(toolStripStatusLabel1, "toolStripStatusLabel1");
            toolStripStatusLabel1.Spring = true;
            //
            // _toolStripStatusLabelBaudRate
            //
            _toolStripStatusLabelBaudRate.Name = "_toolStripStatusLabelBaudRate";
            resources.ApplyResources(_toolStripStatusLabelBaudRate, "_toolStripStatusLabelBaudRate");
            //
            // _menuStrip
            //
            _menuStrip.Items.AddRange(new ToolStripItem[]
                {
                    fileToolStripMenuItem,
                    _menuDeviceConfiguration,
                    _viewToolStripMenuItem,
                    toolsToolStripMenuItem,
                    _helpToolStripMenuItem
                });
            resources.ApplyResources(_menuStrip, "_menuStrip");
            _menuStrip.Name = "_menuStrip";
            //
            // fileToolStripMenuItem
            //
            fileToolStripMenuItem.DropDownItems.AddRange(new ToolStripItem[] { exitToolStripMenuItem });
            fileToolStripMenuItem.Name = "fileToolStripMenuItem";
            resources.ApplyResources(fileToolStripMenuItem, "fileToolStripMenuItem");
            //
            // exitToolStripMenuItem
            //
            exitToolStripMenuItem.Name = "exitToolStripMenuItem";
            resources.ApplyResources(exitToolStripMenuItem, "exitToolStripMenuItem");
            exitToolStripMenuItem.Click += ExitToolStripMenuItem_Click;
            //
            // _menuDeviceConfiguration
            //
            _menuDeviceConfiguration.DropDownItems.AddRange(new ToolStripItem[]
                {
                    _readingKeysMenuItem,
                    _lockTerminalToolStripMenuItem,
                    _unlockTerminalToolStripMenuItem,
                    _toolStripSeparatorDeviceConfig,
                    _configAdvancedToolStripMenuItem
                });
            _menuDeviceConfiguration.Name = "_menuDeviceConfiguration";
            resources.ApplyResources(_menuDeviceConfiguration, "_menuDeviceConfiguration");
            _menuDeviceConfiguration.DropDownOpening += MenuDeviceConfiguration_DropDownOpening;
            //
            // _readingKeysMenuItem
            //
            _readingKeysMenuItem.ForeColor = SystemColors.GrayText;
            resources.ApplyResources(_readingKeysMenuItem, "_readingKeysMenuItem");
            _readingKeysMenuItem.Name = "_readingKeysMenuItem";
            //
            // _lockTerminalToolStripMenuItem
            //
            resources.ApplyResources(_lockTerminalToolStripMenuItem, "_lockTerminalToolStripMenuItem");
            _lockTerminalToolStripMenuItem.Name = "_lockTerminalToolStripMenuItem";
            _lockTerminalToolStripMenuItem.Click += MenuDeviceConfigurationLockTerminal_Click;
            //
            // _unlockTerminalToolStripMenuItem
            //
            resources.ApplyResources(_unlockTerminalToolStripMenuItem, "_unlockTerminalToolStripMenuItem");
            _unlockTerminalToolStripMenuItem.Name = "_unlockTerminalToolStripMenuItem";
            _unlockTerminalToolStripMenuItem.Click += MenuDeviceConfigurationUnlockTerminal_Click;
            //
            // _toolStripSeparatorDeviceConfig
            //
            _toolStripSeparatorDeviceConfig.Name = "_toolStripSeparatorDeviceConfig";
            resources.ApplyResources(_toolStripSeparatorDeviceConfig, "_toolStripSeparatorDeviceConfig");
            //
            // _configAdvancedToolStripMenuItem
            //
            resources.ApplyResources(_configAdvancedToolStripMenuItem, "_configAdvancedToolStripMenuItem");
            _configAdvancedToolStripMenuItem.Name = "_configAdvancedToolStripMenuItem";
            _configAdvancedToolStripMenuItem.Click += MenuDeviceConfigurationAdvanced_Click;
            //
            // _viewToolStripMenuItem
            //
            _viewToolStripMenuItem.DropDownItems.AddRange(new ToolStripItem[] { _viewAdvancedToolStripMenuItem });
            _viewToolStripMenuItem.Name = "_viewToolStripMenuItem";
            resources.ApplyResources(_viewToolStripMenuItem, "_viewToolStripMenuItem");
            //
            // _viewAdvancedToolStripMenuItem
            //
            _viewAdvancedToolStripMenuItem.CheckOnClick = true;
            _viewAdvancedToolStripMenuItem.Name = "_viewAdvancedToolStripMenuItem";
            resources.ApplyResources(_viewAdvancedToolStripMenuItem, "_viewAdvancedToolStripMenuItem");
            _viewAdvancedToolStripMenuItem.CheckedChanged += ViewAdvancedToolStripMenuItem_CheckChanged;
            //
            // toolsToolStripMenuItem
            //
            toolsToolStripMenuItem.DropDownItems.AddRange(new ToolStripItem[] { selectLocaleToolStripMenuItem });
            toolsToolStripMenuItem.Name = "toolsToolStripMenuItem";
            resources.ApplyResources(toolsToolStripMenuItem, "toolsToolStripMenuItem");
            //
            // selectLocaleToolStripMenuItem
            //
            selectLocaleToolStripMenuItem.DropDownItems.AddRange(new ToolStripItem[]
                {
                    englishUnitedStatesToolStripMenuItem,
                    spanishToolStripMenuItem,
                    frenchToolStripMenuItem,
                    portugeseBrazilToolStripMenuItem
                });
            selectLocaleToolStripMenuItem.Name = "selectLocaleToolStripMenuItem";
            resources.ApplyResources(selectLocaleToolStripMenuItem, "selectLocaleToolStripMenuItem");
            //
            // englishUnitedStatesToolStripMenuItem
            //
            englishUnitedStatesToolStripMenuItem.Name = "englishUnitedStatesToolStripMenuItem";
            resources.ApplyResources(englishUnitedStatesToolStripMenuItem, "englishUnitedStatesToolStripMenuItem");
            englishUnitedStatesToolStripMenuItem.Click += englishUnitedStatesToolStripMenuItem_Click;
            //
            // spanishToolStripMenuItem
            //
            spanishToolStripMenuItem.Name = "spanishToolStripMenuItem";
            resources.ApplyResources(spanishToolStripMenuItem, "spanishToolStripMenuItem");
            spanishToolStripMenuItem.Click += spanishToolStripMenuItem_Click;
            //
            // frenchToolStripMenuItem
            //
            frenchToolStripMenuItem.Name = "frenchToolStripMenuItem";
            resources.ApplyResources(frenchToolStripMenuItem, "frenchToolStripMenuItem");
            frenchToolStripMenuItem.Click += frenchToolStripMenuItem_Click;
            //
            // portugeseBrazilToolStripMenuItem
            //
            portugeseBrazilToolStripMenuItem.Name = "portugeseBrazilToolStripMenuItem";
            resources.ApplyResources(portugeseBrazilToolStripMenuItem, "portugeseBrazilToolStripMenuItem");
            portugeseBrazilToolStripMenuItem.Click += portugeseBrazilToolStripMenuItem_Click;
            //
            // _helpToolStripMenuItem
            //
            _helpToolStripMenuItem.Name = "_helpToolStripMenuItem";
            resources.ApplyResources(_helpToolStripMenuItem, "_helpToolStripMenuItem");
            _helpToolStripMenuItem.Click += HelpToolStripMenuItem_Click;
            //
            // MainForm
            //
            AllowDrop = true;
            resources.ApplyResources(this, "$this");
            AutoScaleMode = AutoScaleMode.Font;
            Controls.Add(_statusStrip);
            Controls.Add(_menuStrip);
            Controls.Add(tableLayoutPanel1);
            ForeColor = SystemColors.ControlText;
            _helpProvider.SetHelpKeyword(this, resources.GetString("$this.HelpKeyword"));
            _helpProvider.SetHelpNavigator(this, (HelpNavigator)resources.GetObject("$this.HelpNavigator"));
            MainMenuStrip = _menuStrip;
            Name = "MainForm";
            _helpProvider.SetShowHelp(this, (bool)resources.GetObject("$this.ShowHelp"));
            FormClosing += MainForm_FormClosing;
            DragDrop += MainForm_DragDrop;
            DragEnter += MainForm_DragEnter;
            tableLayoutPanel1.ResumeLayout(false);
            tableLayoutPanel1.PerformLayout();
            ((ISupportInitialize)_commPortBindingSource).EndInit();
            _groupBoxConfiguration.ResumeLayout(false);
            tableLayoutPanel2.ResumeLayout(false);
            ((ISupportInitialize)_dataGridViewConfig).EndInit();
            ((ISupportInitialize)configBindingSourceBindingSource).EndInit();
            panel1.ResumeLayout(false);
            panel1.PerformLayout();
            _statusStrip.ResumeLayout(false);
            _statusStrip.PerformLayout();
            _menuStrip.ResumeLayout(false);
            _menuStrip.PerformLayout();
            ResumeLayout(false);
            PerformLayout();
        }
    }
}
