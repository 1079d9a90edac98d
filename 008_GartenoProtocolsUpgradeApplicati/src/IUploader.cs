/*
 * Declares the whole-product uploader, which uploads firmware images or a manifest, reports
 * configuration and factory info, resets the radio, negotiates the baud rate and erases images.
 * Events carry progress, configuration results, skipped components, upgrade confirmation, key
 * requests and baud-rate changes.
 */
using System;
using System.Collections.Generic;
using Garteno.FirmwareImageParser;
using Garteno.Protocols.UpgradeApplication.Packets.Fields;
using Garteno.Protocols.UpgradeApplication.Products;
using Garteno.Utilities;

namespace Garteno.Protocols.UpgradeApplication
{
    public interface IUploader : IDisposable
    {
        BaudRate MaximumBaudRate { get; set; }
        BaudRate CurrentBaudRate { get; set; }
        void Upload(IEnumerable<IFirmwareComponent> firmwareImages, bool replace);
        /// <summary>
        /// componentDeserializer turns a string from the manifest into a firmware component.
        /// </summary>
        void Upload(IFirmwareComponentManifest manifest, Func<string, IFirmwareComponent> componentDeserializer, bool replace);
        event EventHandler<ProgressEventArgs> ReportProgress;
        event EventHandler<ReportConfigurationEventArgs> ReportConfigurationResult;
        event EventHandler<ReportSkippedComponentsEventArgs> ReportSkippedComponents;
        event EventHandler<ConfirmUpgradeEventArgs> ConfirmUpgrade;
        event EventHandler<EncryptionKeyEventArgs> RequestEncryptionKey;
        IEnumerable<IDevice> ReportConfiguration(bool factoryMode, bool reportSctInformation);
        IEnumerable<IDevice> ReportConfiguration();
        void ReportFactoryInfo(IEnumerable<IDevice> devices);
        void ResetRadio();
        void NegotiateBaudRate(BaudRate target);
        event EventHandler<EventArgs<string>> BaudRateChanged;
        void EraseImages(IErasableConfigurationCollection images);
    }
}
