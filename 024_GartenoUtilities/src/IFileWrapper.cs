/*
 * Declares the file and directory operations callers go through. These cover opening, creating and
 * deleting files, reading and writing text or bytes, and listing, creating, moving and deleting
 * folders. It also covers copying files and testing or clearing the archive attribute.
 */
using System.Collections.Generic;
using System.IO;

namespace Garteno.Utilities
{
    public interface IFileWrapper
    {
        Stream OpenRead(string path);
        Stream Create(string path);
        void DeleteFile(string path);
        bool Exists(string path);
        Stream OpenWrite(string path);
        IEnumerable<string> GetFiles(string path, string pattern);
        /// <summary>
        /// This overload adds a flag choosing whether subfolders are searched as well as the given
        /// folder.
        /// </summary>
        IEnumerable<string> GetFiles(string path, string pattern, bool includeSubFolders);
        string ReadAllText(string path);
        void DeleteDirectory(string path, bool recursive);
        void WriteAllText(string path, string contents);
        IEnumerable<string> GetDirectories(string path);
        void AppendAllText(string path, string contents);
        void CreateDirectory(string path);
        void MoveDirectory(string sourceDirName, string destDirName);
        bool DirectoryExists(string path);
        void Copy(string sourceFileName, string destFileName);
        bool IsArchiveAttributeSet(string path);
        void ClearArchiveAttribute(string path);
        byte[] ReadAllBytes(string path);
    }
}
