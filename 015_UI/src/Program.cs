using System;
using System.Collections.Generic;
using System.Globalization;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;
using XpaCore;

namespace UI
{
    /// <summary>
    /// The program's start: the engine, the globals the pages use, and the main window.
    /// </summary>
    public static class Program
    {
        [STAThread]
        public static void Main(string[] args)
        {
            Application.EnableVisualStyles();
            Application.SetCompatibleTextRenderingDefault(false);
            Application.ThreadException += (sender, e) => ShowUnexpectedError(e.Exception);

            using (var transformer = new clsTransformer(string.Empty, Assembly.GetExecutingAssembly().GetName().Version.ToString()))
            {
                var window = CreateMainWindow(transformer);
                if (args.Length > 0)
                {
                    window.Shown += (sender, e) => window.OpenFile(args[0]);
                }
                Application.Run(window);
            }
        }

        /// <summary>
        /// Makes the main window on the engine: the engine, the enablers' collection and the window
        /// become the globals the pages use, the window answers the engine's events and makes its
        /// pages through the form factory. The user interface takes the language of the
        /// ISOLanguage setting where the program has it.
        /// </summary>
        public static frmMain CreateMainWindow(clsTransformer transformer)
        {
            string language = transformer.GetSetting("ISOLanguage");
            if (modTranslation.SupportedLanguage(language))
            {
                Thread.CurrentThread.CurrentUICulture = new CultureInfo(language);
            }
            modProjectGlobals.gLanguage = Thread.CurrentThread.CurrentUICulture.Name;

            modProjectGlobals.TransformerInterface = transformer;
            modProjectGlobals.colEnabler = new Dictionary<string, Ienabler>();
            modProjectGlobals.frmMain = new frmMain();
            modProjectGlobals.frmMain.PageFactory = FormFactory.GetInstanceByControlName;
            modProjectGlobals.frmMain.TransformerEvents = transformer;
            return modProjectGlobals.frmMain;
        }

        /// <summary>
        /// An error that nothing caught: told to the user, who may go on.
        /// </summary>
        private static void ShowUnexpectedError(Exception exception)
        {
            UserLog.LogFatal(exception.Message, exception);
            using (var dialog = new UnexpectedErrorDialog())
            {
                dialog.ErrorMessage = exception.Message;
                dialog.DetailedInformation = exception.ToString();
                dialog.ShowDialog(modProjectGlobals.frmMain);
            }
        }
    }
}
