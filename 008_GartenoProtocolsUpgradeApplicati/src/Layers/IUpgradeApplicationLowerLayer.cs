/*
 * Declares the lowest upgrade-application layer, which passes DataPacket objects, has a settable
 * baud rate, raises WordReceived events and starts receiving with a packet timeout.
 */
using System;
using Garteno.Protocols.Layering;
using Garteno.Protocols.PacketStructure;
using Garteno.Protocols.UpgradeApplication.Packets.Fields;

namespace Garteno.Protocols.UpgradeApplication.Layers
{
    public interface IUpgradeApplicationLowerLayer : ILayer<DataPacket>, IDisposable
    {
    	BaudRate BaudRate { get; set; }
        event EventHandler<WordReceivedEventArgs> WordReceived;
        void StartReceive(int packetTimeout);
    }
}
