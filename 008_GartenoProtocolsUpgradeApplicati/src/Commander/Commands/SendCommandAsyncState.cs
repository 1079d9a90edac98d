using Garteno.Protocols.UpgradeApplication.Packets;
using Garteno.Threading;

namespace Garteno.Protocols.UpgradeApplication.Commander.Commands
{
    /// <summary>
    /// This object carries the packet and its timer for an asynchronous send, with a bool result.
    /// </summary>
    public class SendCommandAsyncState : SimpleAsyncState<bool>
    {
        #region Constructors...

        /// <summary>
        ///     Initialises a new instance of the <see cref="SendCommandAsyncState" /> class.
        /// </summary>
        /// <param name="packet">The packet.</param>
        /// <param name="packetTimer">The packet timer.</param>
        public SendCommandAsyncState(DataBearingPacket packet, IPacketTimer packetTimer)
        {
            Packet = packet;
            PacketTimer = packetTimer;
        }

        #endregion

        #region Properties...

        /// <summary>
        ///     Gets or sets the packet.
        /// </summary>
        /// <value>
        ///     The packet.
        /// </value>
        internal DataBearingPacket Packet { get; set; }

        /// <summary>
        ///     Gets or sets the packet timer.
        /// </summary>
        /// <value>The packet timer.</value>
        internal IPacketTimer PacketTimer { get; set; }

        #endregion
    }
}
