/*
 * Base for every response packet here; it passes the constant 2 and the response type to
 * UpgradeApplicationPacket.
 */
using Garteno.Protocols.PacketStructure;

namespace Garteno.Protocols.UpgradeApplication.Packets.Responses
{
    public abstract class ResponsePacket : UpgradeApplicationPacket
    {
        protected ResponsePacket(ResponseType responseType) : base(2, responseType) { }
    }
}
