using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Threading;
using Garteno.FirmwareImageParser;
using Garteno.Protocols.UpgradeApplication.Commander.Commands;
using Garteno.Protocols.UpgradeApplication.Properties;
using Garteno.Threading;
using Garteno.Utilities;
using Resources = Garteno.Protocols.UpgradeApplication.Properties.Resources;

namespace Garteno.Protocols.UpgradeApplication
{
    /// <summary>
    /// Loads system firmware files (SRecords) and Garteno Firmware Image file (.ttfi)
    /// </summary>
    public class SRecordFileLoader : ISRecordFileLoader
    {
        #region Private members

        /// <summary>
        /// Counts every stream loaded over the life of this instance; it is incremented but never
        /// reset between calls.
        /// </summary>
        private int _currentFileNum;
        private int _currentPercentage;
        /// <summary>
        /// Share of the progress bar the current file may fill. Starting at 100 lets a single file
        /// scale straight to 100%; LoadFiles recalculates it for each stream.
        /// </summary>
        private int _currentFileIncrement = 100; // Start at 100 so first file will put the loading process to 100%
        /// <summary>
        /// Progress already reached when the current file started; each file's own percentage is
        /// scaled onto the range above this value.
        /// </summary>
        private int _fileStartProgressPercentage;

        private Func<string, IFirmwareArchive> _firmwareArchiveFactory;
        #endregion

        #region Progress Reporting Members

        private object EventLock { get; set; }
        private EventHandler<WorkDoneEventArgs> WorkDoneEvent { get; set; }

        /// <summary>
        /// Raised with a % done indication when segmenting the S-Records for transfer via Ztp or XmlAddress.
        /// If a file is constructed from many small input chunks then a large number of these messages will be generated.
        /// </summary>
        public event EventHandler<WorkDoneEventArgs> WorkDone
        {
            add { lock (EventLock) { WorkDoneEvent += value; } }
            remove { lock (EventLock) { WorkDoneEvent -= value; } }
        }

        private void ReportProgress(int percentage)
        {
            // Maps the factory's per-file percentage onto overall progress. For example, with a
            // start of 40 and an increment of 30, a file at 50% gives 40 + 15 = 55.
            var newPercentage = _fileStartProgressPercentage + (int)((percentage / 100.0) * _currentFileIncrement);
            // Rounding of the per-file increments, or the initial increment of 100, can push the
            // total past 100, so it is capped.
            if (newPercentage > 100)
            {
                newPercentage = 100;
            }

            // Events are raised only when progress rises, so repeated or backward reports from the
            // factory cause no duplicate events.
            if (newPercentage - _currentPercentage > 0)
            {
                _currentPercentage = newPercentage;
                EventFiringProxy.Fire(WorkDoneEvent, this, new WorkDoneEventArgs(Resources.LoadingFiles, _currentPercentage));
            }
        }
        #endregion

        /// <summary>
        /// Gets or sets the object constructing firmware images from S-Records.
        /// </summary>
        /// <value>The firmware image factory.</value>
        private IFirmwareComponentFactory FirmwareImageFactory { get; set; }

        public SRecordFileLoader(IFirmwareComponentFactory factory, Func<string, IFirmwareArchive> firmwareArchiveFactory)
        {
            EventLock = new object();

            FirmwareImageFactory = factory;
            // The factory's per-file progress is routed through ReportProgress so it is scaled to
            // the current file's share of the total.
            FirmwareImageFactory.LoadFileProgress += (sender, args) => ReportProgress(args.PercentageWorkDone);
            _firmwareArchiveFactory = firmwareArchiveFactory;
        }

        #region IFileLoaderMembers

        /// <summary>
        /// Loads the files. Can take a list of files and folders. This method will handle all types of files.
        /// </summary>
        /// <param name="filePaths">The paths to load from.</param>
        /// <returns></returns>
        public IEnumerable<IFirmwareComponent> LoadFiles(IEnumerable<string> filePaths)
        {
            return LoadFromFilePaths(filePaths);
        }

        private IEnumerable<IFirmwareComponent> LoadFromFilePaths(IEnumerable<string> paths)
        {
            // Packaged archives are chosen by extension and the comparison is case-sensitive, so
            // ".ZIP" falls through to the S-Record path handling.
            IEnumerable<string> firmwareArchivePaths = paths.Where(p => Path.GetExtension(p) == ".zip" || Path.GetExtension(p) == ".ttfp");

            // Every path that is not an archive is treated as an S-Record file or folder.
            IEnumerable<string> sRecordPaths = paths.Except(firmwareArchivePaths);
            
            // SelectMany is lazy. Files and folders are only opened when LoadFiles(streams)
            // materialises this sequence, so a missing path throws at that point.
            IEnumerable<Stream> streams = sRecordPaths.SelectMany(ObtainFiles);
            IEnumerable<IFirmwareComponent> separatePaths = LoadFiles(streams);
            // Archive components are read only after the separate S-Record files have loaded,
            // because of the order in which the sequences are concatenated and enumerated below.
            IEnumerable<IFirmwareComponent> archiveFirmwareComponents = firmwareArchivePaths.SelectMany(p => _firmwareArchiveFactory.Invoke(p).Components);

            // ToArray forces everything to load now, so that CameFromFile is set on the same
            // component instances that are returned.
            var components = separatePaths.Concat(archiveFirmwareComponents).ToArray();

            foreach (var component in components)
            {
                component.CameFromFile = true;
            }

            return components;
        }

        /// <summary>
        /// Loads the files from a collection of streams. This method will handle all types of files.
        /// </summary>
        /// <param name="streams">The streams to use for files, can either be .ttfi or .srec files.</param>
        /// <returns>The s-records from the streams.</returns>
        public IEnumerable<IFirmwareComponent> LoadFiles(IEnumerable<Stream> streams)
        {
            var allFirmware = new List<IFirmwareComponent>();

            // Materialising once means the streams are opened only once. Length, the loop and the
            // final Dispose then all see the same stream objects.
            streams = streams.ToArray(); // get the stream in a form that allows for the ,ength to be calculated

            // the total of the lengths is used to work out what percentage of the progress bar a particular stream will represent
            var lengthOfAllStreams = streams.Sum(f => f.Length);

            try
            {
                foreach (var stream in streams)
                {
                    // The progress fields are instance state and carry over from earlier calls.
                    // Overlapping loads on one loader would therefore disturb each other's
                    // progress.
                    _currentFileNum++;
                    _fileStartProgressPercentage = _currentPercentage;
                    // This file's share of the bar, in proportion to its byte length. For example,
                    // 3000 bytes out of 12000 gives 25. If every stream is empty, the 0/0 division
                    // yields NaN, and the cast result is not meaningful.
                    _currentFileIncrement = (int) ((stream.Length/(double) lengthOfAllStreams)*100);

                    IEnumerable<IFirmwareComponent> firmware = FirmwareImageFactory.Build(stream, stream.Length);

                    // A null result from the factory means the stream was not a recognised
                    // firmware format, and it stops the whole load.
                    if (firmware == null)
                    {
                        throw new FormatException(Resources.SrecordInvalid);
                    }

                    allFirmware.AddRange(firmware);
                }
            }
            finally
            {
                // Need to ensure all streams are closed after use
                foreach (var stream in streams)
                {
                    // Every stream is disposed, including ones never reached because an earlier
                    // stream failed.
                    stream.Dispose();
                }
            }

            return allFirmware;
        }

        /// <summary>
        /// Loads the files. This method will handle all types of files.
        /// </summary>
        /// <param name="path"></param>
        /// <returns></returns>
        public IEnumerable<IFirmwareComponent> LoadFiles(string path)
        {
            return LoadFromFilePaths(new[] {path});
        }

        #region Asynchronous Methods

        /// <summary>
        /// Carries the path into the thread-pool work item and carries the result or exception back
        /// to EndLoadFiles.
        /// </summary>
        private class LoadFilesAsyncState : SimpleAsyncState<IEnumerable<IFirmwareComponent>>
        {
            internal LoadFilesAsyncState(string path)
            {
                Path = path;
            }

            internal String Path { get; private set; }
        }

        /// <summary>
        /// Runs on a thread-pool thread. Any exception is stored in the state rather than thrown,
        /// and Completed is always signalled so that EndLoadFiles cannot wait forever.
        /// </summary>
        private void LoadFiles(object state)
        {
            var saveState = state as LoadFilesAsyncState;
            if (saveState != null)
            {
                try
                {
                    saveState.Result = LoadFiles(saveState.Path);
                }
                catch (Exception exception)
                {
                    saveState.Exception = exception;
                }
                finally
                {
                    saveState.Completed();
                }
            }
        }

        /// <summary>
        /// A path to a file yields that single file, whatever its extension. A folder yields only
        /// its top-level "*.srec" files and must contain at least one of them.
        /// </summary>
        internal virtual IEnumerable<Stream> ObtainFiles(string path)
        {
            IList<Stream> inputStreams = new List<Stream>();
            if (File.Exists(path))
            {
                // Streams opened here are owned by the caller. LoadFiles(streams) disposes them
                // after building.
                inputStreams.Add(File.OpenRead(path));
            }
            else if (Directory.Exists(path))
            {
                bool isAnyFileFound = false;
                foreach (string filePath in Directory.GetFiles(path, "*.srec"))
                {
                    isAnyFileFound = true;
                    inputStreams.Add(File.OpenRead(filePath));
                }

                if (!isAnyFileFound)
                {
                    // An empty folder is treated as an error instead of loading nothing. Streams
                    // already opened in this branch are none in that case.
                    throw new FileNotFoundException(string.Format(Resources.DirectoryDoesntContainSrecs, path));
                }
            }
            else
            {
                throw new FileNotFoundException(string.Format(Resources.SrecNotFound, path));
            }

            return inputStreams;
        }

        /// <summary>
        /// Begins an asynchronous file load operation. Notification of completion occurs via the IAsyncResult parameter that must be passed to EndLoadFiles.
        /// The files may be a mixture of S-Record and .ttfi files.
        /// </summary>
        /// <param name="path"></param>
        /// <returns></returns>
        public IAsyncResult BeginLoadFiles(string path)
        {
            var result = new LoadFilesAsyncState(path);

            // The load runs in the background. Progress events from the factory are raised on the
            // pool thread.
            ThreadPool.QueueUserWorkItem(LoadFiles, result);

            return result.AsyncResult;
        }

        /// <summary>
        /// Ends an asynchronous file load operation initiated by BeginLoadFiles.
        /// May throw an exception if thrown within the asynchronous load operation.
        /// </summary>
        /// <param name="result"></param>
        /// <returns></returns>
        public IEnumerable<IFirmwareComponent> EndLoadFiles(IAsyncResult result)
        {
            IEnumerable<IFirmwareComponent> firmwareComponents = new List<IFirmwareComponent>();

            // Any result that did not come from BeginLoadFiles yields an empty list instead of
            // throwing.
            var myResult = result as SimpleAsyncResult<IEnumerable<IFirmwareComponent>>;
            if (myResult != null)
            {
                // Rethrows any exception captured during the background load.
                firmwareComponents = myResult.FinishCall();
            }

            return firmwareComponents;
        }
        #endregion

        #endregion
    }
}
