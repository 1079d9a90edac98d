namespace Garteno.Utilities
{
    using System.Collections.Generic;
    using System.IO;

    /// <summary>
    /// Thin pass-through to System.IO File and Directory, so callers can depend on IFileWrapper and
    /// substitute it in tests. System.IO exceptions propagate unchanged.
    /// </summary>
    public class FileWrapper : IFileWrapper
    {
        /// <summary>
        /// Opens a file for reading
        /// </summary>
        /// <param name="path">Path to file to open</param>
        /// <returns>Stream</returns>
        public Stream OpenRead(string path)
        {
            // Opens read-only and shares read access with others. The caller owns the stream and
            // must dispose it.
            return File.OpenRead(path);
        }

        /// <summary>
        /// Determins if a file exists or not
        /// </summary>
        /// <param name="path">Path to file in question</param>
        /// <returns>True when Exists, False otherwise</returns>
        public bool Exists(string path)
        {
            return File.Exists(path);
        }

        /// <summary>
        /// Deletes a file
        /// </summary>
        /// <param name="path">Path of file to delete</param>
        public void DeleteFile(string path)
        {
            // No exception if the file is absent, but a missing directory throws
            // DirectoryNotFoundException.
            File.Delete(path);
        }

        /// <summary>
        /// Creates and returns a new file at the given path
        /// </summary>
        /// <param name="path">Path to the file in question</param>
        /// <returns>Stream</returns>
        public Stream Create(string path)
        {
            // Overwrites and truncates an existing file. The caller disposes the stream.
            return File.Create(path);
        }

        /// <summary>
        /// Opens a stream to write a file
        /// </summary>
        /// <param name="path">Path to the file to open</param>
        /// <returns>Stream to be written to</returns>
        public Stream OpenWrite(string path)
        {
            // Does not truncate. Writing fewer bytes than the existing file holds leaves the old
            // tail in place.
            return File.OpenWrite(path);
        }

        /// <summary>
        /// Gets a list of all files in the given directory matching the provided pattern
        /// </summary>
        /// <param name="path">Path to the directory to look in</param>
        /// <param name="searchPattern">Pattern to match, wildcards included</param>
        /// <returns>IEnumerable of file paths</returns>
        public IEnumerable<string> GetFiles(string path, string searchPattern)
        {
            return GetFiles(path, searchPattern, false);
        }

        /// <summary>
        /// Gets a list of all files in the given directory matching the provided pattern, and optionally in
        /// the sub directories as well
        /// </summary>
        /// <param name="path">Path to the directory to look in</param>
        /// <param name="searchPattern">Pattern to match, wildcards included</param>
        /// <param name="includeSubFolders">True to include sub folders in the search, false otherwise. Set to true for recursive</param>
        /// <returns>IEnumerable of file paths</returns>
        public IEnumerable<string> GetFiles(string path, string searchPattern, bool includeSubFolders)
        {
            // Results combine path with the file names, so a relative path gives relative results.
            // A pattern with a three-letter extension such as *.txt also matches longer extensions
            // that begin with it.
            return Directory.GetFiles(path, searchPattern, includeSubFolders ? SearchOption.AllDirectories : SearchOption.TopDirectoryOnly);
        }

        /// <summary>
        /// Gets a list of all the directories in the given directory
        /// </summary>
        /// <param name="path">Path to the directory to get the sub directories for</param>
        /// <returns>Array of strings representing paths</returns>
        public IEnumerable<string> GetDirectories(string path)
        {
            // Only immediate subdirectories are returned, never deeper levels.
            return Directory.GetDirectories(path);
        }

        /// <summary>
        /// Appends the given text to the file
        /// </summary>
        /// <param name="path">Path of the file to write to</param>
        /// <param name="contents">Contents to write to the file</param>
        public void AppendAllText(string path, string contents)
        {
            // Creates the file if it is missing and writes UTF-8 without a byte order mark.
            File.AppendAllText(path, contents);
        }

        /// <summary>
        /// Creates a directory at the given path
        /// </summary>
        /// <param name="path">Path to create the directory at</param>
        public void CreateDirectory(string path)
        {
            // Creates any missing parent directories and does nothing if the directory already
            // exists.
            Directory.CreateDirectory(path);
        }

        public void MoveDirectory(string sourceDirName, string destDirName)
        {
            // Throws IOException if the destination exists or lies on another volume.
            Directory.Move(sourceDirName, destDirName);
        }

        /// <summary>
        /// Static, so calls here always touch the real file system and bypass any IFileWrapper
        /// substitute. An existing destination directory is reused.
        /// </summary>
        public static void CopyDirectory(string sourceDirName, string destDirName, bool copySubDirs)
        {
            var dirInfo = new DirectoryInfo(sourceDirName);
            if (dirInfo.Exists == false)
            {
                throw new DirectoryNotFoundException("Source directory does not exist or could not be found: " + sourceDirName);
            }

            if (!Directory.Exists(destDirName))
            {
                Directory.CreateDirectory(destDirName);
            }

            var files = dirInfo.GetFiles();
            foreach (var file in files)
            {
                var tempPath = Path.Combine(destDirName, file.Name);
                // With overwrite false, an existing destination file throws IOException. Files
                // copied before the failure stay in place.
                file.CopyTo(tempPath, false);
            }

            if (copySubDirs)
            {
                var subDirs = dirInfo.GetDirectories();
                foreach (var subDir in subDirs)
                {
                    var tempPath = Path.Combine(destDirName, subDir.Name);
                    // Recursion depth follows the nesting depth of the source tree.
                    CopyDirectory(subDir.FullName, tempPath, copySubDirs);
                }
            }
        }

        /// <summary>
        /// Tests whether or not a directory exists at the 
        /// specified path
        /// </summary>
        /// <param name="path">Path to test</param>
        /// <returns>True if a directory exists, false otherwise</returns>
        public bool DirectoryExists(string path)
        {
            return Directory.Exists(path);
        }

        /// <summary>
        /// Copy a file to the given path
        /// </summary>
        /// <param name="sourceFileName">File to copy</param>
        /// <param name="destFileName">Name of the file to create</param>
        public void Copy(string sourceFileName, string destFileName)
        {
            // Throws IOException if destFileName already exists.
            File.Copy(sourceFileName, destFileName);
        }

        /// <summary>
        /// Tests whether the Archive attribute for the file at the given path
        /// is set or not
        /// </summary>
        /// <param name="path">Path to the file being checked</param>
        /// <returns>True if archive attribute is set, False otherwise</returns>
        public bool IsArchiveAttributeSet(string path)
        {
            return (new FileInfo(path).Attributes & FileAttributes.Archive) == FileAttributes.Archive;
        }

        /// <summary>
        /// Clears the archive attribute on the file at the given path
        /// </summary>
        /// <param name="path">Path to the file to clear the archive attribute of</param>
        public void ClearArchiveAttribute(string path)
        {
            var info = File.GetAttributes(path);
            // Read-modify-write keeps every other attribute and clears only Archive.
            info &= ~FileAttributes.Archive;
            File.SetAttributes(path, info);
        }

        /// <summary>
        /// Reads all text in the file at the given path
        /// </summary>
        /// <param name="path">Path to the file to read</param>
        /// <returns>String containing all of the text in the file</returns>
        public string ReadAllText(string path)
        {
            return File.ReadAllText(path);
        }

        /// <summary>
        /// Delete the directory at the given path
        /// </summary>
        /// <param name="path">Path to the directory to delete</param>
        /// <param name="recursive">True to delete sub directories. False otherwise</param>
        public void DeleteDirectory(string path, bool recursive)
        {
            // With recursive false, a directory that is not empty throws IOException.
            Directory.Delete(path, recursive);
        }

        public void WriteAllText(string path, string contents)
        {
            // Creates the file or overwrites it completely.
            File.WriteAllText(path, contents);
        }

        public byte[] ReadAllBytes(string path)
        {
            // Loads the whole file into one array in memory.
            return File.ReadAllBytes(path);
        }
    }
}
