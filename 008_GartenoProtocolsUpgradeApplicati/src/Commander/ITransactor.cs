/*
 * Declares how packets are sent through the upgrade application layer and replies are awaited,
 * with baud-rate handling inherited from IBaudRateManager.
 */
using System;
using Garteno.Protocols.UpgradeApplication.Layers;
using Garteno.Protocols.UpgradeApplication.Packets;

namespace Garteno.Protocols.UpgradeApplication.Commander
{
	public interface ITransactor : IBaudRateManager
    {
        /// <summary>
        /// getTimer maps a packet to the timer used for the wait, and waitOnResponse names the
        /// reply type to wait for.
        /// </summary>
        void SendAndWaitOnPacket(UpgradeApplicationPacket packetToSend, Func<UpgradeApplicationPacket, IPacketTimer> getTimer, PacketType waitOnResponse, Action<UpgradeApplicationPacket> packetReceivedCallback);
        void Send(UpgradeApplicationPacket packet);

        event EventHandler<EventArgs> TimedOut;

        IUpgradeApplicationUpperLayer UpgradeApplicationLayer { get; }

        UpgradeApplicationPacket WaitOnReply(IPacketTimer timer);
        void StopWaiting();
        void Close();
        void StartReceive(int packetTimeout);
    }
}
