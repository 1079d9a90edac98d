/*
 * Response with nothing beyond ResponsePacket, sent under the network component unknown type.
 */
namespace Garteno.Protocols.UpgradeApplication.Packets.Responses
{
    public class NetworkComponentUnknown : ResponsePacket
    {
        public NetworkComponentUnknown() : base(ResponseType.NetworkComponentUnknown)
        {
            Name = "RESP_NETWORK_COMPONENT_UNKNOWN";
        }
    }
}
