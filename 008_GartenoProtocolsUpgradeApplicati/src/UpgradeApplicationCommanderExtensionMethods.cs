using System.Collections.Generic;

using Garteno.FirmwareImageParser;
using Garteno.FirmwareImageParser.SRecords;
using Garteno.Protocols.UpgradeApplication.Products;

namespace Garteno.Protocols.UpgradeApplication
{
    /// <summary>
    /// An extension class of extension methods to IUpgradeApplicationCommanderHelper
    /// which is a command level helper for the building blocks of an Upgrade.
    /// <see cref="IUpgradeApplicationCommander"/>
    /// </summary>
    public static class UpgradeApplicationCommanderExtensionMethods
    {
        /// <summary>
        /// Gets or sets the commander helper which
        /// is a command level helper for the building blocks of an Upgrade.
        /// </summary>
        /// <value>
        /// The commander helper.
        /// </value>
        public static IUpgradeApplicationCommanderHelper Commander { get; set; }
        /// <summary>
        /// Gets or sets the upload flow.
        /// </summary>
        /// <value>
        /// The upload flow.
        /// </value>
        public static IUploadFlow UploadFlow { get; set; }

        /// <summary>
        /// Selects the specified device.
        /// </summary>
        /// <param name="device">The device.</param>
        public static void Select(this IDevice device)
        {
            // Every extension method here reads the static Commander or UploadFlow, so both must
            // be set before any of them is called, and they are shared by all callers in the
            // process.
            Commander.SelectMemoryDevice(device);
        }

        /// <summary>
        /// Tries to select the specified device.
        /// </summary>
        /// <param name="device">The device.</param>
        /// <returns></returns>
        public static bool TrySelect(this IDevice device)
        {
            // Unlike Select, this reports the outcome of the selection as a bool instead of
            // leaving it to the helper to signal failure.
            return Commander.TrySelectMemoryDevice(device);
        }
        
        /// <summary>
        /// Authorises the device if the operation is
        /// permitted given the device state.
        /// </summary>
        /// <param name="component">The component.</param>
        /// <param name="device">The device.</param>
        /// <returns>True if the operation has been authorised</returns>
        public static bool IsAuthorisedFor(this IComponent component, IDevice device)
        {
            // The device comes first here although the component is the receiver, matching the
            // argument order of AuthoriseUpgrade.
            return UploadFlow.AuthoriseUpgrade(device, component);
        }

        /// <summary>
        /// Required flash blocks for the specified device.
        /// </summary>
        /// <param name="device">The device.</param>
        /// <param name="contiguousDataBlocks">The data blocks.</param>
        /// <returns></returns>
        public static IEnumerable<IFlashBlock> RequiredFlashBlocksFor(this IDevice device,
            IEnumerable<IContiguousDataBlock> contiguousDataBlocks)
        {
            // The result depends on both the device and the data blocks, so it should be worked
            // out for the device that will be selected for the write.
            return Commander.RequiredFlashBlocks(device, contiguousDataBlocks);
        }

        /// <summary>
        /// Unlocks the specified device.
        /// </summary>
        /// <param name="flashBlocks"></param>
        /// <returns></returns>
        public static bool TryUnlock(this IEnumerable<IFlashBlock> flashBlocks)
        {
            // A false result is handed back to the caller, who decides whether erasing or writing
            // may go ahead.
            return Commander.FlashUnlock(flashBlocks);
        }

        /// <summary>
        /// Uploads the specified data blocks to the selected device.
        /// </summary>
        /// <param name="dataBlocks">The data blocks.</param>
        public static void Upload(this IEnumerable<IContiguousDataBlock> dataBlocks)
        {
            // Writes go to whichever device was last selected, so Select or TrySelect must come
            // before this.
            Commander.FlashWriteData(dataBlocks);
        }

        /// <summary>
        /// Compresses the data blocks that are intended for compression
        /// as dictated by the components that the data blocks belong to.
        /// Uploads the (compressed) data blocks to the selected device.
        /// </summary>
        /// <param name="dataBlocks">The data blocks.</param>
        /// <returns></returns>
        public static bool CompressAndUpload(this IEnumerable<IContiguousDataBlock> dataBlocks)
        {
            // Which blocks get compressed is left to the helper; this call only passes back its
            // success flag.
            return Commander.FlashWriteCompressedData(dataBlocks);
        }

        /// <summary>
        /// Filters the components to those targeted for the specified device.
        /// </summary>
        /// <typeparam name="TComponent"></typeparam>
        /// <param name="components">The components.</param>
        /// <param name="device">The device.</param>
        /// <returns></returns>
        public static IEnumerable<TComponent> TargetedFor<TComponent>(this IEnumerable<TComponent> components,
            IDevice device) where TComponent : IExtendedComponent 
        {
            // The element type of the input is kept in the result, so callers keep their concrete
            // component type.
            return Commander.DeviceComponents(device, components);
        }

        /// <summary>
        /// Gets the contiguous data blocks.
        /// </summary>
        /// <param name="component">The component.</param>
        /// <returns></returns>
        public static IEnumerable<IContiguousDataBlock> ContiguousDataBlocks(this IFirmwareComponent component)
        {
            return Commander.ContiguousDataBlocks(component);
        }

        /// <summary>
        /// Erases the specified flash blocks on the selected device.
        /// </summary>
        /// <param name="flashBlocks">The flash blocks.</param>
        public static void Erase(this IEnumerable<IFlashBlock> flashBlocks)
        {
            // Erasing acts on the selected device, so the blocks should be ones worked out for
            // that same device.
            Commander.FlashErase(flashBlocks);
        }

        /// <summary>
        /// Locks the specified flash blocks on the selected device.
        /// </summary>
        /// <param name="flashBlocks">The flash blocks.</param>
        public static void Lock(this IEnumerable<IFlashBlock> flashBlocks)
        {
            // This is the final step of the sequence, after the blocks have been unlocked, erased
            // and written.
            Commander.FlashLock(flashBlocks);
        }
    }
}
