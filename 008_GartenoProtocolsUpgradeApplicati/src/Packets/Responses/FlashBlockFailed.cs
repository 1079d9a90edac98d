/*
 * Response packet whose only content is the flash block failed type.
 */
namespace Garteno.Protocols.UpgradeApplication.Packets.Responses
{
    public class FlashBlockFailed : ResponsePacket
    {
        public FlashBlockFailed() : base(ResponseType.FlashBlockFailed)
        {
            Name = "RESP_FLASH_BLOCK_FAILED";
        }
    }
}
