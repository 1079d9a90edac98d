using Microsoft.VisualBasic;
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Garteno.Utilities;

namespace UI
{
    static class modTranslation
    {
        // Tests whether a particular language is supported
        public static bool SupportedLanguage(string languageISO)
        {
            // Exact, case-sensitive match against the expanded names, so "fr" alone never matches.
            return SupportedCultures().Any(c => c.Name == languageISO);
        }

        // Returns the cultures supported by having a folder under the executable's folder
        // (not implemented using the framework's ResourceManager!).
        public static IEnumerable<CultureInfo> SupportedCultures()
        {
            var folders = Directory.GetDirectories(AppDomain.CurrentDomain.BaseDirectory);
            CultureInfo[] allCultures = CultureInfo.GetCultures(CultureTypes.AllCultures);
            IList<CultureInfo> foundCultures = new List<CultureInfo>();

            foreach (var folder in folders)
            {
                // With no separator, LastIndexOf gives -1, so the start is 0 and the whole name is
                // used.
                int slashLocation = folder.LastIndexOf(Path.DirectorySeparatorChar) + 1;
                string currentDirectory = folder.Substring(slashLocation, folder.Length - slashLocation);
                if (currentDirectory.Length == 2)
                {
                    // A two-letter folder such as "fr" becomes "fr-FR", and is kept only if that
                    // culture exists.
                    currentDirectory += "-" + currentDirectory.ToUpperInvariant();
                }
                if (Array.Exists(allCultures, info => info.Name == currentDirectory))
                {
                    foundCultures.Add(CultureInfo.GetCultureInfo(currentDirectory));
                }
            }
            return foundCultures;
        }
    }
}
