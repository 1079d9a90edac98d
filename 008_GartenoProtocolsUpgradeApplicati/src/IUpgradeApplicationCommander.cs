/*
 * Declares the top-level commander built per COM port that loads firmware files, uploads them,
 * reports configuration and erases images. Uploads can start from components, a manifest, a path,
 * file paths or streams. Callers take part through events for progress, power-cycle requests,
 * configuration results, skipped components, upgrade confirmation, encryption keys and baud-rate
 * changes. The commander is disposable, and the factory below builds one from a COM port name.
 */
using System;
using System.Collections.Generic;
using System.IO;
using Garteno.FirmwareImageParser;
using Garteno.Protocols.UpgradeApplication.Commander.Commands;
using Garteno.Protocols.UpgradeApplication.Packets.Fields;
using Garteno.Protocols.UpgradeApplication.Products;
using Garteno.Utilities;

namespace Garteno.Protocols.UpgradeApplication
{
    /// <summary>
    /// Names the point that a manual power cycle waits for.
    /// </summary>
    public enum ManualPowerCycleType
    {
        WaitForLoginPrompt,
        WaitForUpgradeMode,
        WaitForBigV
    }

    /// <summary>
    /// MaximumBaudRate, UseUnprotectedUpgradeMode, LeaveInUpgradeMode and Replace are settings that
    /// can be changed before an upload.
    /// </summary>
    public interface IUpgradeApplicationCommander : IDisposable
    {
        event EventHandler<ProgressEventArgs> UploadProgressUpdate;
        event EventHandler<PowerCycleRequiredEventArgs> PowerCycleRequired;
        event EventHandler<ReportConfigurationEventArgs> ReportConfigurationResult;
        event EventHandler<ReportSkippedComponentsEventArgs> ReportSkippedComponents;
        event EventHandler<ConfirmUpgradeEventArgs> ConfirmUpgrade;
        event EventHandler<EncryptionKeyEventArgs> RequestEncryptionKey;
        event EventHandler<EventArgs<string>> BaudRateChanged;
        BaudRate MaximumBaudRate { get; set; }
        bool UseUnprotectedUpgradeMode { get; set; }
        bool LeaveInUpgradeMode { get; set; }

        IEnumerable<IFirmwareComponent> LoadFiles(string path);
        void ResetIfRequired();
        void Upload(IEnumerable<IFirmwareComponent> components);
        void Upload(IFirmwareComponentManifest manifest);
        void Upload(string path);
        void ReportConfiguration();
        void ReportConfiguration(bool factoryMode, bool reportSctInformation);
        void Upload(IEnumerable<string> filePaths);
        void Upload(IEnumerable<Stream> streams);
        void EraseImages(IErasableConfigurationCollection components);
        bool Replace { get; set; }
        string UpgradeAppSrecPath { get; set; }
    }

    /// <summary>
    /// Builds a commander for the named COM port.
    /// </summary>
    public interface IUpgradeApplicationCommanderFactory
    {
        IUpgradeApplicationCommander Build(string comPort);
    }
}
