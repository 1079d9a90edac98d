using System;
using System.Linq;

using System.Windows.Forms;

using Microsoft.VisualBasic;
using TerminalSupportSoftwareResources.Properties;
using XpaCore;
using UI.Properties;
using Transformer;

namespace UI
{
    /// <summary>
    /// Class deals with the opening and retrieval of files.
    /// </summary>
    class clsFileIO
    {
        private frmMain _frmMain;

        /// <summary>
        /// This is a reference to the form that the object instance exists on.  We
        /// sometimes need to refer to the form.
        /// </summary>
        /// <value>A frmMain object.</value>
        /// <returns></returns>
        public frmMain MainForm
        {
            get
            {
                return _frmMain;
            }
            set
            {
                _frmMain = value;
            }
        }

        /// <summary>
        /// The password the last file read was opened with; empty where it had none.
        /// </summary>
        public string Password { get; private set; } = string.Empty;

        /// <summary>
        /// Requests that the tier be saved.
        /// If the filename is already known, it is passed in the strFilePath variable.
        /// </summary>
        /// <param name="objTransformer"></param>
        /// <param name="Parent"></param>
        /// <param name="strFilePath">Path of file where tier is to be saved.</param>
        /// <param name="versionNumber">Version to save as.</param>
        /// <param name="password">If file Bricked, this is the password that was entered to read it.</param>
        public bool RequestSaveFile(Itransformer objTransformer,
            object Parent,
            string strFilePath = "",
            string versionNumber = "",
            string password = "")
        {
            var strMessageText = string.Empty;
            var strDefaultDir = string.Empty;
            var strFileNameOnly = string.Empty;
            var strDataFileExtension = string.Empty;
            var strTierName = string.Empty;
            int intInstr = 0;
            var strExtension = string.Empty;
            var strVersion = string.Empty;
            bool requestSaveFileDialog = false;
            var fileExtension = string.Empty;
            bool success = false;

            // Returns true only when the transformer reports a successful save; false covers
            // failed validation, a cancelled dialog and a path that is too long.
            UserLog.LogInfo("Requesting save file...");

            // Did the tier pass an internal integrity check? Bug#31254
            if (!objTransformer.FinalValidation())
            {
                // Nothing is written and no dialog is shown when the tier fails its own integrity
                // check.
                return success; // This will spurn a 'File Not Saved' MsgBox.
            }

            // Get the tier name.
            strTierName = objTransformer.TierName;

            // Get the curret TP file name extension
            fileExtension = objTransformer.DataFileExtension().ToLowerInvariant();

            // If strFilePath isn't empty, and is a valid file path, then just use it.
            // Otherwise, just prepare to call the SaveFileDialog below.
            if (!string.IsNullOrEmpty(strFilePath))
            {
                // A given path that does not exist yet is used directly without prompting.
                if (System.IO.File.Exists(strFilePath))
                {
                    // it exists, so we need to make sure the user indeed wants to replace it
                    strMessageText = TerminalSupportSoftwareResources.Properties.Resources.Tk0_AlreadyExists_Tk1_DoYouWantToReplaceIt;
                    var response = modProjectGlobals.TransformerInterface.RaiseGeneralDialog(
                                        strMessageText
                                        , MsgBoxStyle.YesNo | MsgBoxStyle.Critical | MsgBoxStyle.Question
                                        , new string[] { strFilePath, Environment.NewLine });

                    // Declining to replace falls back to the Save As dialog, with the tier name
                    // plus extension as the suggested name.
                    if (response == MsgBoxResult.No)
                    {
                        strFilePath = strTierName + "." + fileExtension;
                        requestSaveFileDialog = true;
                    }
                }
            }
            else
            {
                requestSaveFileDialog = true;
            }

            // The default directory, suggested name and dialog are needed only when no usable path
            // was given.
            if (!requestSaveFileDialog)
            {
                //Re-saving a file, so use the tier version saved in the tier.
                strVersion = objTransformer.TierVersion;
            }
            else
            {
                // our default directory should be set by the last load or save directory
                strDefaultDir = Settings.Default.DataDirectory;

                // get the data file from the tier and strip off the path
                strFileNameOnly = objTransformer.TierDataFile;

                if (!string.IsNullOrEmpty(strFileNameOnly))
                {
                    // Keeps only the file name, so the path stored in the tier does not override
                    // InitialDirectory.
                    strFileNameOnly = System.IO.Path.GetFileName(strFileNameOnly);

                    // Bug 3606 Tx9000 Dec-11-2009 check the extension of the datafile, if it is not
                    // the same as the current tier, rename it to the current tier with .txt added to
                    // the file name.  This will help speedup user defaults in the file dialog
                    // first get the extension from the data file name and compare it with the current tier
                    intInstr = Microsoft.VisualBasic.Strings.InStrRev(strFileNameOnly, ".", -1,
                        Microsoft.VisualBasic.CompareMethod.Binary);
                    // For example "radio.txt" with tier extension "m91p" becomes "radio.txt.m91p";
                    // a name with no dot is left as it is.
                    if (intInstr > 0)
                    {
                        //separator found, pull out the extension
                        strExtension = Microsoft.VisualBasic.Strings.Mid(strFileNameOnly, intInstr + 1);
                        if (!CommonGlobals.EqualsIgnoreCaseInvariant(strExtension, fileExtension))
                        {
                            // its different so set up the correct file extension name and file name
                            strFileNameOnly = strFileNameOnly + "." + fileExtension.ToLowerInvariant();
                        }
                    }
                }
                else
                {
                    // get any needed preamble
                    strFileNameOnly = strTierName + "." + fileExtension;
                    //Bug 14867 - appned the serial # to the filename if it's a Tx9300 tier
                    if (objTransformer.IsProgTier()
                        && objTransformer.CurrentRadioSerialNumber != 19000000) // default SN
                    {
                        strFileNameOnly = strTierName + " - " + objTransformer.CurrentRadioSerialNumber + "." + fileExtension;
                    }
                }

                // instantiate the save dialog box
                using (var objSaveFileDialog = new System.Windows.Forms.SaveFileDialog())
                {
                    objSaveFileDialog.Title = TerminalSupportSoftwareResources.Properties.Resources.SaveAs;
                    // Bug18224 make the VS editor happy
                    objSaveFileDialog.FileName = strFileNameOnly;
                    objSaveFileDialog.InitialDirectory = strDefaultDir;
                    objSaveFileDialog.DefaultExt = fileExtension;
                    objSaveFileDialog.RestoreDirectory = true;
                    // Passing false means the old calibration entries are never offered when
                    // saving.
                    var strFilters = GetExtensionFilterForSave(fileExtension, false);
                    // Bug 17334
                    if (CommonGlobals.IsExecutingFromIDE())
                    {
                        strFilters = strFilters + "IDE only XPA DAT File (*.dat)|*.dat|";
                    }
                    // Every filter string ends with '|', so "All Files" can be appended directly;
                    // an unknown extension gives an empty string and only "All Files" is shown.
                    objSaveFileDialog.Filter = strFilters + "All Files (*.*)|*.*";
                    var dres = objSaveFileDialog.ShowDialog();
                    if (dres == DialogResult.Cancel)
                    {
                        //Bug#35944 if user cancels the Save File Dialog, return failed.
                        return false;
                    }
                    else
                    {
                        // if user enters a long filename (>256 chars) with absolute path, the dialog attempts to use it.
                        // this will cause an exception if the combined string is >256 chars and is a valid path (PathTooLongException).
                        // this behavior is by design (Bug 31529).
                        try
                        {
                            // The PathTooLongException is caught on reading FileName, the point
                            // where the dialog's long path is picked up.
                            strFilePath = objSaveFileDialog.FileName;
                        }
                        catch (System.IO.PathTooLongException)
                        {
                            modProjectGlobals.TransformerInterface.RaiseGeneralDialog(TerminalSupportSoftwareResources.Properties.Resources.PathTooLong, MsgBoxStyle.Critical, new string[0]);
                            //Bug#35944 if filename is too long, return failed.
                            return false;
                        }
                    }
                }

                // Add a default extension if needed
                if (string.IsNullOrEmpty(System.IO.Path.GetExtension(strFilePath)))
                {
                    // Covers names typed without an extension under the "All Files" filter.
                    strFilePath = strFilePath + "." + fileExtension;
                }

                // Bug7350 Tx8300 Nov-05-2008 Save this directory spec for the next time
                Settings.Default.DataDirectory = System.IO.Path.GetDirectoryName(strFilePath);
            }

            //Save as version same as the current tier version.
            strVersion = objTransformer.TierVersion;
            //Brick-able files Bug#17255 - save as the user specified version
            if (!string.IsNullOrEmpty(versionNumber))
            {
                // A caller-supplied version takes priority over the tier's own version.
                strVersion = versionNumber;
            }

            UserLog.LogInfo("Saving to '{0}' at DB version {1}.", strFilePath, strVersion);
            success = objTransformer.SaveFile(strFilePath, string.Empty, strVersion, password, false, false);
            if (success) UserLog.LogFileData("File saved", strFilePath);
            return success;
        }

        /// <summary>
        /// Return filters that we can use to sort files.
        /// </summary>
        /// <param name="strExtension"></param>
        /// <param name="blnIncludeOldCal"></param>
        /// <returns></returns>
        public static string GetExtensionFilterForRead(UI.frmMain mainForm,
            string strExtension, bool blnIncludeOldCal)
        {
            string filters = string.Empty;
            string fileExtension = string.Empty;

            // Comparison is on the lower-cased extension with a leading dot, so "M91P" and "m91p"
            // match alike.
            fileExtension = "." + strExtension.ToLowerInvariant();
            if (fileExtension == ".m8p")
            {
                return "TM8000 Files (*.m8p)|*.m8p|";
            }
            else if (fileExtension == ".m82p")
            {
                //Bug#28928: We now have 2 different Files 8200 Old Files (*.m82p) and Tx9300 (*.m93p;*.p93p)
                //The User should be able to load the 8200 Files from a Tx9300 TS but NOT a Tx8300 TS and
                //therefore we need to know which TS we are currently using
                if (mainForm.Text.Contains("TM9300"))
                {
                    // The file pattern also accepts *.p83p and *.m83p, which the description text
                    // does not list.
                    return "TM8200/Tx9300 Files (*.m82p;*.m93p;*.p93p)|*.m82p;*.m93p;*.p93p;*.p83p;*.m83p|";
                }
                else
                {
                    return "TM8200 Files (*.m82p)|*.m82p|";
                }
            }
            else if (fileExtension == ".m93p" || fileExtension == ".p93p")
            {
                return "TM8200/Tx9300 Files (*.m82p;*.m93p;*.p93p)|*.m82p;*.m93p;*.p93p;*.p83p;*.m83p|"; //Bug#24587 added support for P83p & M83p
            }
            else if (fileExtension == ".m83c" || fileExtension == ".p83c")
            {
                return "Tx8300 Cal Files (*.m83c;*.p83c)|*.m83c;*.p83c|";
            }
            else if(fileExtension == ".m91c" || fileExtension == ".p91c")
            {
                return "Tx9000 Cal Files (*.m91c;*.p91c)|*.m91c;*.p91c|";
            }
            else if ((fileExtension == ".m91p" || fileExtension == ".p91p"))
            {
                return "Tx9000 Files (*.m91p;*.p91p)|*.m91p;*.p91p|";
            }
            else if (fileExtension == ".m94p" || fileExtension == ".p94p")
            {
                return "Tx9400 Files (*.m94p;*.p94p)|*.m94p;*.p94p|";
            }
            else if (fileExtension == ".m9480p" || fileExtension == ".p9480p")
            {
                return "Tx9480 Files (*.m9480p;*.p9480p)|*.m9480p;*.p9480p|";
            }
            else if ((fileExtension == ".m83c" || fileExtension == ".p83c" ||
                    fileExtension == ".m91c" || fileExtension == ".p91c" ||
                    fileExtension == ".tmac" ||
                    fileExtension == ".tmbc" ||
                    fileExtension == ".tpdc" ||
                    fileExtension == ".tpac"))
            {
                filters = "Cal Files (*.tmac;*.tmbc;*.tpdc;*.tpac)|*.tmac;*.tmbc;*.tpdc;*.tpac|";

                // Old calibration filters are added only on request; otherwise only the new
                // calibration filter is returned.
                if (blnIncludeOldCal)
                {
                    return filters + "Old Cal Files (*.m83c;*.p83c;*.m91c;*.p91c)|*.m83c;*.p83c;*.m91c;*.p91c|";
                }
            }

            // Returns an empty string for unlisted extensions, so callers must still append a
            // filter of their own.
            return filters;
        }

        /// <summary>
        /// Return filters that we can use to sort files.
        /// </summary>
        /// <param name="strExtension"></param>
        /// <param name="blnIncludeOldCal"></param>
        /// <returns></returns>
        private string GetExtensionFilterForSave(string strExtension, bool blnIncludeOldCal)
        {
            string filters = string.Empty;
            string fileExtension = string.Empty;

            fileExtension = "." + strExtension.ToLowerInvariant();
            if (fileExtension == ".m8p")
            {
                return "TM8000 Files (*.m8p)|*.m8p|";
            }
            else if (fileExtension == ".m82p")
            {
                //Bug#28928: We now have 2 different Files 8200 Old Files (*.m82p) and Tx9300 (*.m93p;*.p93p)
                //The User should be able to load the 8200 Files from a Tx9300 TS but NOT a Tx8300 TS and
                //therefore we need to know which TS we are currently using
                if (MainForm.Text.Contains("TM9300"))
                {
                    // Unlike the read filter, the save pattern leaves out *.p83p and *.m83p.
                    return "TM8200/Tx9300 Files (*.m82p;*.m93p;*.p93p)|*.m82p;*.m93p;*.p93p|";
                }
                else
                {
                    return "TM8200 Files (*.m82p)|*.m82p|";
                }
            }
            else if (fileExtension == ".m93p" || fileExtension == ".p93p")
            {
                return "TM8200/Tx9300 Files (*.m82p;*.m93p;*.p93p)|*.m82p;*.m93p;*.p93p|";
            }
            else if (fileExtension == ".m83c")
            {
                return "TM8300 Cal Files (*.m83c)|*.m83c|";
            }
            else if (fileExtension == ".p83c")
            {
                return "TP8300 Cal Files (*.p83c)|*.p83c|";
            }
            else if (fileExtension == ".m91c")
            {
                return "TM9000 Cal Files (*.m91c)|*.m91c|";
            }
            else if (fileExtension == ".p91c")
            {
                return "TP9000 Cal Files (*.p91c)|*.p91c|";
            }
            else if (fileExtension == ".m91p")
            {
                return "TM9000 Files (*.m91p)|*.m91p|";
            }
            else if (fileExtension == ".p91p")
            {
                return "TP9000 Files (*.p91p)|*.p91p|";
            }
            else if (fileExtension == ".m94p")
            {
                return "TM9400 Files (*.m94p)|*.m94p|";
            }
            else if (fileExtension == ".p94p")
            {
                return "TP9400 Files (*.p94p)|*.p94p|";
            }
            else if (fileExtension == ".m9480p")
            {
                return "TM9480 Files (*.m9480p)|*.m9480p|";
            }
            else if (fileExtension == ".p9480p")
            {
                return "TP9480 Files (*.p9480p)|*.p9480p|";
            }
            else if ((fileExtension == ".m83c" || fileExtension == ".p83c" ||
                    fileExtension == ".m91c" || fileExtension == ".p91c" ||
                    fileExtension == ".tmac" ||
                    fileExtension == ".tmbc" ||
                    fileExtension == ".tpdc" ||
                    fileExtension == ".tpac"))
            {
                filters = "Cal Files (*.tmac;*.tmbc;*.tpdc;*.tpac)|*.tmac;*.tmbc;*.tpdc;*.tpac|";

                if (blnIncludeOldCal)
                {
                    return filters + "Old Cal Files (*.m83c;*.p83c;*.m91c;*.p91c)|*.m83c;*.p83c;*.m91c;*.p91c|";
                }
            }

            return filters;
        }

        /// <summary>
        /// Prompt the user to pick a file for loading by Radio Tuner.
        /// </summary>
        /// <param name="objTransformer">An object return from a failed open.</param>
        /// <param name="Parent"></param>
        /// <param name="ignoreFleetPro">
        /// If TRUE, it ignores validation checks that only work on TS's that do not have
        /// Fleet Pro installed.  This allows the non-Fleet Pro version to read-in files
        /// that will only be sent to Fleet Pro radios.
        /// </param>
        /// <param name="FileNameFromUI">The file to load, if the filename is passed</param>
        /// <returns>True when the file was read.</returns>
        public bool RequestReadFile(Itransformer objTransformer,
            object Parent, bool ignoreFleetPro, string FileNameFromUI = "")
        {
            var strFileSpec = string.Empty;
            var strMobileName = string.Empty;
            var strBoardType = string.Empty;
            var strMbVersion = string.Empty;
            var strDefaultDir = string.Empty;

            // What is our default directory?
            strDefaultDir = Settings.Default.DataDirectory;
            // A name passed in from the UI skips the dialog and is used without any existence
            // check.
            if (string.IsNullOrWhiteSpace(FileNameFromUI))
            {
                using (OpenFileDialog objFileDialog = new System.Windows.Forms.OpenFileDialog())
                {
                    //Bug 3536 06-Nov-2008. Added file dialog filter to default filename, stop using InitialDirectory to set filtering
                    objFileDialog.FileName = string.Empty;
                    objFileDialog.InitialDirectory = strDefaultDir;
                    objFileDialog.DefaultExt = objTransformer.DataFileExtension().ToLowerInvariant();
                    // Uses the lower-cased DefaultExt, and includes old calibration files so they
                    // can still be opened.
                    objFileDialog.Filter = GetExtensionFilterForRead(this.MainForm, objFileDialog.DefaultExt,
                        true) + "All Files (*.*)|*.*";
                    objFileDialog.RestoreDirectory = true;
                    if (objFileDialog.ShowDialog() == System.Windows.Forms.DialogResult.OK)
                    {
                        strFileSpec = objFileDialog.FileName;
                    }
                    else
                    {
                        // Cancelling the dialog leaves the remembered directory and the
                        // transformer untouched.
                        return false;
                    }
                }
            }
            else
            {
                strFileSpec = FileNameFromUI;
            }
            // Bug7350 Tx8300 Nov-05-2008 Save this directory spec for the next time
            Settings.Default.DataDirectory = System.IO.Path.GetDirectoryName(strFileSpec);
            UserLog.LogFileData("Requesting load file", strFileSpec);
            // The arguments are passed by position into tier, version and userEnteredPassword, so
            // strBoardType receives the version and strMbVersion receives the password.
            if (!ReadHeader(strFileSpec, ref strMobileName, ref strBoardType, ref strMbVersion, ignoreFleetPro))
            {
                return false;
            }
            Password = strMbVersion;
            return objTransformer.RequestReadFile(strFileSpec, strMobileName, strBoardType, strMbVersion);
        }

        /// <summary>
        /// Read the file's header.
        /// </summary>
        /// <param name="fileName">The full path name.</param>
        /// <param name="tier">Out param for tier type (e.g. 8500, 9000, etc...)</param>
        /// <param name="version">Out param for the tier version (e.g. 3.6.3, 4.1.0.0, etc...)</param>
        /// <param name="userEnteredPassword"></param>
        /// <param name="ignoreFleetPro">
        /// Passed through to transform.GetFileHeader.  If TRUE, it ignores validation checks
        /// that only work on TS's that do not have Fleet Pro installed.  This allows the
        /// non-Fleet Pro version to read-in files that will only be sent to Fleet Pro radios.
        /// </param>
        /// <returns>True if file was successfully open.</returns>
        private bool ReadHeader(string fileName, ref string tier, ref string version, ref string userEnteredPassword,
            bool ignoreFleetPro)
        {
            var unused = string.Empty;
            bool passwordRequired = false;
            string errorMessage = string.Empty;

            // First pass to get password-related data.
            if (!modProjectGlobals.TransformerInterface.GetFileHeader(fileName, ref unused, ref tier, ref version,
                ref unused, ref unused, ref errorMessage, ref passwordRequired, ignoreFleetPro))
            {
                // An empty error message fails silently, with no message box.
                if (!string.IsNullOrEmpty(errorMessage))
                {
                    modProjectGlobals.TransformerInterface.OnMsgBox(errorMessage, MsgBoxStyle.Critical);
                }
                return false;
            }

            // Password-protected file.  Ask the user for a password, and pass it in.
            if (passwordRequired)
            {
                InputRequiredEventArgs response = new InputRequiredEventArgs(TerminalSupportSoftwareResources.Properties.Resources.EnterPasswordForFile, true);
                using (InputForm userInputForm = new InputForm(response))
                {
                    // The dialog result is ignored; Cancel on the arguments decides whether
                    // loading goes on.
                    userInputForm.ShowDialog();
                }
                if (response.Cancel)
                {
                    return false;   //Cancel loading the file.
                }
                // Left unchanged when no password is required, so the caller's empty string is
                // passed on.
                userEnteredPassword = response.Response;

            }

            return true;
        }

    }
}
