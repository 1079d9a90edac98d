/*
 * Response packet whose only content is the null write address type.
 */
namespace Garteno.Protocols.UpgradeApplication.Packets.Responses
{
    public class NullWriteAddress : ResponsePacket
    {
        public NullWriteAddress() : base(ResponseType.NullWriteAddress)
        {
            Name = "RESP_NULL_WRITE_ADDRESS";
        }
    }
}
