/*
 * Keeps the Data bytes of a received DataPacket under the Unknown response type, passing 0 to its
 * base instead of the 2 that ResponsePacket uses.
 */
using Garteno.Protocols.PacketStructure;
using Garteno.Protocols.UpgradeApplication.Packets.Responses;

namespace Garteno.Protocols.UpgradeApplication.Packets
{
    public class UnknownPacket : UpgradeApplicationPacket
    {
        public byte[] Data { get; private set; }

        public UnknownPacket(DataPacket received) : base(0, ResponseType.Unknown)
        {
            Data = received.Data;
        }
    }
}
