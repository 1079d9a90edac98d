/*
 * Starts the upgrade window on a single-threaded apartment thread, giving it a new facade and the
 * saved interface language.
 */
using System;
using System.Windows.Forms;
using Garteno.UpgradeApplication.UserInterface.Facade;
using Garteno.UpgradeApplication.UserInterface.Properties;

namespace Garteno.UpgradeApplication.UserInterface
{
    internal static class Program
    {
        [STAThread]
        private static void Main()
        {
            Application.Run(new MainForm(new UpgradeApplicationFacade(), Settings.Default.IsoLanguage));
        }
    }
}
