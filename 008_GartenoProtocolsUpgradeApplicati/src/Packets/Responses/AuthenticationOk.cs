/*
 * Response with nothing beyond ResponsePacket, marking a successful authentication by its type.
 */
using Garteno.Protocols.PacketStructure;

namespace Garteno.Protocols.UpgradeApplication.Packets.Responses
{
    public class AuthenticationOk : ResponsePacket
    {
        public AuthenticationOk() : base(ResponseType.AuthenticationOk)
        {
            Name = "RESP_AUTHENTICATION_OK";
        }
    }
}
