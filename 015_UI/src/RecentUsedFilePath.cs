using System.Collections.Specialized;
using System.IO;
using XpaCore;
using Settings = UI.Properties.Settings;

namespace UI
{
    /// <summary>
    /// Keeps the recent file list in user settings, newest first and capped at ten entries.
    /// </summary>
    internal static class RecentUsedFilePath
    {
        #region Methods

        public static void AddFilePath(string filePath)
        {
            // Paths that do not exist on disk are ignored and never enter the list.
            if (!File.Exists(filePath)) return;

            if (Settings.Default.RecentFilePaths == null)
            {
                Settings.Default.RecentFilePaths = new StringCollection();
            }
            else if (Settings.Default.RecentFilePaths.Contains(filePath))
            {
                Settings.Default.RecentFilePaths.Remove(filePath);
            }

            // Trims from the oldest end down to nine, so after the insert there are at most ten.
            while (Settings.Default.RecentFilePaths.Count >= 10 && Settings.Default.RecentFilePaths.Count > 0)
            {
                Settings.Default.RecentFilePaths.RemoveAt(Settings.Default.RecentFilePaths.Count - 1);
            }

            Settings.Default.RecentFilePaths.Insert(0, filePath);
            CommonGlobals.SaveWithRetry(Settings.Default);
        }

        public static StringCollection GetMostRecentUsedFilePaths()
        {
            // Returns null until the first path has been added.
            return Settings.Default.RecentFilePaths;
        }

        #endregion
    }
}
