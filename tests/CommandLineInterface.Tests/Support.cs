using System;
using System.Diagnostics;
using System.IO;
using CommandLineInterface;
using Xunit;

// The command line writes to the process's console, which the tests capture: they run one at a
// time.
[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace CommandLineInterface.Tests
{
    /// <summary>
    /// Runs the command line as Program.Main joins it (an Interface over the arguments, executed
    /// and disposed), in a folder of its own that holds a copy of the TM8100 data file, and keeps
    /// what it wrote. The test host needs the modem-line shim (stubs/ptyshim/bin/libptyshim.so) in
    /// LD_PRELOAD for the radio tasks.
    /// </summary>
    public abstract class CommandLine : IDisposable
    {
        protected readonly string Folder = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName());
        protected static readonly string DataFolder = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data");
        protected string Output { get; private set; }

        protected CommandLine()
        {
            Directory.CreateDirectory(Folder);
            File.Copy(Path.Combine(DataFolder, "TM8100.m8p"), InFolder("TM8100.m8p"));
        }

        protected string InFolder(string name)
        {
            return Path.Combine(Folder, name);
        }

        protected int Run(params string[] args)
        {
            TextWriter output = Console.Out, error = Console.Error;
            var writer = new StringWriter();
            Console.SetOut(writer);
            Console.SetError(writer);
            try
            {
                using (var commandLine = new Interface(args))
                {
                    return commandLine.Execute();
                }
            }
            finally
            {
                Console.SetOut(output);
                Console.SetError(error);
                Output = writer.ToString();
            }
        }

        public void Dispose()
        {
            Directory.Delete(Folder, true);
        }
    }

    /// <summary>The radio stand-in (stubs/RadioStandIn), started for one test class on its own pseudo-terminal.</summary>
    public sealed class RadioStandIn : IDisposable
    {
        private readonly Process _process;

        public RadioStandIn()
        {
            var program = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "RadioStandIn.exe");
            _process = Process.Start(new ProcessStartInfo("mono", "\"" + program + "\"")
            {
                UseShellExecute = false,
                RedirectStandardInput = true,
                RedirectStandardOutput = true
            });
            Port = _process.StandardOutput.ReadLine();
        }

        public string Port { get; private set; }

        public void Dispose()
        {
            _process.Kill();
            _process.WaitForExit();
            _process.Dispose();
        }
    }
}
