/*
 * Runs the command-line program. It parses the arguments into options and builds the transformer
 * facade. It then checks that a COM port was given if any queued task needs one, and either prints
 * usage or runs the task queue in order. Facade status and progress events are forwarded to the
 * console while tasks run and are detached afterwards. Exceptions become a message on the error
 * stream plus an exit code, which Execute returns as an int; Dispose releases the facade.
 */
using System;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Reflection;
using CommandLineInterface.Properties;
using Transformer;
using Garteno.XpaPublicInterface;
using Garteno.Utilities;

namespace CommandLineInterface
{
    public class Interface : IDisposable
    {
        /// <summary>
        /// Created in Execute and released only by Dispose; it stays null if option parsing or the
        /// facade's own constructor throws.
        /// </summary>
        private ITransformerFacade _transformerFacade;
        private string[] _args;

        private ProgramOptions _options;

        /// <summary>
        /// Holds the enum's default value until a failed check or the exception handler overwrites
        /// it; Execute returns it as the process result.
        /// </summary>
        private ExitCode _exitCode;

        public Interface(string[] args)
        {
            _args = args;
        }

        /// <summary>
        /// Catches exceptions and simplifies their message to the error stream.
        /// </summary>
        /// <remarks>
        /// Large exceptions are generally harder to pass back to a scripting
        /// engine.
        /// </remarks>
        private void HandleException(Exception e)
        {
            // Specific exception types are tested before ApplicationException, so an exception
            // matching an earlier branch gets that branch's exit code even if it also derives from
            // ApplicationException.
            if (e is IOException)
            {
                Console.Error.WriteLine(e.Message);
                _exitCode = ExitCode.IOError;
            }
            else if (e is UiidNotFoundException)
            {
                Console.Error.WriteLine(e.Message);
                _exitCode = ExitCode.ApplicationError;
            }
            else if (e is FormatException)
            {
                Console.Error.WriteLine(e.Message);
                _exitCode = ExitCode.ParsingError;
            }
            else if (e is UnknownOrUninitialisedProductException)
            {
                Console.Error.WriteLine(e.Message);
                _exitCode = ExitCode.UnknownOrUninitialisedProductException;
            }
            else if (e is ApplicationException)
            {
                Console.Error.WriteLine(e.Message);
                _exitCode = ExitCode.ApplicationError;
            }
            else
            {
                Console.Error.WriteLine(e.Message);
                // For any other exception, the inner exception's message and stack trace, when
                // present, go to standard output rather than the error stream.
                if (e.InnerException != null && !string.IsNullOrEmpty(e.InnerException.Message))
                {
                    Console.WriteLine(e.InnerException.Message);
                    Console.WriteLine(e.InnerException.StackTrace);
                }

                Console.Error.WriteLine();
                _exitCode = ExitCode.UnhandledError;
            }
        }

        public int Execute()
        {
            try
            {
                _options = new ProgramOptions(_args);

                // The facade is built before the usage check, so even a usage-only run constructs
                // it from the data source path and the active tier.
                _transformerFacade = new TransformerFacade(_options.DatSourcePath, _options.ActiveTier);

                bool cliInformationIncomplete = false;
                if (_options.Verbose)
                {
                    _transformerFacade.LogAllDialogBoxes = true;
                    ShowAnnouncement();
                }

                // A missing COM port is an error only when some queued task needs one; it sets
                // NoCommPortSpecified, and the run then prints usage instead of running tasks.
                if (string.IsNullOrEmpty(_options.CommPort))
                {
                    if (_options.TaskQueue.Any(t => t.RequiresComPort))
                    {
                        Console.Error.WriteLine("Cannot continue, no COM port specified (-C)");
                        cliInformationIncomplete = true;
                        _exitCode = ExitCode.NoCommPortSpecified;
                    }
                }

                if (_options.ShowUsage || cliInformationIncomplete)
                {
                    ShowUsage();
                }
                else
                {
                    _transformerFacade.StatusUpdate += new EventHandler<StatusUpdateEventArgs<string>>(TransformerFacade_StatusUpdate);
                    _transformerFacade.ProgressPing += new EventHandler<StatusUpdateEventArgs<int>>(TransformerFacade_ProgressPing);

                    // Port and safe-mode settings are passed to the facade only when a task needs
                    // the port; the baud rate is applied only in safe mode.
                    if(_options.TaskQueue.Any(t => t.RequiresComPort))
                    {
                        _transformerFacade.ComPort = _options.CommPort;
                        _transformerFacade.SafeMode = _options.SafeMode;
                        if (_options.SafeMode)
                        {
                            _transformerFacade.SafeModeBaudRate = _options.SafeModeBaudRate;
                        }
                    }

                    // Tasks run only while the exit code still equals NoProblem.
                    if (_exitCode == ExitCode.NoProblem)
                    {
                        ValidationResult result = RunTasks();
                        if (!result.Successful)
                        {
                            Console.Error.WriteLine(result.ErrorMessage);
                            _exitCode = ExitCode.ApplicationError;
                        }
                    }
                }
            }
            catch (Exception e)
            {
                HandleException(e);
            }
            finally
            {
                // The facade is null here when option parsing or facade construction threw.
                // Removing a newly built delegate works because delegates compare equal by target
                // and method.
                if (_transformerFacade != null)
                {
                    _transformerFacade.StatusUpdate -= new EventHandler<StatusUpdateEventArgs<string>>(TransformerFacade_StatusUpdate);
                    _transformerFacade.ProgressPing -= new EventHandler<StatusUpdateEventArgs<int>>(TransformerFacade_ProgressPing);
                }
            }

            // _options is null when parsing threw, so a parse failure never pauses.
            if(_options != null && _options.PauseOnCompletion)
            {
                Console.WriteLine("Exit code is {0} ({1})", _exitCode, (int)_exitCode);
                Console.WriteLine("Press a key to terminate");
                Console.ReadKey();
            }

            return (int)_exitCode;
        }

        private ValidationResult RunTasks()
        {
            // Only the last reset-capable task may reset the radio, and only when NoReset is off;
            // every earlier one gets ResetRadio false. For the queue Read, Program, SaveFile, Read
            // gets false and Program gets !NoReset, so the radio resets at most once.
            ITask lastSoTaskThatCanResetTheRadio = _options.TaskQueue.LastOrDefault(t => t is IResetTask);

            foreach(ITask task in _options.TaskQueue)
            {
                IResetTask resetTask = task as IResetTask;
                if(resetTask != null)
                {
                    if(task == lastSoTaskThatCanResetTheRadio)
                    {
                        resetTask.ResetRadio = !_options.NoReset;
                    }
                    else
                    {
                        resetTask.ResetRadio = false;
                    }
                }

                // The first unsuccessful result stops the queue and is returned; an exception
                // propagates to the catch in Execute.
                ValidationResult result = task.Execute(_transformerFacade);
                if(!result.Successful)
                {
                    return result;
                }
            }

            return ValidationResult.Success();
        }

        private void TransformerFacade_StatusUpdate(object sender, StatusUpdateEventArgs<string> args)
        {
            WriteLine(args.ForcePrint, args.Data);
        }

        private void TransformerFacade_ProgressPing(object sender, StatusUpdateEventArgs<int> args) 
        {
            // Prints one dot per unit in Data; a count of zero or less prints nothing.
            for(int i = 0; i < args.Data; ++i)
            {
                Write(".");
            }
        }

        private void Write(string message)
        {
            // Goes through the format overload, so message is treated as a composite format string
            // with one empty argument.
            Write(message, string.Empty);
        }

        private void Write(string message, params object[] args)
        {
            if (_options != null && _options.Verbose)
            {
                Console.Write(message, args);
            }
        }

        private void WriteLine(bool force, string message)
        {
            // ForcePrint bypasses the verbose setting; null or empty messages are never printed.
            if (force || (_options != null && _options.Verbose))
            {
                if (!string.IsNullOrEmpty(message))
                {
                    Console.WriteLine(message);
                }
            }
        }

        private void ShowUsage()
        {
            ShowAnnouncement();
            Console.Write(Resources.Usage);
        }

        private void ShowAnnouncement()
        {
            // The Announcement format receives the newline as argument {0} and the assembly
            // version plus the branding suffix as {1}.
            string version = Assembly.GetExecutingAssembly().GetName().Version.ToString() + Branding.VersionSuffix;
            Console.Write(string.Format(Resources.Announcement, Environment.NewLine, version));
        }

        #region IDisposable
        /// <summary>
        /// Public implementation of Dispose pattern callable by consumers. 
        /// </summary>
        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        protected bool Disposed { get; private set; }

        /// <summary> 
        /// Protected implementation of Dispose pattern. 
        /// </summary> 
        /// <param name="disposing"></param>
        protected virtual void Dispose(bool disposing)
        {
            // The Disposed flag turns repeated calls into no-ops; the facade is released only when
            // disposing is true.
            if (!Disposed)
            {
                if (disposing)
                {
                    if (_transformerFacade != null)
                    {
                        _transformerFacade.Dispose();
                        _transformerFacade = null;
                    }
                }

                // Set state to disposed.
                Disposed = true;
            }
        }
        #endregion
    }
}
