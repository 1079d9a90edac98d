/*
 * Contract for a disposable layer that opens, closes, sends packets of type P and raises an event
 * for received ones.
 */
using System;
using Garteno.Protocols.PacketStructure;

namespace Garteno.Protocols.Layering
{
  public interface ILayer<P>: IDisposable
    where P: Packet
  {
    bool Closed { get; }
    event EventHandler<PacketReceivedEventArgs<P>> PacketHandler;
    void Open();
    void Close();
    void Send(P packet);
  }
}
