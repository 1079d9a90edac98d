/*
 * Finds the UI languages on offer by scanning the subfolders of the application's startup folder
 * and keeping those whose names match an installed Windows culture.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Windows.Forms;

namespace UI
{
    internal static class modTranslation
    {
        public static bool SupportedLanguage(string languageISO) 
        {
            // Rescans the folders on every call, and the match is exact, so a folder "de" yields
            // "de-DE" and answers true only for "de-DE", not "de".
            return SupportedCultures().Any(c => c.Name == languageISO);
        }

        public static IEnumerable<CultureInfo> SupportedCultures()
        {
            var dirs = Directory.GetDirectories(Application.StartupPath);
            var installedCultures = CultureInfo.GetCultures(CultureTypes.InstalledWin32Cultures);

            IList<CultureInfo> supportedCultures = new List<CultureInfo>();

            foreach(var dirPath in dirs)
            {
                var lastIndexOfSeparator = dirPath.LastIndexOf(Path.DirectorySeparatorChar) + 1;
                var currentDirectory = dirPath.Substring(lastIndexOfSeparator, dirPath.Length - lastIndexOfSeparator);
                // A two-letter folder such as "fr" becomes "fr-FR", while longer names are kept as
                // they are.
                if (currentDirectory.Length == 2) currentDirectory = currentDirectory + '-' + currentDirectory.ToUpperInvariant();
                // Folders whose names match no installed culture are skipped.
                if(Array.Exists(installedCultures, info => info.Name == currentDirectory))
                    supportedCultures.Add(CultureInfo.GetCultureInfo(currentDirectory));
            }

            return supportedCultures;
        }        
    }
}
