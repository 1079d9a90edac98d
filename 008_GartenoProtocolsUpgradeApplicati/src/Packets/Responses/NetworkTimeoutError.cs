/*
 * Response with nothing beyond ResponsePacket, sent under the network timeout error type.
 */
namespace Garteno.Protocols.UpgradeApplication.Packets.Responses
{
    public class NetworkTimeoutError : ResponsePacket
    {
        public NetworkTimeoutError() : base(ResponseType.NetworkTimeoutError)
        {
            Name = "RESP_NETWORK_TIMEOUT_ERROR";
        }
    }
}
