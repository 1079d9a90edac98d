/*
 * Declares the events every packet-level command shares: packet errors, timeouts, supply-voltage
 * errors, unexpected packets, and WorkDone for progress.
 */
using System;
using Garteno.Protocols.Layering;
using Garteno.Protocols.UpgradeApplication.Packets;

namespace Garteno.Protocols.UpgradeApplication.Commander.Commands
{
    public interface IPacketLevelCommander
    {
        event EventHandler<EventArgs> ChecksumInvalid;
        event EventHandler<EventArgs> CommandNotRecognised;
        event EventHandler<EventArgs> DataLengthIncorrect;
        event EventHandler<EventArgs> InterCharacterTimeout;
        event EventHandler<EventArgs> NetworkTimeout;
        event EventHandler<EventArgs> SupplyVoltageError;
        /// <summary>
        /// Carries the packet that arrived in place of the awaited one.
        /// </summary>
        event EventHandler<PacketReceivedEventArgs<UpgradeApplicationPacket>> UnexpectedPacket;
        /// <summary>
        /// Raised with a task name and a percentage, as held by WorkDoneEventArgs.
        /// </summary>
        event EventHandler<WorkDoneEventArgs> WorkDone;
    }
}
