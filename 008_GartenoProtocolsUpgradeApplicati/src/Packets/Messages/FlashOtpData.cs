/*
 * Raw-data packet for OTP flash data with no data constructor; its data field is labelled "OTP
 * data read".
 */
namespace Garteno.Protocols.UpgradeApplication.Packets.Messages
{
    public class FlashOtpData : RawDataPacket
    {
        public FlashOtpData() : base(MessageType.FlashOtpData)
        {
            Name = "MSG_FLASH_OTP_DATA";
        }

        protected override string DataFieldName
        {
            get
            {
                return "OTP data read";
            }
        }
    }
}
