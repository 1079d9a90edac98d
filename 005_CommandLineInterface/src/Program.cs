/*
 * Entry point: creates the Interface for the arguments, runs it, disposes it, and returns its exit
 * code as the process exit code.
 */
using System;

namespace CommandLineInterface
{
    static class Program
    {
        [STAThread]
        static int Main(string[] args)
        {
            // This hook only prints the exception; it is removed once Execute and Dispose have
            // finished.
            AppDomain.CurrentDomain.UnhandledException += CurrentDomain_UnhandledException;

            // Console output uses CR LF line endings whatever the platform default.
            Console.Out.NewLine = "\r\n";
            int exitCode;
            using(Interface commandLineInterface = new Interface(args))
            {
                exitCode = commandLineInterface.Execute();
            }

            AppDomain.CurrentDomain.UnhandledException -= CurrentDomain_UnhandledException;
            return exitCode;
        }

        private static void CurrentDomain_UnhandledException(object sender, UnhandledExceptionEventArgs e)
        {
            Console.WriteLine("An unhandled exception occured");
            Console.WriteLine(e.ExceptionObject.ToString());
        }
    }
}
