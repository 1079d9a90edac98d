/*
 * Entry point that loads the log4net configuration from the application config, builds the real
 * upgrade facade and returns the command-line interface's exit code as the process exit code.
 */
using System;
using log4net.Config;
using Garteno.UpgradeApplication.UserInterface.Facade;
using LogLevel = log4net.Core.Level;

namespace Garteno.UpgradeApplication.UserInterface
{
    internal static class Program
    {
        [STAThread]
        private static int Main(string[] args)
        {
            XmlConfigurator.Configure();

            var upgradeApplicationFacade = new UpgradeApplicationFacade();
            var cli = new CommandLineInterface(args, upgradeApplicationFacade);
            return cli.Execute();
        }
    }
}
