/*
 * Declares a disposable watcher with a directory path, a name filter, a Created event and a switch
 * that turns event raising on.
 */
using System;
using System.IO;

namespace Garteno.Utilities
{
    public interface IFileSystemWatcher : IDisposable
    {
        string Path { get; set; }
        string Filter { get; set; }
        event FileSystemEventHandler Created;
        bool EnableRaisingEvents { get; set; }
    }
}
