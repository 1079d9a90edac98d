using System;
using System.Diagnostics;
using System.Security.Permissions;
using System.Text;
using Garteno.Utilities.Properties;

namespace Garteno.Utilities
{
    /// <summary>
    /// A blocking object to call command line tools.
    /// </summary>
    public class ToolTask
    {
        private StringBuilder _info;
        private StringBuilder _error;

        /// <summary>
        /// Path to the command line tool.
        /// </summary>
        public virtual string ToolPath
        {
            get;
            set;
        }

        /// <summary>
        /// The current working directory when starting the command line tool.
        /// </summary>
        public virtual string WorkingDirectory
        {
            get;
            set;
        }

        /// <summary>
        /// Arguments to use when running the command line tool.
        /// </summary>
        public virtual string Arguments
        {
            get;
            set;
        }

        public virtual string Output
        {
            get
            {
                return _info.ToString();
            }
        }

        public virtual string ErrorOutput
        {
            get
            {
                return _error.ToString();
            }
        }

        /// <summary>
        /// Executes the tool at <see cref="ToolPath"/> with the
        /// specified <see cref="Arguments"/> and waits for the
        /// process to exit.
        /// </summary>
        /// <returns>The process' exit code.</returns>
        public int Execute()
        {
            return Execute(Int32.MaxValue);
        }

        /// <summary>
        /// Executes the tool at <see cref="ToolPath"/> with the
        /// specified <see cref="Arguments"/> and waits <paramref
        /// name="milliseconds"/> milliseconds for the process to
        /// exit.
        /// </summary>
        /// <param name="milliseconds">The number of milliseconds
        /// to wait for the process to exit.</param>
        /// <returns>The process' exit code.</returns>
        /// <exception cref="TimeoutException"><paramref
        /// name="milliseconds"/> has elapsed but the process has
        /// not yet exited.</exception>
        [PermissionSet(SecurityAction.LinkDemand, Name = "FullTrust")]
        public int Execute(int milliseconds)
        {
            _info = new StringBuilder();
            _error = new StringBuilder();

            using (var process = new Process())
            {
                process.StartInfo.FileName = ToolPath;
                process.StartInfo.WorkingDirectory = WorkingDirectory;
                process.StartInfo.Arguments = Arguments;
                process.StartInfo.CreateNoWindow = true;
                process.StartInfo.UseShellExecute = false;
                process.StartInfo.RedirectStandardError = true;
                process.StartInfo.RedirectStandardOutput = true;

                process.OutputDataReceived += OutputDataReceived;
                process.ErrorDataReceived += ErrorDataReceived;

                process.Start();
                process.BeginOutputReadLine();
                process.BeginErrorReadLine();

                var exitCode = -1;
                if (process.WaitForExit(milliseconds))
                {
                    //Not sure why but you don't always get the exited event. 
                    //Reference: http://stackoverflow.com/questions/263314/why-would-process-exited-not-fire
                    process.WaitForExit();
                    exitCode = process.ExitCode;
                }
                else
                {
                    try
                    {
                        process.Kill();
                    }
                    catch (InvalidOperationException)
                    {
                        // The process has already exited.
                    }
                    var message = string.Format(
                        Resources.ProcessTimeout, ToolPath, milliseconds);
                    throw new TimeoutException(message);
                }

                return exitCode;
            }
        }

        private void OutputDataReceived(object sender, DataReceivedEventArgs args)
        {
            if (args.Data != null && args.Data.Length != 0)
            {
                _info.Append(args.Data);
                _info.AppendLine();
            }
        }

        private void ErrorDataReceived(object sender, DataReceivedEventArgs args)
        {
            if (args.Data != null && args.Data.Length != 0)
            {
                _error.Append(args.Data);
                _error.AppendLine();
            }
        }
    }
}
