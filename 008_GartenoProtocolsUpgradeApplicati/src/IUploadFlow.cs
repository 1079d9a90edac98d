/*
 * Declares the per-device steps of an upload: authorising a component, writing an image, erasing
 * blocks and negotiating the baud rate. It also classifies components as a boot-code downgrade, an
 * FPGA upgrade, or one that needs unprotected upgrade mode.
 */
using System;
using System.Collections.Generic;
using Garteno.FirmwareImageParser;
using Garteno.Protocols.UpgradeApplication.Packets.Fields;
using Garteno.Protocols.UpgradeApplication.Products;
using Garteno.Utilities;

namespace Garteno.Protocols.UpgradeApplication
{
    public interface IUploadFlow
    {
        BaudRate MaximumBaudRate { get; set; }
        BaudRate CurrentBaudRate { get; set; }
        bool AuthoriseUpgrade(IDevice device, IComponent component);
        void WriteData(IDevice device, IFirmwareComponent image);
        bool IsBootCodeDowngrade<TSourceComponent>(IEnumerable<IDevice> devices, IEnumerable<TSourceComponent> toUpgrade) where TSourceComponent : IExtendedComponent;
        /// <summary>
        /// In UploadFlow this tries rates from fastest down, keeping only those no higher than the
        /// given maximum, and stops at the first one the target accepts.
        /// </summary>
        void NegotiateBaud(BaudRate maximumTargetRate);

        event EventHandler<EventArgs<string>> BaudRateChanged;
        event EventHandler<EncryptionKeyEventArgs> RequestEncryptionKey;

        void EraseFlashBlocks(IEnumerable<IFlashBlock> blocks, IComponent component);
        bool IsUnprotectedUpgradeRequired(IComponent component);
        bool IsFpgaUpgrade<TSourceComponent>(TSourceComponent component) where TSourceComponent : IComponent;
    }
}
