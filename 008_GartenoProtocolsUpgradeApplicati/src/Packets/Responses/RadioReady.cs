/*
 * Radio prompt response carrying the radio ready type.
 */
namespace Garteno.Protocols.UpgradeApplication.Packets.Responses
{
    public class RadioReady : ResponsePacket
    {
        public RadioReady() : base(ResponseType.RadioReady)
        {
            Name = "UA_RADIO_READY_PROMPT";
        }
    }
}
