/*
 * Parser-level response reporting an inter-character timeout through its type.
 */
namespace Garteno.Protocols.UpgradeApplication.Packets.Responses
{
    public class IntercharTimeout : ResponsePacket
    {
        public IntercharTimeout() : base(ResponseType.IntercharTimeout)
        {
            Name = "PARSER_INTER_CHAR_TIMEOUT";
        }
    }
}
