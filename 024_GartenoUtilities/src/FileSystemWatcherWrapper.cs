/*
 * Puts one FileSystemWatcher behind IFileSystemWatcher, so code written against the interface
 * drives the real watcher. Path, Filter, EnableRaisingEvents and the Created event pass straight
 * through to it. Handlers added through Created are registered on the inner watcher itself, not
 * stored here.
 */
using System;
using IOPath = System.IO.Path;
using System.IO;

namespace Garteno.Utilities
{
    /// <summary>
    /// Implementation of the IFileSystemWatcher interface using the real .Net framework.
    /// </summary>
    public class FileSystemWatcherWrapper : IFileSystemWatcher, IDisposable
    {
        /// <summary>
        /// Created in the constructor and owned by this wrapper; it is set to null once disposed.
        /// </summary>
        private FileSystemWatcher _watcher;

        public FileSystemWatcherWrapper()
        {
            _watcher = new FileSystemWatcher();
        }

        public string Path
        {
            get
            {
                return _watcher.Path;
            }
            set
            {
                _watcher.Path = value;
            }
        }

        public string Filter
        {
            get
            {
                return _watcher.Filter;
            }
            set
            {
                _watcher.Filter = value;
            }
        }

        public event FileSystemEventHandler Created
        {
            add
            {
                _watcher.Created += value;
            }
            remove
            {
                _watcher.Created -= value;
            }
        }

        public bool EnableRaisingEvents
        {
            get
            {
                return _watcher.EnableRaisingEvents;
            }
            set
            {
                _watcher.EnableRaisingEvents = value;
            }
        }

        #region IDispose

        /// <summary>
        /// Releases only the managed watcher, and only when disposing is true. The null check makes
        /// repeated Dispose calls a no-op.
        /// </summary>
        protected void Dispose(bool disposing)
        {
            if (disposing)
            {
                if (_watcher != null)
                {
                    _watcher.Dispose();
                    _watcher = null;
                }
            }
        }

        public void Dispose()
        {
            GC.SuppressFinalize(this);
            Dispose(true);
        }

        #endregion
    }
}
