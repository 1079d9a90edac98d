/*
 * Declares a packet-level command that takes flash blocks and returns flash blocks, with extra
 * events for an authentication error and an unknown memory device.
 */
using System;
using System.Collections.Generic;
using Garteno.Protocols.UpgradeApplication.Packets.Fields;
using Garteno.Protocols.UpgradeApplication.Products;

namespace Garteno.Protocols.UpgradeApplication.Commander.Commands
{
    public interface IFlashBlockIdCommander : IPacketLevelCommander
    {
        event EventHandler<EventArgs> AuthenticationError;
        event EventHandler<EventArgs> MemoryDeviceUnknown;

        IEnumerable<IFlashBlock> FlashCommand(IEnumerable<IFlashBlock> flashBlocks);
    }
}
