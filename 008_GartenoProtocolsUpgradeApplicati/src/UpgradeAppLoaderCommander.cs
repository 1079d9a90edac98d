using System;
using System.Collections.Generic;
using System.Diagnostics.CodeAnalysis;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Threading;
using Garteno.FirmwareImageParser;
using Garteno.FirmwareImageParser.SRecords;
using Garteno.Protocols.UpgradeApplication.Properties;
using Garteno.Utilities;
using Garteno.Utilities.IO.Serial;

namespace Garteno.Protocols.UpgradeApplication
{
    /// <summary>
    ///     Loads the upgrade application onto a radio over a serial connection.
    /// </summary>
    public class UpgradeAppLoaderCommander : IUpgradeAppLoaderCommander
    {
        private object _eventLock = new object();
#pragma warning disable 109,0414
        [SuppressMessage("Microsoft.Security", "CA2109:ReviewVisibleEventHandlers", Justification = "Done safely.")]
        private new event EventHandler<ProgressEventArgs> _progress;
#pragma warning restore 109,0414

        private readonly IFileLoader _fileLoader;
        private readonly ISerialWrapper _serialWrapper;
        private readonly IFileWrapper _fileWrapper;

        public UpgradeAppLoaderCommander(IFileLoader fileLoader, ISerialWrapper serialWrapper, IFileWrapper fileWrapper)
        {
            Guard.ArgumentNotNull(fileLoader, "fileLoader");
            Guard.ArgumentNotNull(serialWrapper, "serialWrapper");
            Guard.ArgumentNotNull(fileWrapper, "fileWrapper");

            _fileLoader = fileLoader;
            _serialWrapper = serialWrapper;
            _fileWrapper = fileWrapper;
        }

        public string UpgradeAppSrecPath { get; set; }

        [SuppressMessage(
            "Microsoft.Security", "CA2109:ReviewVisibleEventHandlers", Justification = "Access to event is thread safe.")]
        public new event EventHandler<ProgressEventArgs> Progress
        {
            add
            {
                // Subscribing and unsubscribing take the same lock so that concurrent changes to
                // the handler list are not lost.
                lock (_eventLock)
                {
                    _progress += value;
                }
            }
            remove
            {
                lock (_eventLock)
                {
                    _progress -= value;
                }
            }
        }
       
        /// <summary>
        ///     Sends the upgrade application.
        /// </summary>
        /// <param name="loginResponse">
        ///     The login response for the radio, necessary to work out what upgrade application to upload.
        /// </param>
        public void LoadUpgradeApplication(string loginResponse)
        {
            string filename = GetUpgradeApplicationFile(loginResponse);
            IEnumerable<IFirmwareComponent> firmwareComponents = _fileLoader.LoadFiles(filename);
            // Only the first component of the loaded file is sent. An empty result throws
            // InvalidOperationException here.
            ISRecordCollection records = firmwareComponents.First().SRecords;
            int totalRecords = records.SRecords.Count();
            int count = 0;
            foreach (ISRecord srecord in records.SRecords)
            {
                if (srecord is S3Record)
                {
                    byte[] payload = srecord.Payload.ToArray();
                    // The first 4 payload bytes are skipped and only the rest goes out on the
                    // serial line. Only S3 records are written, but every record still counts
                    // toward progress.
                    _serialWrapper.Write(payload, 4, payload.Length - 4);
                }
                count++;
                EventFiringProxy.Fire(
                    _progress,
                    this,
                    new ProgressEventArgs(
                        "Uploading upgrade application.",
                        ((count*100f)/totalRecords),
                        firmwareComponents.First().Id));
            }

            byte oneByteAgo = 0;
            byte secondByteAgo = 0;

            bool timedOut = false;

            // Set before the timer is created, because the timer's due time is read from this same
            // property.
            _serialWrapper.ReadTimeout = 4000;

            // One-shot timer that fires once after ReadTimeout (4000 ms) and never repeats.
            // Disposing it at the end of the block stops it from firing after the acknowledgement
            // has arrived.
            using (
                new Timer(
                    o => { timedOut = true; }, 
                    null,
                    _serialWrapper.ReadTimeout, Timeout.Infinite))
            {
                // Loops while neither of the last two bytes read is 0xAF, so a single 0xAF in
                // either slot ends the wait. ReadByte blocks for up to ReadTimeout, so the timer
                // flag is only checked between reads.
                while (!timedOut && (secondByteAgo != 0xAF && oneByteAgo != 0xAF))
                {
                    oneByteAgo = secondByteAgo;
                    secondByteAgo = (byte)_serialWrapper.ReadByte();
                }
            }

            if (timedOut) 
                throw new TimeoutException();
        }

        /// <summary>
        /// Gets the file pattern for the radios upgrade application appropriate for the loginResponse passed in.
        /// </summary>
        /// <param name="loginResponse">The login response.</param>
        /// <returns> returns the file pattern for the upgrade application for the radio.</returns>
        private static string GetUpgradeApplicationFilePattern(string loginResponse)
        {
            // Checked in order and the first match wins, so a reply containing several tags uses
            // the earliest one listed here.
            if (loginResponse.Contains("TMAC4*"))
                return "QCA2U*.Srec";
            if (loginResponse.Contains("TMAC7*"))
                return "QCA4U*.Srec";
            if (loginResponse.Contains("TMAB2*"))
                return "QMA2U*.Srec";
            if (loginResponse.Contains("TMAB3*"))
                return "QMA3U*.Srec";
            if (loginResponse.Contains("TMBB1*"))
                return "QMB1U*.Srec";
            if (loginResponse.Contains("TMBC1*"))
                return "QCB1U*.Srec";
            if (loginResponse.Contains("TMBC2*"))
                return "QCB2U*.Srec";
            if (loginResponse.Contains("TPDB1*"))
                return "QPD1U*.Srec";
            if (loginResponse.Contains("TPAB1*"))
                return "QPA1U*.Srec";
            // For older radios.
            if (!loginResponse.Contains("T") && loginResponse.Contains("*"))
                return "QMA2U*.Srec";
            throw new NotSupportedException(Resources.RadioNotSupported);

        }

        /// <summary>
        /// Gets the name of the upgrade application file for the login response passed in.
        /// </summary>
        /// <param name="loginResponse">The login response.</param>
        /// <returns> The name of the upgrade application file for the login response passed in.</returns>
        /// <exception cref="FileNotFoundException">If the file can't be found.</exception>
        private string GetUpgradeApplicationFile(string loginResponse)
        {
            // First try the configured directory, or else the directory the tool is run from.

            string directory = Directory.GetCurrentDirectory();
            var filePattern = GetUpgradeApplicationFilePattern(loginResponse);
            // When a path is configured the current directory is never searched. Either way, the
            // assembly directory is the final fallback.
            if (UpgradeAppSrecPath != null)
            {
                directory = UpgradeAppSrecPath;
                // Search the configured directory.
                var upgradeFile = GetLatestFile(directory, filePattern);
                if (!string.IsNullOrEmpty(upgradeFile))
                {
                    return upgradeFile;
                }
            }
            else
            {
                // Try the current directory.
                var upgradeFile = GetLatestFile(directory, filePattern);
                if (!string.IsNullOrEmpty(upgradeFile))
                {
                    return upgradeFile;
                }
            }
            // Next try the directory of the assembly.
            directory = Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location);

            var file = GetLatestFile(directory, filePattern);
            if (!string.IsNullOrEmpty(file))
            {
                return file;
            }
            // Thrown only after every candidate directory has been searched. The message includes
            // the pattern that was used.
            throw new FileNotFoundException(string.Format(Resources.CouldNotFindUpgradeApplicationSrec, filePattern));
        }



        /// <summary>
        /// Gets the latest file in the directory specified that matches the pattern specified.
        /// </summary>
        /// <param name="path">The path.</param>
        /// <param name="pattern">The pattern.</param>
        /// <returns> The latest file in the directory specified that matches the pattern specified.</returns>
        private string GetLatestFile(string path, string pattern)
        {
            var filenames = _fileWrapper.GetFiles(path, pattern);

            var files = filenames
                                        .Select(
                                            fileName =>
                                            new
                                                {
                                                    fileName, 
                                                    version =
                                                            GetVersion(
                                                                Path.GetFileNameWithoutExtension(
                                                                    fileName))
                                                }).OrderByDescending(b => b.version).Select(b => b.fileName);


            // Null when nothing matches, which the callers treat as not found.
            return files.FirstOrDefault();
        }

        /// <summary>
        /// Gets the version from the filename of an srec, must be in format xxxx_v.v.v.v.
        /// </summary>
        /// <param name="nameWithoutExtension">The file name.</param>
        /// <returns>The version from the filename of an srec, must be in format xxxx_v.v.v.v.</returns>
        private static Version GetVersion(string nameWithoutExtension)
        {
            try
            {
                // With no underscore the index is -1, so the whole name is parsed. Fewer than two
                // parts, or a non-numeric part, ends up in the catches below.
                var underscoreIndex = nameWithoutExtension.LastIndexOf('_');
                return new Version(nameWithoutExtension.Substring(underscoreIndex + 1));
            }
            catch (ArgumentException)
            {
                return new Version(0, 0, 0, 0);
            }
            catch (FormatException)
            {
                return new Version(0, 0, 0, 0);
            }
            catch (OverflowException)
            {
                return new Version(0, 0, 0, 0);
            }
        }
    }
}
