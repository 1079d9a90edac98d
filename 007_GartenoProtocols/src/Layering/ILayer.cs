/*
 * Declares the contract for a layer carrying packets of type P: open and closed state, sending,
 * and a received-packet event.
 */
using System;

using Garteno.Protocols.PacketStructure;
using Garteno.Utilities;

namespace Garteno.Protocols.Layering
{
    public interface ILayer<P> : IDisposable
        where P : Packet
    {
        void Open();
        void Close();
        bool Closed { get; }

        void Send(P packet);
        event EventHandler<PacketReceivedEventArgs<P>> PacketHandler;
    }
}
