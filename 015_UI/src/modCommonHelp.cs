/*
 * Maps a tier name to the full path of its help file. The switch picks a file name from the
 * resources, and several tiers share one file through stacked case labels. When running from the
 * IDE, the name is prefixed with a relative HelpFiles folder three levels up. The result is then
 * anchored to the application's startup folder, and an unknown tier name gives null.
 */
using System.Windows.Forms;
using System.IO;
using TerminalSupportSoftwareResources.Properties;
using XpaCore;


namespace UI
{
    /// <summary>
    /// Common Help Routines
    /// </summary>
    internal static class modCommonHelp
    {
        /// <summary>
        /// Get the name of the help file for the given tier. Assumes that tier will always be available
        /// for all tiers.
        /// </summary>
        public static string HelpFilePath(string strTierName)
        {
            string strHelpFile = string.Empty;

            // A null tier name matches no case and falls to the default, so it also yields null.
            switch (strTierName)
            {

                case (Constants.cTM8100):
                    strHelpFile = Resources.HelpFile_tm8kp;
                    break;

                case (Constants.cTM8200):
                    strHelpFile = Resources.HelpFile_tm82p;
                    break;

                // Stacked labels send each listed tier to one shared file; a tier may appear in
                // only one label, because duplicate case labels do not compile.
                case (Constants.cTM9300):
                case (Constants.cTP9300):
                    strHelpFile = Resources.HelpFile_tm93p;
                    break;

                case (Constants.cTPA):
                case (Constants.cTMASTD):
                case (Constants.cTMAHP):
                case (Constants.cTMATB):
                case (Constants.cTMAHPTB):
                case (Constants.cTMB):
                case (Constants.cTPD):
                case (Constants.cTMBHP):
                case (Constants.cTMBTB):
                case (Constants.cTPDIS01):
                case (Constants.cTPDIS02):
                    strHelpFile = Resources.HelpFile_tx9kc;
                    break;

                case (Constants.cTM9000):
                case (Constants.cTP9000):
                case (Constants.cTM9400):
                case(Constants.cTP9400):
                    strHelpFile = Resources.HelpFile_tx9kp;
                    break;

                case (Constants.cTM9480):
                case (Constants.cTP9480):
                    strHelpFile = Resources.HelpFile_tx9480p;
                    break;

                // Returns null, not the empty string set above, so callers must test for null
                // before opening the file.
                default:
                    return null;
            }

            if (CommonGlobals.IsExecutingFromIDE())
            {
                // Building the relative part first lets the single Combine below serve both cases;
                // for a file name h this gives ..\..\..\HelpFiles\h, which is not normalised.
                strHelpFile = Path.Combine(new string[5] { "..", "..","..", "HelpFiles", strHelpFile });
            }

            // StartupPath is the folder of the running executable, so the returned path does not
            // depend on the current working directory.
            return Path.Combine(Application.StartupPath, strHelpFile);
        }

        /// <summary>
        /// The tier names, as the manifest's tiers table gives them (an underscore there is a space).
        /// </summary>
        private static class Constants
        {
            public const string cTM8100 = "TM8100";
            public const string cTM8200 = "TM8200";
            public const string cTM9000 = "TM9000";
            public const string cTP9000 = "TP9000";
            public const string cTM9300 = "TM9300";
            public const string cTP9300 = "TP9300";
            public const string cTM9400 = "TM9400";
            public const string cTP9400 = "TP9400";
            public const string cTM9480 = "TM9480";
            public const string cTP9480 = "TP9480";
            /// <summary>
            /// Because these are used as case labels they must stay compile-time constants, and
            /// their values must differ from each other and from the literal tier names above.
            /// </summary>
            public const string cTPA = CommonConstants.cCAL_TPA;
            public const string cTMASTD = CommonConstants.cCAL_TMA_STD;
            public const string cTMAHP = CommonConstants.cCAL_TMA_HP;
            public const string cTMATB = CommonConstants.cCAL_TMA_TB;
            public const string cTMAHPTB = CommonConstants.cCAL_TMA_HP_TB;
            public const string cTMB = CommonConstants.cCAL_TMB;
            public const string cTPD = CommonConstants.cCAL_TPD;
            public const string cTMBHP = CommonConstants.cCAL_TMB_HP;
            public const string cTMBTB = CommonConstants.cCAL_TMB_TB;
            public const string cTPDIS01 = CommonConstants.cCAL_TPD_IS_01;
            public const string cTPDIS02 = CommonConstants.cCAL_TPD_IS_02;
        }
    }
    
}
