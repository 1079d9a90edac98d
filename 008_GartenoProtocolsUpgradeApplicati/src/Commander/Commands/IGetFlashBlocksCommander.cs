/*
 * Declares a packet-level command that reads the flash block list, with an extra event for an
 * unknown memory device.
 */
using System;
using System.Collections.Generic;
using Garteno.Protocols.UpgradeApplication.Packets.Fields;
using Garteno.Protocols.UpgradeApplication.Products;

namespace Garteno.Protocols.UpgradeApplication.Commander.Commands
{
    public interface IGetFlashBlocksCommander : IPacketLevelCommander
    {
        IEnumerable<IFlashBlock> GetFlashBlocks();
    
        event EventHandler<EventArgs> MemoryDeviceUnknown;
    }
}
