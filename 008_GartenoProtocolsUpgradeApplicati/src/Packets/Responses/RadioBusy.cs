/*
 * Radio prompt response carrying the radio busy type and no further fields.
 */
using Garteno.Protocols.PacketStructure;

namespace Garteno.Protocols.UpgradeApplication.Packets.Responses
{
    public class RadioBusy : ResponsePacket
    {
        public RadioBusy() : base(ResponseType.RadioBusy)
        {
            Name = "UA_RADIO_BUSY_PROMPT";
        }
    }
}
