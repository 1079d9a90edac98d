/*
 * Response with nothing beyond ResponsePacket, sent under the unsupported baud rate type.
 */
namespace Garteno.Protocols.UpgradeApplication.Packets.Responses
{
    public class UnsupportedBaudRate : ResponsePacket
    {
        public UnsupportedBaudRate() : base(ResponseType.UnsupportedBaudRate)
        {
            Name = "RESP_UNSUPPORTED_BAUD_RATE";
        }
    }
}
