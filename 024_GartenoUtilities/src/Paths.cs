using System;

namespace Garteno.Utilities
{
    /// <summary>
    /// A bunch of methods to deal with improving paths to special folders.
    /// </summary>
    public static class Paths
    {
        /// <summary>
        /// Translates "Program Files (x86)" does some voodoo to improve the path.
        /// </summary>
        /// <returns></returns>
        public static string ProgramFilesX86()
        {
            if (8 == IntPtr.Size || (!String.IsNullOrEmpty(Environment.GetEnvironmentVariable("PROCESSOR_ARCHITEW6432"))))
            {
                return Environment.GetEnvironmentVariable("ProgramFiles(x86)");
            }
            return Environment.GetEnvironmentVariable("ProgramFiles");
        }
    }
}
