/*
 * Response with nothing beyond ResponsePacket, sent under the data length incorrect type.
 */
using Garteno.Protocols.PacketStructure;

namespace Garteno.Protocols.UpgradeApplication.Packets.Responses
{
    public class DataLengthIncorrect : ResponsePacket
    {
        public DataLengthIncorrect() : base(ResponseType.DataLengthIncorrect)
        {
            Name = "RESP_DATA_LENGTH_INCORRECT";
        }
    }
}
