/*
 * Parses the command-line arguments into read-only option properties in a single pass. Switches
 * start with "-" or "/" and are matched without regard to case. Unknown switches and stray values
 * are ignored. A switch that appears more than once keeps its last value, and -W and -LS both
 * write ReadWriteProtectionGroupId.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;

namespace Garteno.UpgradeApplication.UserInterface
{
    public class ProgramOptions
    {
        /// <summary>
        /// Used by -L when no log file path follows the switch.
        /// </summary>
        public const string DefaultLogFileName = "DLC.log";
        private const string DefaultBaudRate = "Auto";
        /// <summary>
        /// The baud rate -S uses when no rate follows it.
        /// </summary>
        private const string DefaultSafeModeBaudRate = "19200";

        public bool ShowUsage { get; private set; }

        public string CommPort { get; private set; }

        public bool SafeMode { get; private set; }

        public string BaudRate { get; private set; }

        public bool LeaveInUpgradeMode { get; private set; }

        public IList<string> Images { get; private set; }

        public bool ReportConfiguration { get; private set; }

        public string ReportConfigurationFile { get; private set; }

        public bool UnprotectedMode { get; private set; }

        public bool Replace { get; private set; }

        public string EraseImageQCode { get; private set; }

        public bool Verbose { get; private set; }

        public bool ErrorsToStandardOut { get; private set; }

        public string LogFile { get; private set; }

        public bool PauseOnCompletion { get; private set; }

        public bool FactoryMode { get; private set; }

        /// <summary>
        /// Left null when -A is absent; the password handler cancels requests in that case.
        /// </summary>
        public string Password { get; private set; }

        public bool LoadSystemConfigurationTable { get; private set; }

        public string DesiredHardwareId { get; private set; }

        public int DesiredNetworkId { get; private set; }

        public int DesiredPriority { get; private set; }

        public bool EnableReadWriteProtection { get; private set; }

        public bool DisableReadWriteProtection { get; private set; }

        public string ReadWriteProtectionGroupId { get; private set; }

        /// <summary>
        /// Left null unless -ADVANCED is followed by a value.
        /// </summary>
        public string Advanced { get; private set; }

        public string UpgradeAppSRecordPath { get; private set; }

        public ProgramOptions(string[] args)
        {
            ShowUsage = false;
            CommPort = string.Empty;
            SafeMode = false;
            BaudRate = DefaultBaudRate;
            LeaveInUpgradeMode = false;
            Images = new List<string>();
            ReportConfiguration = false;
            ReportConfigurationFile = string.Empty;
            UnprotectedMode = false;
            Replace = false;
            EraseImageQCode = string.Empty;
            Verbose = false;
            ErrorsToStandardOut = false;
            LogFile = string.Empty;
            FactoryMode = false;
            EnableReadWriteProtection = false;
            ReadWriteProtectionGroupId = string.Empty;
            // Null means no -M directory was given.
            UpgradeAppSRecordPath = null;

            // Values following a switch are not skipped by the index, but they do not begin with
            // "-" or "/" and so are not read as switches.
            for (var i = 0; i < args.Length; i++)
            {
                if (args[i].StartsWith("-") || args[i].StartsWith("/"))
                {
                    var option = args[i].Substring(1).ToUpper();
                    switch (option)
                    {
                        case "ADVANCED":
                            if (HasAnotherParameter(args, i))
                            {
                                Advanced = args[i + 1];
                            }
                            break;
                        case "A":
                            // Reads the next argument without checking that one exists.
                            Password = args[i + 1];
                            break;
                        case "C":
                            if (HasAnotherParameter(args, i))
                            {
                                CommPort = args[i + 1];
                            }
                            break;
                        case "D":
                            DisableReadWriteProtection = true;
                            break;
                        case "E":
                            // Like -A, takes the next argument as the value without checking that
                            // one exists.
                            EraseImageQCode = args[i + 1];
                            break;
                        case "F":
                            FactoryMode = true;
                            break;
                        case "FR":
                            Replace = true;
                            break;
                        case "?":
                        case "H":
                        case "HELP":
                            ShowUsage = true;
                            break;
                        case "I":
                            // Collects every following argument until one starts with "-"; for
                            // example "-I a.s19 b.s19 -V" adds two images.
                            foreach (var image in args.Skip(i + 1))
                            {
                                if (image.StartsWith("-"))
                                {
                                    break;
                                }
                                Images.Add(image);
                            }
                            break;
                        case "L":
                            // With no following value, or an empty one, the log file defaults to
                            // DLC.log in the current directory.
                            if (HasAnotherParameter(args, i))
                            {
                                LogFile = args[i + 1];
                            }
                            if (String.IsNullOrEmpty(LogFile))
                            {
                                LogFile = Path.Combine(Environment.CurrentDirectory, DefaultLogFileName);
                            }
                            break;
                        case "LS":
                            // Needs hardware ID, network ID and priority, with an optional group
                            // ID; for example "-LS HW1 5 2 G7". The table is loaded only if both
                            // numbers parse, and any missing or non-numeric value shows the usage
                            // text instead.
                            if (HasAnotherParameter(args, i) && HasAnotherParameter(args, i + 1) && HasAnotherParameter(args, i + 2))
                            {
                                string networkID = args[i + 2];
                                // A valid network ID is stored even if the priority that follows
                                // fails to parse.
                                if (SetIntFromString(networkID, v => DesiredNetworkId = v))
                                {
                                    string priority = args[i + 3];
                                    if (SetIntFromString(priority, v => DesiredPriority = v))
                                    {
                                        LoadSystemConfigurationTable = true;
                                        DesiredHardwareId = args[i + 1];
                                        if (HasAnotherParameter(args, i + 3))
                                        {
                                            ReadWriteProtectionGroupId = args[i + 4];
                                        }
                                    }
                                    else
                                    {
                                        ShowUsage = true;
                                    }
                                }
                                else
                                {
                                    ShowUsage = true;
                                }
                            }
                            else
                            {
                                ShowUsage = true;
                            }
                            break;
                        case "M":
                            // A -M directory that does not exist throws during parsing, which
                            // Execute handles as an unhandled error.
                            if (HasAnotherParameter(args, i))
                            {
                                UpgradeAppSRecordPath = args[i + 1];
                                if (!Directory.Exists(UpgradeAppSRecordPath))
                                {
                                    throw new DirectoryNotFoundException(
                                        string.Format(UpgradeApplicationResources.Properties.Resources.UpgradeAppDirNotFound, UpgradeAppSRecordPath));
                                }
                            }
                            else
                            {
                                ShowUsage = true;
                            }
                            break;
                        case "N":
                            LeaveInUpgradeMode = true;
                            break;
                        case "P":
                            PauseOnCompletion = true;
                            break;
                        case "R":
                            ReportConfiguration = true;
                            if (HasAnotherParameter(args, i))
                            {
                                ReportConfigurationFile = args[i + 1];
                            }
                            break;
                        case "S":
                            // Safe mode sets its default rate first so a following value can
                            // override it.
                            SafeMode = true;
                            BaudRate = DefaultSafeModeBaudRate;
                            if (HasAnotherParameter(args, i))
                            {
                                BaudRate = args[i + 1];
                            }
                            break;
                        case "U":
                            UnprotectedMode = true;
                            break;
                        case "V":
                            Verbose = true;
                            break;
                        case "ES":
                            ErrorsToStandardOut = true;
                            break;
                        case "W":
                            EnableReadWriteProtection = true;
                            if (HasAnotherParameter(args, i))
                            {
                                ReadWriteProtectionGroupId = args[i + 1];
                            }
                            break;
                    }
                }
            }
        }

        /// <summary>
        /// True when an argument follows position i and it does not start with "-". For example, in
        /// ["-C","COM3"] with i = 0 this is true, but "-C -V" gives false.
        /// </summary>
        private static bool HasAnotherParameter(string[] args, int i)
        {
            return args.Length > i + 1 && !args[i + 1].StartsWith("-");
        }

        /// <summary>
        /// Calls the setter only when the text parses as an Int32 and reports whether it did.
        /// </summary>
        private static bool SetIntFromString(string id, Action<int> setValue)
        {
            var value = 0;
            if (Int32.TryParse(id, out value))
            {
                setValue(value);
                return true;
            }
            return false;
        }
    }
}
