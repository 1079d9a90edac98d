using System;

using Garteno.Protocols.PacketStructure;
using Garteno.Utilities;

namespace Garteno.Protocols.Layering
{
    /// <summary>
    /// Not such a useful class because you can't perform higher layer
    /// operations on a generic Packet instance.
    /// </summary>
    /// <typeparam name="P"></typeparam>
    /// <typeparam name="L"></typeparam>
    public abstract class UpperLayer<P, L> : Layer<P>
        where P : Packet
        where L : Packet
    {
        private object _sendLock = new object();
        /// <summary>
        /// Subscribes to the lower layer at construction, not in Open. Packets reaching the lower
        /// layer are handled even before this layer opens, but Layer drops them while it is closed.
        /// </summary>
        protected UpperLayer(ILayer<L> lowerLayer)
        {
            if (lowerLayer == null)
            {
                throw new ArgumentNullException("lowerLayer");
            }

            _lowerLayer = lowerLayer;

            // Register for lower layer packets.
            _onPacketRecevied = OnPacketReceived;
            _lowerLayer.PacketHandler += _onPacketRecevied;
        }

        protected ILayer<L> LowerLayer { get { return _lowerLayer; } }

        public override void Send(P packet)
        {
            if (Disposed)
            {
                throw new ObjectDisposedException("UpperLayer");
            }

            if (Closed)
            {
                throw new InvalidOperationException("Cannot send when the layer is closed.");
            }

            if (packet == null)
            {
                throw new ArgumentNullException("packet");
            }

            SendPacket(packet);
        }

        protected void SendPacket(P packet)
        {
            // Serializes the prepare-and-send steps, so that a sequence number set in
            // PreparePacketForSending matches the order in which packets are sent.
            lock (_sendLock)
            {
                PreparePacketForSending(packet);

                Log.DebugFormat("Tx: {0}", packet);

                // Hook to allow the packet to be transformed in to a lower layer
                // packet before it is passed down the stack.
                L outgoingPacket = ProcessOutgoingPacket(packet);
                // A null result from ProcessOutgoingPacket means the packet is consumed at this
                // layer and nothing is sent.
                if (outgoingPacket != null)
                {
                    LowerLayer.Send(outgoingPacket);
                }
            }
        }

        /// <summary>
        /// Use this hook to prepare the packet, eg. set a sequence number,
        /// before it is sent.
        /// </summary>
        protected virtual void PreparePacketForSending(P packet)
        {
        }

        /// <summary>
        /// Passes the packet to higher layers.
        /// </summary>
        protected void ReceivePacket(L received)
        {
            if (Disposed)
            {
                throw new ObjectDisposedException("UpperLayer");
            }

            if (received == null)
            {
                throw new ArgumentNullException("received");
            }

            P incomingPacket = ProcessIncomingPacket(received);
            // A null result from ProcessIncomingPacket stops the packet here, and subscribers are
            // not notified.
            if (incomingPacket != null)
            {
                Log.DebugFormat("Rx: {0}", incomingPacket);

                Receive(incomingPacket);
            }
        }

        protected override void Receive(P packet)
        {
            RaisePacketReceviedEvent(packet);
        }

        protected override void Dispose(bool disposing)
        {
            if (!Disposed)
            {
                if (disposing)
                {
                    // Disposing this layer disposes the whole chain below it, because the lower
                    // layer is owned by this one.
                    _lowerLayer.Dispose();
                }
                base.Dispose(disposing);
            }
        }

        public override void Open()
        {
            // The lower layer is opened first, so it is ready before this layer accepts packets.
            // Close also shuts the lower layer first.
            if (Closed)
            {
                _lowerLayer.Open();
                base.Open();
            }
        }

        public override void Close()
        {
            if (!Closed)
            {
                _lowerLayer.Close();
                base.Close();
            }
        }

        #region The Include Protocol Hooks

        /// <summary>
        /// Use this hook to change lower layer packets in to higher layer
        /// packets.  Return null to prevent this packet from passing any
        /// futher up the stack.
        /// </summary>
        /// <param name="received">The lower layer packet received.</param>
        /// <returns>The upper layer packet.</returns>
        protected abstract P ProcessIncomingPacket(L received);

        /// <summary>
        /// Use this hook to change higher layer packets in to lower layer
        /// packets.  Return null to prevent this packet from passing any
        /// futher down the stack.
        /// </summary>
        /// <param name="sending">The upper layer packet to be sent.</param>
        /// <returns>The lower layer packet.</returns>
        protected abstract L ProcessOutgoingPacket(P sending);

        #endregion

        #region Privates

        private void OnPacketReceived(object state, PacketReceivedEventArgs<L> eventArgs)
        {
            ReceivePacket(eventArgs.Packet);
        }

        private ILayer<L> _lowerLayer;
        // Delegate executed if the lower layer has a packet for us.
        private EventHandler<PacketReceivedEventArgs<L>> _onPacketRecevied;

        #endregion
    }
}
