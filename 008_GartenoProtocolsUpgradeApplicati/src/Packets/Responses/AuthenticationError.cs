/*
 * Response with nothing beyond ResponsePacket, sent under the authentication error type.
 */
namespace Garteno.Protocols.UpgradeApplication.Packets.Responses
{
    public class AuthenticationError : ResponsePacket
    {
        public AuthenticationError() : base(ResponseType.AuthenticationError)
        {
            Name = "RESP_AUTHENTICATION_ERROR";
        }
    }
}
