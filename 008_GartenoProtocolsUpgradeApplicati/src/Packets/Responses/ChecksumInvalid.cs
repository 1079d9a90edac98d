/*
 * Parser-level response reporting an invalid checksum through its response type.
 */
namespace Garteno.Protocols.UpgradeApplication.Packets.Responses
{
    public class ChecksumInvalid : ResponsePacket
    {
        public ChecksumInvalid() : base(ResponseType.ChecksumInvalid)
        {
            Name = "PARSER_CHECKSUM_INVALID";
        }
    }
}
