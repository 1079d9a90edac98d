/*
 * Declares one facade over the flash commands an upload needs: reading configuration, flash blocks
 * and the unique id; selecting a memory device; authorising images and keys; unlocking, erasing,
 * writing and locking flash; resetting; and setting the baud rate. UploadFlow calls it directly
 * for authorisation and baud rate, and the rest of its steps go through extension methods that
 * read a static commander. The flag properties describe the outcome of the command just sent, so
 * they are read straight after it.
 */
using System;
using System.Collections.Generic;
using Garteno.FirmwareImageParser;
using Garteno.FirmwareImageParser.SRecords;
using Garteno.Protocols.UpgradeApplication.Commander.Commands;
using Garteno.Protocols.UpgradeApplication.Packets.Fields;
using Garteno.Protocols.UpgradeApplication.Products;
using Garteno.Utilities;

namespace Garteno.Protocols.UpgradeApplication
{
    public interface IUpgradeApplicationCommanderHelper : IDisposable
    {
        event EventHandler<WorkDoneEventArgs> WorkDone;
        /// <summary>
        /// UploadFlow reads this after AuthoriseFirmwareImage to decide whether to fall back to the
        /// obsolete form.
        /// </summary>
        bool IsCommandRecognised { get; }
        /// <summary>
        /// UploadFlow checks this after a refused authorisation to decide whether to try
        /// AuthoriseKey.
        /// </summary>
        bool KeyRequired { get; }
        bool AuthoriseFirmwareImage(IDevice device, IComponent component);
        /// <summary>
        /// The older authorise command, used by UploadFlow only when the newer one is not
        /// recognised.
        /// </summary>
        bool AuthoriseFirmwareImageObsolete(IComponent component);
        bool AuthoriseKey(IAuthoriseKeyManager keyManager);
        IEnumerable<IContiguousDataBlock> ContiguousDataBlocks(IFirmwareComponent component);
        IEnumerable<TComponent> DeviceComponents<TComponent>(IDevice device, IEnumerable<TComponent> components) where TComponent : IExtendedComponent;
        IEnumerable<IFlashBlock> FlashErase(IEnumerable<IFlashBlock> flashBlocks);
        IEnumerable<IFlashBlock> FlashLock(IEnumerable<IFlashBlock> flashBlocks);
        void FlashSetInflateAddress(uint address);
        bool FlashUnlock(IEnumerable<IFlashBlock> flashBlocks);
        /// <summary>
        /// Returns a bool, and UploadFlow falls back to a plain write when the compressed upload
        /// reports false.
        /// </summary>
        bool FlashWriteCompressedData(IEnumerable<IContiguousDataBlock> dataBlocks);
        void FlashWriteData(IEnumerable<IContiguousDataBlock> dataBlocks);
        void FlashWriteInflateData(IEnumerable<byte> data);
        IProduct ReportConfiguration();
        IEnumerable<IFlashBlock> GetFlashBlocks();
        IEnumerable<byte> ReportUniqueId();
        IEnumerable<IFlashBlock> RequiredFlashBlocks(IDevice device, IEnumerable<IContiguousDataBlock> contiguousDataBlocks);
        void SelectMemoryDevice(IDevice device);
        bool TrySelectMemoryDevice(IDevice device);

        void FlashSetAddress(uint address);
        void FlashWriteData(IEnumerable<byte> data);

        void ResetRadio();
        bool SetBaudRate(BaudRate baudRate);
        SystemConfigurationTableIdentity ReportSystemConfigurationTable(IDevice device);
    }
}
