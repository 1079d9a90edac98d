/*
 * Command-line front end that drives the upgrade facade and turns its events and exceptions into
 * console output and a process exit code. Execute parses the options, validates the port and
 * unprotected mode, then runs the report, erase, upgrade, configuration-table and protection steps
 * in a fixed order. The facade's events print progress, answer confirmation and password requests,
 * and show the power-cycle dialog. Every handler and validation step writes to the shared
 * _exitCode, and the last code set is what Execute returns.
 */
using System;
using System.IO;
using System.IO.Ports;
using System.Linq;
using System.Reflection;
using System.Text;
using System.Threading;
using Garteno.Protocols.UpgradeApplication;
using Garteno.Protocols.UpgradeApplication.Packets.Fields;
using Garteno.Protocols.UpgradeApplication.Products;
using Garteno.UpgradeApplication.UserInterface.Console;
using Garteno.UpgradeApplication.UserInterface.Facade;
using Garteno.Utilities;

namespace Garteno.UpgradeApplication.UserInterface
{
    /// <summary>
    /// Values follow declaration order from zero, so NoProblem is 0; Execute returns the numeric
    /// value as the process exit code.
    /// </summary>
    public enum ExitCode
    {
        NoProblem,
        InvalidCommPortSpecified,
        ImageInaccessible,
        UnhandledError,
        TimeoutOccurred,
        UpgradeProtected,
        FlashTooSmall,
        NotAuthorisedForUnprotectedMode,
        ComponentLocked,
        UnauthorisedComponents,
        SpecifiedQCodeNotUnique,
        LockedOut,
        WrongPassword,
        NoPassword,
        DeviceConfigurationError,
    }

    /// <summary>
    /// The constructor only subscribes to the facade's events; nothing runs until Execute is
    /// called.
    /// </summary>
    public class CommandLineInterface
    {
        private readonly IUpgradeApplicationFacade _upgradeApplication;
        /// <summary>
        /// Null until Execute parses the arguments, which is why the output helpers check for null
        /// before reading it.
        /// </summary>
        private ProgramOptions _options;
        private readonly string[] _args;
        /// <summary>
        /// Starts as NoProblem and is overwritten by whichever check or handler fails last.
        /// </summary>
        private ExitCode _exitCode;
        /// <summary>
        /// These four flags track password answers across repeated PasswordRequired events and are
        /// turned into exit codes only after the try block in Execute.
        /// </summary>
        private bool _alreadyAskedForPassword;
        private bool _correctPasswordForAtLeastOneKey;
        private bool _passwordRequired;
        private bool _wrongPassword;
        private string _previousAskedForPasswordPrompt = string.Empty;
        /// <summary>
        /// Last baud rate printed, so repeated change events with the same value are not shown
        /// again.
        /// </summary>
        private string _currentBaudRage = string.Empty;

        public CommandLineInterface(string[] args, IUpgradeApplicationFacade upgradeApplication)
        {
            _upgradeApplication = upgradeApplication;
            _upgradeApplication.BaudRateChanged += UpgradeApplication_BaudRateChanged;
            _upgradeApplication.ConfirmUpgrade += UpgradeApplication_ConfirmUpgrade;
            _upgradeApplication.PowerCycleRequired += UpgradeApplication_PowerCycleRequired;
            _upgradeApplication.ReportConfigurationResult += UpgradeApplication_ReportConfigurationResult;
            _upgradeApplication.ReportSkippedComponents += UpgradeApplication_ReportSkippedComponents;
            _upgradeApplication.StartNonInterruptibleAction += UpgradeApplication_StartNonInterruptableAction;
            _upgradeApplication.UploadProgressUpdate += UpgradeApplication_UploadProgressUpdate;
            _upgradeApplication.ExceptionOccurred += UpgradeApplication_ExceptionOccurred;
            _upgradeApplication.PasswordRequired += UpgradeApplication_PasswordRequired;
            _args = args;
        }

        /// <summary>
        /// Answers every password request with the single password given by -A. A repeat of the
        /// prompt just answered means the device rejected it, so the request is cancelled and
        /// marked wrong. For example, prompts "key1", "key2", "key2" give the password twice, set
        /// the at-least-one-key flag on the second, then cancel on the third.
        /// </summary>
        private void UpgradeApplication_PasswordRequired(object sender, InputRequiredEventArgs eventArgs)
        {
            // With no -A password the request is cancelled rather than answered, and Execute later
            // reports NoPassword.
            if (_options.Password == null)
            {
                eventArgs.Cancel = true;
                _passwordRequired = true;
                return;
            }
            // Set when a different prompt follows an answered one, which means the previous key
            // accepted the password.
            if (_alreadyAskedForPassword && _previousAskedForPasswordPrompt != eventArgs.Prompt)
            {
                _correctPasswordForAtLeastOneKey = true;
            }
            if (_alreadyAskedForPassword && _previousAskedForPasswordPrompt == eventArgs.Prompt)
            {
                eventArgs.Cancel = true;
                _wrongPassword = true;
                return;
            }
            eventArgs.Response = _options.Password;
            _alreadyAskedForPassword = true;
            _previousAskedForPasswordPrompt = eventArgs.Prompt;
        }

        /// <summary>
        /// Throwing inside the handler sends the reported exception back through the facade call
        /// that raised the event.
        /// </summary>
        private void UpgradeApplication_ExceptionOccurred(object sender, EventArgs<Exception> e)
        {
            throw e.Data;
        }

        /// <summary>
        /// Maps an exception to an error message and exit code; the type checks run in order and
        /// the first match wins. Any type not listed prints both its own message and the facade's
        /// failure status, then sets UnhandledError.
        /// </summary>
        private void HandleException(Exception e)
        {
            // Added checking for a few exceptions
            if (e is TimeoutException)
            {
                WriteError(e.Message);
                _exitCode = ExitCode.TimeoutOccurred;
                return;
            }

            if (e is UpgradeProtectedException)
            {
                // is it wise to inject the string right into the error message, but don't see another way outside of possibly making this class a bit more aware
                WriteError(_upgradeApplication.ProtectedErrorMessage);
                _exitCode = ExitCode.UpgradeProtected;
                return;
            }

            if (e is FlashTooSmallException)
            {
                WriteError(e.Message);
                _exitCode = ExitCode.FlashTooSmall;
                return;
            }

            if (e is ComponentLockedException)
            {
                WriteError(e.Message);
                _exitCode = ExitCode.ComponentLocked;
                return;
            }

            if (e is FileNotFoundException)
            {
                WriteError(e.Message);
                _exitCode = ExitCode.ImageInaccessible;
                return;
            }

            if (e is KeyLockedOutException)
            {
                WriteError(e.Message);
                _exitCode = ExitCode.LockedOut;
                return;
            }

            if (e is DeviceConfigurationException)
            {
                WriteError(e.Message);
                _exitCode = ExitCode.DeviceConfigurationError;
                return;
            }

            //Solution to SSE-15765 (Use failure status message from upgrade application for all other exceptions)
            WriteError(e.Message);
            WriteError(_upgradeApplication.FailureStatusMessage);
            _exitCode = ExitCode.UnhandledError;
        }

        private string _lastTask = string.Empty;
        private string _lastFirmwareId = string.Empty;

        ///<summary>
        /// Show upgrade progress
        /// </summary>
        private void UpgradeApplication_UploadProgressUpdate(object sender, ProgressEventArgs e)
        {
            if (e.Task != _lastTask || e.FirmwareId != _lastFirmwareId)
            {
                _lastTask = e.Task;
                _lastFirmwareId = e.FirmwareId;
                WriteLine("");
                if (!string.IsNullOrEmpty(e.FirmwareId))
                {
                    Write("{0} {1}.", e.Task, e.FirmwareId);
                }
                else
                {
                    WriteLine(e.Task);
                }
            }
            else
            {
                Write(".");
            }
        }

        /// <summary>
        /// The string carried by the event is not used; a fixed warning is printed instead.
        /// </summary>
        private void UpgradeApplication_StartNonInterruptableAction(object sender, EventArgs<string> e)
        {
            WriteLine("Do not terminate the upgrade until this task has completed. Doing so may result in damage to your terminal");
        }

        /// <summary>
        /// Unauthorised images set UnauthorisedComponents and are printed as errors. Already-loaded
        /// images are only listed, and only when verbose, so they leave the exit code unchanged.
        /// </summary>
        private void UpgradeApplication_ReportSkippedComponents(object sender, ReportSkippedComponentsEventArgs e)
        {
            if (e.Unauthorised.Any())
            {
                _exitCode = ExitCode.UnauthorisedComponents;
                WriteError(string.Empty);
                WriteError("Some images were not authorised for the attached device and were not uploaded.");
                foreach (var details in e.Unauthorised)
                {
                    WriteError(details);
                }
            }

            if (e.AlreadyLoaded.Any())
            {
                WriteLine("Some images were skipped as they were already loaded. Use the -FR switch to force replacement of these images.");
                foreach (var details in e.AlreadyLoaded)
                {
                    WriteLine(details);
                }
            }
        }

        /// <summary>
        /// Prints the configuration table to the console and builds the same rows as CSV text. In
        /// factory mode each device with a flash ID adds two extra rows. The CSV is written to the
        /// -R file only when one was given.
        /// </summary>
        private void UpgradeApplication_ReportConfigurationResult(object sender, System.EventArgs e)
        {
            var configFile = new StringBuilder();

            WriteLine(Environment.NewLine);
            WriteLine(GetTabbedLine("Type", "Image", "Status", "Hardware", "NTId", "Operation Mode"));
            configFile.AppendLine(GetCsvLine("Type", "Image", "Status", "Hardware", "NTId", "Operation Mode"));
            foreach (ConfigBindingSource config in _upgradeApplication.ConfigurationReport)
            {
                WriteLine(GetTabbedLine(config));
                configFile.AppendLine(GetCsvLine(config));
            }

            if (_options.FactoryMode)
            {
                foreach (IDevice device in _upgradeApplication.ConnectedDevices)
                {
                    if (!String.IsNullOrEmpty(device.FlashIdString))
                    {
                        WriteLine(GetTabbedFactoryLines(device));
                        configFile.AppendLine(GetCsvFactoryLines(device));
                    }
                }
            }
            if (!String.IsNullOrEmpty(_options.ReportConfigurationFile))
            {
                try
                {
                    using (var writer = new StreamWriter(_options.ReportConfigurationFile))
                    {
                        writer.Write(configFile);
                    }
                }
                catch
                {
                    _exitCode = ExitCode.UnhandledError;
                    throw;
                }
            }
        }

        /// <summary>
        /// Produces the two factory rows, flash ID and FPGA 2C5 flag, joined by a newline; both are
        /// reported as OK and Active for the device's hardware and network ID.
        /// </summary>
        private static string GetCsvFactoryLines(IDevice device)
        {
            string target = ConfigBindingSource.LookupTargetHardware(device.HardwareId, string.Empty);
            string nId = device.NetworkId.ToString();
            string flashId = device.FlashIdString;
            string fpga = device.IsFpga2C5.ToString();
            var buffer = new StringBuilder();

            buffer.Append(GetCsvLine("Flash ID", flashId, "OK", target, nId, "Active"));
            buffer.Append(Environment.NewLine);
            buffer.Append(GetCsvLine("FPGA 2C5", fpga, "OK", target, nId, "Active"));
            return buffer.ToString();
        }

        private static string GetTabbedFactoryLines(IDevice device)
        {
            string target = ConfigBindingSource.LookupTargetHardware(device.HardwareId, string.Empty);
            string nId = device.NetworkId.ToString();
            string flashId = device.FlashIdString;
            string fpga = device.IsFpga2C5.ToString();
            var buffer = new StringBuilder();

            buffer.Append(GetTabbedLine("Flash ID", flashId, "OK", target, nId, "Active"));
            buffer.Append(Environment.NewLine);
            buffer.Append(GetTabbedLine("FPGA 2C5", fpga, "OK", target, nId, "Active"));
            return buffer.ToString();
        }

        /// <summary>
        /// These overloads flatten a configuration row into the same six columns as the header.
        /// </summary>
        private static string GetCsvLine(ConfigBindingSource config)
        {
            return GetCsvLine(config.ConfigType, config.CodeAndVersion, config.Status, config.TargetHardware,
                              config.NetworkId.ToString(), config.OperationModeDescription);
        }

        private static string GetTabbedLine(ConfigBindingSource config)
        {
            return GetTabbedLine(config.ConfigType, config.CodeAndVersion, config.Status, config.TargetHardware,
                                 config.NetworkId.ToString(), config.OperationModeDescription);
        }


        /// <summary>
        /// Joins the six fields with commas in header order, writing each value exactly as given.
        /// </summary>
        private static string GetCsvLine(string type, string image, string status, string hardware, string networkID, string operationMode)
        {
            var line = new StringBuilder();
            line.Append(type);
            line.Append(",");
            line.Append(image);
            line.Append(",");
            line.Append(status);
            line.Append(",");
            line.Append(hardware);
            line.Append(",");
            line.Append(networkID);
            line.Append(",");
            line.Append(operationMode);
            return line.ToString();
        }

        /// <summary>
        /// Pads each column to a fixed width (20, 30, 10, 10, 8) and leaves the last column
        /// unpadded; for example "Type" takes 20 characters. PadRight never truncates, so a longer
        /// value pushes the later columns to the right.
        /// </summary>
        private static string GetTabbedLine(string type, string image, string status, string hardware, string networkID, string operationMode)
        {
            var line = new StringBuilder();
            line.Append(type.PadRight(20));
            line.Append(image.PadRight(30));
            line.Append(status.PadRight(10));
            line.Append(hardware.PadRight(10));
            line.Append(networkID.PadRight(8));
            line.Append(operationMode);
            return line.ToString();
        }

        /// <summary>
        /// The dialog's constructor blocks until the radio resets or a key is pressed; a keypress
        /// cancels the power cycle and marks the operation as cancelled on the facade.
        /// </summary>
        private void UpgradeApplication_PowerCycleRequired(object sender, PowerCycleRequiredEventArgs e)
        {
            var dialog = new ResetRadioRequestDialog(e.Data);
            if (dialog.CancelAction)
            {
                e.Data.Cancel();
                _upgradeApplication.LastOperationCancelled = true;
            }
        }

        /// <summary>
        /// Every confirmation is accepted without asking the user.
        /// </summary>
        private void UpgradeApplication_ConfirmUpgrade(object sender, ConfirmUpgradeEventArgs e)
        {
            e.Continue = true;
        }

        private void UpgradeApplication_BaudRateChanged(object sender, EventArgs<string> e)
        {
            if (_currentBaudRage != e.Data)
            {
                _currentBaudRage = e.Data;
                WriteLine("Baud Rate changed to \"{0}\"", e.Data);
            }
        }

        /// <summary>
        /// Runs the whole command line and returns the exit code. Exceptions from any step,
        /// including option parsing, are turned into an exit code by HandleException. Password
        /// results are checked afterwards and can override that code.
        /// </summary>
        public int Execute()
        {
            try
            {
                _options = new ProgramOptions(_args);

                if (_options.Verbose)
                {
                    ShowAnnouncement();
                }

                // A missing -C port counts as a usage error, and the usage text is shown instead
                // of running anything.
                var unexpectedComPortType = !ValidateCommPortCommandLineOptions();
                if (_options.ShowUsage || unexpectedComPortType)
                {
                    ShowUsage();
                }
                else
                {
                    // ValidateUnprotectedMode and ValidateCommPort report failure only through
                    // _exitCode, so the check below is what stops further work.
                    ValidateUnprotectedMode();

                    WriteLine("Setting LeaveInUpgradeMode to {0}", _options.LeaveInUpgradeMode);
                    _upgradeApplication.LeaveInUpgradeMode = _options.LeaveInUpgradeMode;

                    _upgradeApplication.Replace = _options.Replace;

                    ValidateCommPort(_upgradeApplication.CurrentCommPort);
                    _upgradeApplication.UpgradeAppSRecordPath = _options.UpgradeAppSRecordPath;

                    if (_exitCode == ExitCode.NoProblem)
                    {
                        _upgradeApplication.CurrentBaudRate = _options.BaudRate;

                        // Erasing also needs the configuration report, because ValidateEraseImage
                        // searches it for the image to erase.
                        if (_options.ReportConfiguration || !String.IsNullOrEmpty(_options.EraseImageQCode))
                        {
                            _upgradeApplication.ReportConfiguration(_options.FactoryMode, false);
                            if (_options.Images.Count > 0 || !String.IsNullOrEmpty(_options.EraseImageQCode))
                            {
                                Thread.Sleep(1000); // Wait just a bit so that there is time for the first report to print
                            }
                        }

                        // Runs only when -E was given and nothing has failed; it can set
                        // SpecifiedQCodeNotUnique, which then skips the upgrade.
                        ValidateEraseImage();

                        if (_options.Images.Count > 0 && _exitCode == ExitCode.NoProblem)
                        {
                            _upgradeApplication.Upgrade(_options.Images);
                        }

                        if (_options.LoadSystemConfigurationTable)
                        {
                            WriteLine("Will load a system configuration table into {0} with network ID {1}, priority {2}.",
                                                _options.DesiredHardwareId,
                                                _options.DesiredNetworkId,
                                                _options.DesiredPriority);
                            if (!String.IsNullOrEmpty(_options.ReadWriteProtectionGroupId))
                            {
                                WriteLine("Will enable read write protection with group ID {0}.", _options.ReadWriteProtectionGroupId);
                            }
                            _upgradeApplication.WriteConfigurationTable(_options.DesiredHardwareId,
                                    _options.DesiredNetworkId,
                                    _options.DesiredPriority,
                                    _options.ReadWriteProtectionGroupId);
                        }

                        if (_options.EnableReadWriteProtection)
                        {
                            _upgradeApplication.LockTerminal(_options.ReadWriteProtectionGroupId);
                        }

                        if (_options.DisableReadWriteProtection)
                        {
                            _upgradeApplication.UnlockTerminal();
                        }
                    }
                }
            }
            catch (Exception e)
            {
                HandleException(e);
            }

            // Checked even after an exception, since a cancelled password request can end the run
            // by an error.
            if (_passwordRequired)
            {
                WriteError(UpgradeApplicationResources.Properties.Resources.PasswordRequired);
                _exitCode = ExitCode.NoPassword;
            }
            if (_wrongPassword)
            {
                // A repeated prompt counts as a wrong password unless -W was given and at least
                // one key accepted the password.
                if (!_correctPasswordForAtLeastOneKey || !_options.EnableReadWriteProtection)
                {
                    WriteError(UpgradeApplicationResources.Properties.Resources.WrongPassword);
                    _exitCode = ExitCode.WrongPassword;
                }
            }

            // _options is null here when parsing threw, such as a -M directory that does not
            // exist.
            if (_options != null && _options.PauseOnCompletion)
            {
                // Leave this as a console write line - if users are using the pause switch and the program
                // wont print the message anyway and they dont want messages from the verbose switch.
                System.Console.WriteLine("Exit code is {0} ({1})", _exitCode, (int)_exitCode);
                System.Console.WriteLine("Press a key to terminate");
                System.Console.ReadKey();
            }
            return (int)_exitCode;
        }

        /// <summary>
        /// Unprotected mode goes to the facade only when the setting or the -ADVANCED value is
        /// "unprotected"; otherwise it is refused and the exit code recorded, and without -U the
        /// mode is cleared.
        /// </summary>
        private void ValidateUnprotectedMode()
        {
            if (_options.UnprotectedMode)
            {
                if (Console.Properties.Settings.Default.Advanced == "unprotected" || _options.Advanced == "unprotected")
                {
                    _upgradeApplication.UnprotectedMode = _options.UnprotectedMode;
                }
                else
                {
                    WriteError("Unprotected mode has not been enabled for this version of the firmware upgrade tool");
                    _exitCode = ExitCode.NotAuthorisedForUnprotectedMode;
                }
            }
            else
            {
                _upgradeApplication.UnprotectedMode = false;
            }
        }

        /// <summary>
        /// Finds active or unknown-mode images whose code and version start with the -E term. No
        /// match is an error. Several matches are an error unless the first is an exact match.
        /// Otherwise only the first match is erased; for example, term "Q12" matching "Q12" then
        /// "Q123" erases "Q12".
        /// </summary>
        private void ValidateEraseImage()
        {
            if (!String.IsNullOrEmpty(_options.EraseImageQCode) && _exitCode == ExitCode.NoProblem)
            {
                var images = from config in _upgradeApplication.ConfigurationReport
                             where config.CodeAndVersion.StartsWith(_options.EraseImageQCode)
                                   && (config.OperationMode == OperationMode.Active
                                       || config.OperationMode == OperationMode.Unknown)
                             select config;

                if (!images.Any())
                {
                    WriteError("Your search term matches no active or unknown images.");
                    _exitCode = ExitCode.SpecifiedQCodeNotUnique;
                }
                else if (images.Count() != 1 && images.First().CodeAndVersion != _options.EraseImageQCode)
                {
                    WriteError("Your search term matches multiple images. Please use a more specific search term.");
                    WriteError("Matching images are");
                    foreach (ConfigBindingSource image in images)
                    {
                        WriteError(image.CodeAndVersion);
                    }
                    _exitCode = ExitCode.SpecifiedQCodeNotUnique;
                }
                else
                {
                    _upgradeApplication.Erase(_options.CommPort, images.Take(1));
                }
            }
        }

        /// <summary>
        /// Returns false only when -C is missing; otherwise it passes the port name to the facade.
        /// </summary>
        private bool ValidateCommPortCommandLineOptions()
        {
            if (String.IsNullOrEmpty(_options.CommPort))
            {
                WriteError("Cannot continue, no comport specified (-C)");
                _exitCode = ExitCode.InvalidCommPortSpecified;
                return false;
            }

            _upgradeApplication.CurrentCommPort = _options.CommPort;
            return true;
        }

        /// <summary>
        /// Opens and closes the port once to see whether it can be used. Access and I/O errors
        /// become InvalidCommPortSpecified, and any other exception is rethrown to Execute.
        /// </summary>
        private void ValidateCommPort(string portName)
        {
            try
            {
                using (var port = new SerialPort(portName))
                {
                    port.Open();
                }
            }
            catch (Exception e)
            {
                if (e is UnauthorizedAccessException || e is IOException)
                {
                    WriteError(e.Message);
                    _exitCode = ExitCode.InvalidCommPortSpecified;
                }
                else
                {
                    throw;
                }
            }
        }

        /// <summary>
        /// Progress output goes through these helpers and is printed only with -V.
        /// </summary>
        private void Write(string message)
        {
            Write(message, string.Empty);
        }

        /// <summary>
        /// The message is used as a composite format string with the given arguments.
        /// </summary>
        private void Write(string message, params object[] args)
        {
            if (_options != null && _options.Verbose)
            {
                System.Console.Write(message, args);
            }
        }

        private void WriteLine(string message)
        {
            WriteLine(message, string.Empty);
        }

        private void WriteLine(string message, params object[] args)
        {
            if (_options != null && _options.Verbose)
            {
                System.Console.WriteLine(message, args);
            }
        }

        /// <summary>
        /// Errors are always printed, regardless of -V: to standard output with -ES, otherwise to
        /// standard error.
        /// </summary>
        private void WriteError(string message)
        {
            if (_options != null && _options.ErrorsToStandardOut)
            {
                System.Console.WriteLine(message);
            }
            else
            {
                System.Console.Error.WriteLine(message);
            }
        }

        public ExitCode ExitCode
        {
            get { return _exitCode; }
        }

        /// <summary>
        /// Prints the announcement followed by the usage text embedded in the assembly.
        /// </summary>
        private static void ShowUsage()
        {
            ShowAnnouncement();
            var stream = Assembly.GetExecutingAssembly().GetManifestResourceStream("Garteno.UpgradeApplication.UserInterface.Console.Usage.txt");
            var streamReader = new StreamReader(stream);
            System.Console.Write(streamReader.ReadToEnd());
        }

        /// <summary>
        /// The announcement resource is a format string whose {0} is replaced by the assembly
        /// version.
        /// </summary>
        private static void ShowAnnouncement()
        {
            var version = Assembly.GetExecutingAssembly().GetName().Version.ToString();
            var stream = Assembly.GetExecutingAssembly().GetManifestResourceStream("Garteno.UpgradeApplication.UserInterface.Console.Announcement.txt");
            var streamReader = new StreamReader(stream);
            System.Console.Write(string.Format(streamReader.ReadToEnd(),version));
        }
    }
} 
