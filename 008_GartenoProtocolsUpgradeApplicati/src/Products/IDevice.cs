/*
 * Declares one device in a product, identified by Id and NetworkId, holding its firmware
 * configuration, flash identity, flash blocks, hardware id and system configuration table
 * identity. Components are added through AddFirmwareComponent with their table address, code
 * status, algorithm id, group id and operation mode.
 */
using System;
using System.Collections.Generic;
using Garteno.Protocols.UpgradeApplication.Packets.Fields;

namespace Garteno.Protocols.UpgradeApplication.Products
{
    public interface IDevice : IEquatable<IDevice>
    {
        byte Id { get; }
        byte NetworkId { get; }
        IList<IProductFirmwareComponent> Configuration { get; }
        IEnumerable<byte> FlashId { get; set; }
        string FlashIdString { get; }
        bool IsFpga2C5 { get; }
        string HardwareId { get; set; }
        bool ReadWriteProtectionSupported { get; }
        bool Equals(object device);
        int GetHashCode();
        /// <summary>
        /// Returns the component that was created, so the caller can use it straight away.
        /// </summary>
        IProductFirmwareComponent AddFirmwareComponent(string firmwareId, uint codeDefinitionTableAddress, CodeStatus codeStatusReport, byte algorithmId, uint groupId, OperationMode operationMode);
        bool HasHardwareIdConfiguration { get; }
        IEnumerable<IFlashBlock> FlashBlocks { get; set; }
        bool HasComponentId(string id);
        /// <summary>
        /// When true, the obsolete authorise path in UploadFlow accepts the component without
        /// sending a select command.
        /// </summary>
        bool SkipSelectCommand { get; }
        SystemConfigurationTableIdentity SystemConfigurationTableIdentity { get; }
    }
}
