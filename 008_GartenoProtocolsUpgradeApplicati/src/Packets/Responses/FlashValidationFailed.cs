/*
 * Response with nothing beyond ResponsePacket, sent under the flash validation failed type.
 */
namespace Garteno.Protocols.UpgradeApplication.Packets.Responses
{
    public class FlashValidationFailed : ResponsePacket
    {
        public FlashValidationFailed() : base(ResponseType.FlashValidationFailed)
        {
            Name = "RESP_FLASH_VALIDATION_FAILED";
        }
    }
}
