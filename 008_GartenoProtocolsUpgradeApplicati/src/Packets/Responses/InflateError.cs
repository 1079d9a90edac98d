/*
 * Response packet whose only content is the inflate error type.
 */
namespace Garteno.Protocols.UpgradeApplication.Packets.Responses
{
    public class InflateError : ResponsePacket
    {
        public InflateError() : base(ResponseType.InflateError)
        {
            Name = "RESP_INFLATE_ERROR";
        }
    }
}
