/*
 * Declares how firmware components are loaded from a path, from file paths or from streams, with a
 * Begin/End asynchronous form for a path and WorkDone progress events.
 */
using System;
using System.Collections.Generic;
using Garteno.FirmwareImageParser;
using Garteno.Protocols.UpgradeApplication.Commander.Commands;
using System.IO;

namespace Garteno.Protocols.UpgradeApplication
{
    public interface IFileLoader
    {
        IAsyncResult BeginLoadFiles(string path);
        IEnumerable<IFirmwareComponent> EndLoadFiles(IAsyncResult result);
        IEnumerable<IFirmwareComponent> LoadFiles(string path);
        IEnumerable<IFirmwareComponent> LoadFiles(IEnumerable<string> filePaths);
        IEnumerable<IFirmwareComponent> LoadFiles(IEnumerable<Stream> streams);

        event EventHandler<WorkDoneEventArgs> WorkDone;
    }
}
