/*
 * Response packet whose only content is the flash block locked type.
 */
namespace Garteno.Protocols.UpgradeApplication.Packets.Responses
{
    public class FlashBlockLocked : ResponsePacket
    {
        public FlashBlockLocked() : base(ResponseType.FlashBlockLocked)
        {
            Name = "RESP_FLASH_LOCKED";
        }
    }
}
