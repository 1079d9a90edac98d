/*
 * Declares the layer that exchanges whole UpgradeApplicationPacket objects, with a settable baud
 * rate and a receive start that takes a packet timeout.
 */
using System;
using Garteno.Protocols.Layering;
using Garteno.Protocols.UpgradeApplication.Packets;
using Garteno.Protocols.UpgradeApplication.Packets.Fields;

namespace Garteno.Protocols.UpgradeApplication.Layers
{
    public interface IUpgradeApplicationUpperLayer : ILayer<UpgradeApplicationPacket>,
                                                     IDisposable
    {
        BaudRate BaudRate { get; set; }
        void StartReceive(int packetTimeout);
    }
}
