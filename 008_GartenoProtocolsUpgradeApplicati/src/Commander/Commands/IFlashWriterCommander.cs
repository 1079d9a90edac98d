/*
 * Declares a packet-level flash write command that returns a bool, with extra events for locked
 * flash and a null write address.
 */
using System;
using System.Collections.Generic;

namespace Garteno.Protocols.UpgradeApplication.Commander.Commands
{
    public interface IFlashWriterCommander : IPacketLevelCommander
    {
        event EventHandler<EventArgs> FlashLocked;
        bool FlashWrite(IEnumerable<byte> data);
        event EventHandler<EventArgs> NullWriteAddress;
    }
}
