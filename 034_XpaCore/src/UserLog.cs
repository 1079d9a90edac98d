/*
 * Records user actions through log4net into a new timestamped file each time Initialise runs, kept
 * in a folder under the user's Personal special folder. Initialise builds the layout, filter and
 * size-rolling appender, attaches them through BasicConfigurator, and then prunes old files. Every
 * logging method checks the shared _actionLog field and does nothing until Initialise has set it,
 * so earlier calls are dropped. The helper methods build their messages with String.Format and
 * pass them through LogInfo, while LogFatal hands the exception to log4net.
 */
using System;
using System.Linq;
using System.IO;
using log4net;
using log4net.Appender;
using log4net.Config;
using log4net.Layout;
using log4net.Filter;
using Microsoft.VisualBasic;
using System.Windows.Forms;
using Types;

namespace XpaCore
{
    /// <summary>
    /// This class handles logging user actions in a file in the user's home directory. 
    /// </summary>
    public static class UserLog
    {
        private const string _userActionLog = "UserActionLog";
        private static ILog _actionLog;

        /// <summary>
        /// This sets up a rolling appender log that keeps up to 5 size-based backups per session.
        /// </summary>
        public static void Initialise()
        {
            var patternLayout = new PatternLayout();
            patternLayout.ConversionPattern = "%date %-5level - %message%newline";
            patternLayout.ActivateOptions();

            var filter = new LoggerMatchFilter();
            // Matches events from the logger named by _userActionLog, the same name used to create
            // _actionLog below.
            filter.AcceptOnMatch = true;
            filter.LoggerToMatch = UserLog._userActionLog;
            filter.ActivateOptions();

            var log = new RollingFileAppender();
            // AppendToFile is false and the file name is stamped to hundredths of a second, so
            // each Initialise call starts a fresh file.
            log.AppendToFile = false;
            log.RollingStyle = RollingFileAppender.RollingMode.Size;
            log.Layout = patternLayout;
            log.MaxSizeRollBackups = 5;
            var logDirectory = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal),
                "Contoso Applications", "Terminal Support Software");
            log.File = Path.Combine(logDirectory,
                string.Format("{0}.log", DateTime.Now.ToString("yyyy-MM-dd_HH_mm_ss.ff")));
            log.AddFilter(filter);
            log.ActivateOptions();
            BasicConfigurator.Configure(log);
            _actionLog = LogManager.GetLogger(_userActionLog);
            _actionLog.Info("Logging initialised");

            // Every file in the folder is counted, including rolled backups, and ranked newest
            // first by last write time.
            var files = Directory.EnumerateFiles(logDirectory).OrderByDescending(f => File.GetLastWriteTime(f));
            // Delete all but the newest 20 files
            foreach (var oldFile in files.Skip(20)) {
                try {
                    File.Delete(oldFile);
                } catch (SystemException) {
                    UserLog.LogInfo("Clean-up could not delete file {0}.", oldFile);
                }
            }
        }

        /// <summary>
        /// Logs an information item.
        /// </summary>
        public static void LogInfo(string message, params object[] args)
        {
            if (_actionLog != null)
            {
                // A single string argument binds to the overload without params, so this call does
                // not recurse. Message text always passes through String.Format, so literal braces
                // in it must be escaped.
                LogInfo(String.Format(message, args));
            }
        }

        /// <summary>
        /// Logs an information item.
        /// </summary>
        public static void LogInfo(string message)
        {
            if (_actionLog != null)
            {
                _actionLog.Info(message);
            }
        }

        /// <summary>
        /// Logs information about a MessageBox prompt that appeared.
        /// </summary>
        public static void LogPrompt(string message, DialogResult result)
        {
            if (_actionLog != null)
            {
                // Places the message between newlines, for example "Prompt:", then "Save
                // changes?", then "Response: Yes" on three lines.
                LogInfo("Prompt:{1}{0}{1}Response: {2}", message, Environment.NewLine, result.ToString());
            }
        }

        /// <summary>
        /// Logs information about a MessageBox prompt that appeared.
        /// </summary>
        public static void LogPrompt(string message, MsgBoxResult result)
        {
            if (_actionLog != null)
            {
                // The cast relies on MsgBoxResult and DialogResult using the same numbers for the
                // same buttons, such as Yes being 6 in both.
                UserLog.LogPrompt(message, (DialogResult) result);
            }
        }

        /// <summary>
        /// Logs a value being set on a field.
        /// </summary>
        public static void LogSetValue(string fieldLabel, int recordNumber, object value)
        {
            if (_actionLog != null)
            {
                LogInfo("Setting value for '{0}[{1}]' to '{2}'", fieldLabel, recordNumber, value);
            }
        }

        /// <summary>
        /// Logs a field being reverted.
        /// </summary>
        public static void LogRevert(string fieldLabel)
        {
            if (_actionLog != null)
            {
                LogInfo("Reverting '{0}'...", fieldLabel);
            }
        }

        /// <summary>
        /// Logs information about a cell selection
        /// </summary>
        public static void LogSelectedCells(string action, DataGridViewSelectedCellCollection selectedCells)
        {
            if (_actionLog != null)
            {
                // Cells are sorted by column and then by row, giving for example "Copy cell(s):
                // (0,1), (0,3), (2,0)".
                var cellsOrdered = from cell in selectedCells.Cast<DataGridViewCell>()
                                   orderby cell.ColumnIndex, cell.RowIndex
                                   select string.Format("({0},{1})", cell.ColumnIndex, cell.RowIndex);
                UserLog.LogInfo("{0} cell(s): {1}", action, string.Join(", ", cellsOrdered));
            }
        }

        /// <summary>
        /// Logs the contents of a file.
        /// </summary>
        public static void LogFileData(string message, string path)
        {
            if (_actionLog != null)
            {
                // Writes the path, then the file text framed by lines of 50 dashes. A missing file
                // is logged with fixed placeholder text instead.
                LogInfo("{0}: '{1}'{2}{3}{2}{4}{2}{3}", message, path, Environment.NewLine, new string('-', 50),
                    File.Exists(path) ? File.ReadAllText(path) : "File does not exit.");
            }
        }

        public static void LogReadData(Iprovider provider, IRadioInfo radioInfo, string dbVersion,
                                       string fileNameToSaveDataReadFromRadio)
        {
            // Also runs when a save file name is given while logging is off; the LogInfo calls
            // then do nothing, but the copy still happens.
            if (!string.IsNullOrEmpty(fileNameToSaveDataReadFromRadio) || _actionLog != null)
            {
                LogInfo("Data read from radio:");
                // GetTempFileName already returns a full path and creates an empty file there, so
                // Combine returns that path unchanged.
                var tempSaveFile = Path.Combine(Path.GetTempPath(), Path.GetTempFileName());
                try
                {
                    provider.SaveFile(tempSaveFile, radioInfo.TierName, dbVersion, radioInfo.HardwareRevision,
                        string.Empty, radioInfo.BandDescription, string.Empty, string.Empty);

                    LogInfo("{0}{1}{0}{2}{0}{1}", Environment.NewLine, new string('-', 50),
                        File.ReadAllText(tempSaveFile));
                    if (!string.IsNullOrEmpty(fileNameToSaveDataReadFromRadio))
                    {
                        File.Copy(tempSaveFile, fileNameToSaveDataReadFromRadio, true);
                    }
                }
                finally
                {
                    // Removes the temporary file whether saving, logging and copying succeeded or
                    // one of them threw.
                    File.Delete(tempSaveFile);
                }
            }
        }

        /// <summary>
        /// Logs a fatal exception.
        /// </summary>
        public static void LogFatal(string message, Exception e)
        {
            if (_actionLog != null)
            {
                // Hands the exception to log4net together with the message at Fatal level.
                _actionLog.Fatal(message, e);
            }
        }
    }
}
