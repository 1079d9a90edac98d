/*
 * Turns the program's argument array into settings and an ordered list of tasks. The constructor
 * first resets most settings to their defaults, then walks the arguments left to right. Arguments
 * starting with '-' are matched against option names without regard to case, and every other
 * argument is ignored by the loop, whether or not an option has already read it as a value.
 * Options that take values read them from the following arguments, and HasAnotherParameter refuses
 * any value that begins with '-'. A rejected option makes RaiseError throw a FormatException, so
 * construction either completes with a TaskQueue or fails at the first bad option.
 */
using System;
using System.Collections.Generic;
using System.IO;

namespace CommandLineInterface
{
    public class ProgramOptions
    {
        public ProgramOptions(string[] args)
        {
            // Tasks are appended as their options are met, so TaskQueue keeps the command-line
            // order of the options.
            List<ITask> tasks = new List<ITask>();

            // With no arguments at all, usage is shown. Otherwise this stays false unless a help
            // option or an unknown option sets it.
            ShowUsage = args.Length == 0;
            DatSourcePath = String.Empty;
            CommPort = String.Empty;
            this.SafeMode = false;
            // 19200 remains the safe-mode baud rate when -SAFE is given without a number.
            this.SafeModeBaudRate = 19200;
            this.Verbose = false;
            this.NoReset = false;

            for (int i = 0; i < args.Length; i++)
            {

                // Values that an option reads through args[i + 1] without advancing i are visited
                // again here, and they are skipped because they lack a leading '-'.
                if (args[i].StartsWith("-"))
                {
                    // Only the first '-' is stripped before the rest is uppercased. So '-help' and
                    // '-Help' both match HELP, while '--help' becomes '-HELP' and falls to the
                    // default case.
                    switch (args[i].Substring(1).ToUpperInvariant())
                    {
                        case "?":
                        case "H":
                        case "HELP":
                            ShowUsage = true;
                            break;
                        case "D":
                            if (HasAnotherParameter(args, i))
                            {
                                // The pre-increment consumes the value, so the loop resumes after
                                // it.
                                DatSourcePath = args[++i];
                            }
                            else RaiseError("D - Dat source path", "No path was given");
                            break;
                        case "A":
                            if (HasAnotherParameter(args, i))
                            {
                                this.ActiveTier = args[++i];
                            }
                            else RaiseError("A - ActiveTier", "No active tier was given");
                            break;
                        case "C":
                            if (HasAnotherParameter(args, i))
                            {
                                CommPort = args[++i];
                            }
                            else RaiseError("C - COM Port", "No port was given.");
                            break;
                        case "SAFE":
                            this.SafeMode = true;
                            // The baud rate is optional. If the next argument is absent or begins
                            // with '-', the default stays.
                            if (HasAnotherParameter(args, i))
                            {
                                int desiredBaudRate = 0;

                                // A non-numeric rate throws through RaiseError, so the assignment
                                // below runs only with a parsed value. For example, '-SAFE 9600'
                                // sets 9600.
                                if (!int.TryParse(args[++i], out desiredBaudRate))
                                {
                                    RaiseError("SAFE - Safe mode", "Could not parse the desired baud rate of " + args[i]);
                                }

                                this.SafeModeBaudRate = desiredBaudRate;
                            }
                            break;
                        case "V":
                            this.Verbose = true;
                            break;
                        case "I":
                        case "INTERROGATE":
                            tasks.Add(new InterrogateTask());
                            break;
                        case "R":
                            tasks.Add(new ReadTask());
                            break;
                        case "S":
                            // At least one argument must follow -S. With 3 arguments and -S at
                            // index 1, 3 - 2 = 1 > 0 passes. Unlike HasAnotherParameter, this
                            // accepts a following argument that starts with '-', which is then
                            // rejected below as a missing path.
                            if (0 < args.Length - (1 + i))
                            {
                                string filename = args[1 + i];
                                string recordNumber = string.Empty;

                                // The optional record number is the second argument after -S; it
                                // stays empty when absent.
                                if (HasAnotherParameter(args, i + 1))
                                {
                                    recordNumber = args[i + 2];
                                }

                                if (!filename.StartsWith("-"))
                                {
                                    // The directory check runs only when the path has a directory
                                    // part, so a bare file name always passes it.
                                    if (!String.IsNullOrEmpty(Path.GetDirectoryName(filename)) && !Directory.Exists(Path.GetDirectoryName(filename)))
                                    {
                                        RaiseError("S - Save", "The target directory for saving does not exist.");
                                    }
                                    tasks.Add(new SaveFileTask(filename, recordNumber));
                                }
                                else RaiseError("S - Save", "No file path was given.");
                            }
                            else RaiseError("S - Save", "No paramertes were given.");

                            break;
                        case "L":
                            if (HasAnotherParameter(args, i))
                            {
                                string recordNumber = string.Empty;

                                // The file must already exist when the arguments are parsed. This
                                // check comes before the optional record number is read.
                                if (!File.Exists(args[i + 1]))
                                {
                                    RaiseError("L - Load", "File to load not found.");
                                }

                                if (HasAnotherParameter(args, i + 1))
                                {
                                    recordNumber = args[i + 2];
                                }

                                tasks.Add(new LoadFileTask(args[i + 1], recordNumber));
                            }
                            else RaiseError("L - Load", "No file path was given.");
                            break;
                        case "U":
                            if (HasAnotherParameter(args, i))
                            {
                                string recordNumber = string.Empty;

                                // The directory must already exist when the arguments are parsed,
                                // just as -L requires its file to exist.
                                if (!Directory.Exists(args[i + 1]))
                                {
                                    RaiseError("U - Upgrade", "Directory not found.");
                                }

                                if (HasAnotherParameter(args, i + 1))
                                {
                                    recordNumber = args[i + 2];
                                }

                                tasks.Add(new UpgradeFilesTask(args[i + 1], recordNumber));
                            }
                            else RaiseError("U - Upgrade", "No directory was given.");
                            break;
                        case "P":
                            if (HasAnotherParameter(args, i))
                            {
                                tasks.Add(new ProgramTask(args[++i]));
                            }
                            else tasks.Add(new ProgramTask(string.Empty));
                            break;
                        case "T":
                            if (HasAnotherParameter(args, i))
                            {
                                tasks.Add(new TransferTask(args[++i]));
                            }
                            else
                            {
                                RaiseError("T - Transfer", "No target tier was given.");
                            }
                            break;
                        case "PAUSE":
                            this.PauseOnCompletion = true;
                            break;
                        case "SETTAG":
                            {
                                int recordNumber = 0;

                                // The test i < args.Length - 3 ensures args[i + 3] exists. With 5
                                // arguments and -SETTAG at index 1, 1 < 2 passes and index 4 is
                                // parsed as the record number. The tag name and value are not
                                // checked for a leading '-'.
                                if ((i < (args.Length - 3)) && (int.TryParse(args[i + 3], out recordNumber)))
                                {
                                    tasks.Add(new SetTagTask(new KeyValuePair<string, string>(args[i + 1], args[i + 2]), recordNumber));
                                    // Skipping the three consumed values keeps a tag name or value
                                    // that starts with '-' from being parsed as an option.
                                    i += 3;
                                }
                                else RaiseError("SETTAG - Set new value for a given UIID", "Not enough arguments or record number cannot be converted to an integer.");

                                break;
                            }
                        case "GETTAG":
                            {
                                int recordNumber = 0;

                                // This uses the same bound as SETTAG with one value fewer: args[i
                                // + 2] must exist and parse as an integer. i is not advanced, so
                                // the UIID and the number are then skipped by the leading '-'
                                // test.
                                if ((i < (args.Length - 2)) && (int.TryParse(args[i + 2], out recordNumber)))
                                {
                                    tasks.Add(new GetTagTask(args[i + 1], recordNumber));
                                }
                                else RaiseError("GETTAG - Get the value of a given UIID", "Not enough arguments or record number cannot be converted to an integer.");

                                break;
                            }
                        case "AR":
                        case "ADDRECORD":
                            if (HasAnotherParameter(args, i) && HasAnotherParameter(args, i + 1))
                            {
                                tasks.Add(new AddRecordTask(args[i + 1], args[i + 2]));
                            }
                            else RaiseError(args[i].Substring(1).ToUpperInvariant() + " - Add a record", "Not enough arguments.");

                            break;
                        case "RC":
                        case "RECORDCOUNT":
                            if (HasAnotherParameter(args, i))
                            {
                                tasks.Add(new GetRecordCountTask(args[i + 1]));
                            }
                            else RaiseError(args[i].Substring(1).ToUpperInvariant() + " - Get the record count of a given UIID", "Not enough arguments or record number cannot be converted to an integer.");
                            break;
                        case "F":
                            if (HasAnotherParameter(args, i))
                            {
                                tasks.Add(new FormValidationTask(args[i + 1]));
                            }
                            else RaiseError("F - Form validation", "No user control was given.");
                            break;
                        case "N":
                            NoReset = true;
                            break;
                        case "LD":
                            tasks.Add(new ReadRadioDefaultsTask());
                            break;
                        case "ENABLEFEATURES":
                        case "EF":
                            if (HasAnotherParameter(args, i))
                            {
                                tasks.Add(new EnableFeaturesTask(args[++i]));
                            }
                            else RaiseError("EF/ENABLEFEATURES - Enables SFEs in the provided location", "Not enough arguments.");
                            break;
                        case "READENABLEDFEATURES":
                        case "RF":
                            tasks.Add(new ReadEnabledFeaturesTask());
                            break;

                        case "VCP":
                        case "VALIDATECALPARAMS":
                            if (HasAnotherParameter(args, i))
                            {
                                // Path.GetExtension keeps the dot and the original case, and the
                                // comparison is ordinal. So only lowercase '.xml' or '.txt' pass,
                                // and 'a.XML' is rejected.
                                string extension = Path.GetExtension(args[i + 1]);
                                if (extension != ".xml" && extension != ".txt")
                                {
                                    RaiseError("VCP/VALIDATECALPARAMS - Validate calibration parameters", "Expected either an xml file or txt file.");
                                }
                                if (!File.Exists(args[i + 1]))
                                {
                                    RaiseError("VCP/VALIDATECALPARAMS - Validate calibration parameters", "File to validate not found.");
                                }
                                string buildPath = string.Empty;
                                // An optional build path comes as the pair 'build <path>' after
                                // the file. In '-VCP params.xml build out', index i + 3 holds
                                // 'out', and the keyword is matched regardless of case.
                                if (HasAnotherParameter(args, i + 1) && HasAnotherParameter(args, i + 2))
                                {
                                    if (args[i + 2].ToLowerInvariant() != "build")
                                    {
                                        RaiseError("VCP/VALIDATECALPARAMS - Validate calibration parameters", "Build arguments invalid");
                                    }
                                    buildPath = args[i + 3];
                                }
                                tasks.Add(new ValidateCalibrationParametersTask(args[i + 1], buildPath));
                            }
                            else RaiseError("VCP/VALIDATECALPARAMS - Validate calibration parameters", "No file was given to validate.");
                            break;

                        case "CCP":
                        case "COMPARECALPARAMS":
                            if (HasAnotherParameter(args, i) && HasAnotherParameter(args, i + 1))
                            {
                                // Only a -D placed earlier on the command line is seen here,
                                // because DatSourcePath is read at the moment -CCP is parsed.
                                // Without it, the two-argument constructor is used.
                                if (!String.IsNullOrEmpty(this.DatSourcePath))
                                {
                                    tasks.Add(new CompareCalibrationParametersTask(args[i + 1], args[i + 2], this.DatSourcePath));
                                }
                                else
                                {
                                    tasks.Add(new CompareCalibrationParametersTask(args[i + 1], args[i + 2]));
                                }
                            }
                            else RaiseError("CCP/COMPARECALPARAMS - Compare calibration parameters", "Expected: \"-CCP 'XmlManifestPath' 'OutputPath'\"");
                            break;
                        default:
                            ShowUsage = true;
                            // The option text after '-' goes into the message in its original
                            // case.
                            RaiseError(args[i].Substring(1), "Invalid option given.");
                            break;

                    }
                }

            }

            this.TaskQueue = tasks;
        }

        /// <summary>
        /// Returns true when an argument exists after index i and does not begin with '-'. A value
        /// such as a negative number is therefore treated as an option rather than a value.
        /// </summary>
        private static bool HasAnotherParameter(string[] args, int i)
        {
            return (args.Length > i + 1 && !args[i + 1].StartsWith("-"));
        }

        public bool ShowUsage { get; private set; }
        public string DatSourcePath { get; private set; }
        /// <summary>
        /// The constructor does not reset this property, so it stays null unless -A supplies it,
        /// and its setter is public.
        /// </summary>
        public string ActiveTier { get; set; }
        public string CommPort { get; private set; }
        public bool SafeMode { get; private set; }
        public int SafeModeBaudRate { get; private set; }
        public bool Verbose { get; private set; }
        internal IEnumerable<ITask> TaskQueue { get; private set; }
        /// <summary>
        /// The constructor does not reset this property either; it keeps the bool default of false
        /// unless -PAUSE is given.
        /// </summary>
        public bool PauseOnCompletion { get; private set; }
        public bool NoReset { get; private set; }

        /// <summary>
        /// Always throws, so the else branch that calls it ends parsing of the whole command line.
        /// </summary>
        private void RaiseError(string option, string message)
        {
            throw new FormatException("Command line option '" + option + "' could not be parsed correctly:" + Environment.NewLine + message);
        }
    }
}
