/*
 * Finds a file whose name contains the given keywords in order, looking in a primary directory and
 * falling back to a secondary one. Both directories are static settable properties, so they must
 * be set before searching, and an empty string means nothing was found.
 */
using System.Collections.Generic;
using System.IO;
using System.Linq;

namespace Garteno.VoiceAnnunciation
{
    public static class AnnunciationFileFinder
    {
        public static string PrimarySearchDir { get; set; }

        public static string SecondarySearchDir { get; set; }

        public static string GetPathOfBestMatchingFile(Queue<string> keywords)
        {
            var filePath = GetPathOfBestMatchingFile(PrimarySearchDir, keywords);
            if (string.IsNullOrWhiteSpace(filePath))
            {
                filePath = GetPathOfBestMatchingFile(SecondarySearchDir, keywords);
            }
            return filePath;
        }

        private static string GetPathOfBestMatchingFile(string dirToSearch, Queue<string> keywords)
        {
            // Null or empty keywords, a blank directory or a missing directory all fall through to
            // an empty result.
            if (keywords != null
                && keywords.Count > 0 
                && !string.IsNullOrWhiteSpace(dirToSearch) 
                && Directory.Exists(dirToSearch))
            {
                // Keywords "a" and "b" give the pattern "*a*b*", so a name must hold them in that
                // order. Aggregate only enumerates the queue and does not dequeue it.
                var searchPattern = keywords.Aggregate("*", (existing, next) => existing + next + '*');
                var directory = new DirectoryInfo(dirToSearch);
                var files = directory.GetFiles(searchPattern, SearchOption.TopDirectoryOnly);
                if (files.Length > 0)
                {
                    return files[0].FullName;
                }
            }
            return string.Empty;
        }
    }
}
