/*
 * Response with nothing beyond ResponsePacket, sent under the memory device unknown type.
 */
namespace Garteno.Protocols.UpgradeApplication.Packets.Responses
{
    public class MemoryDeviceUnknown : ResponsePacket
    {
        public MemoryDeviceUnknown() : base(ResponseType.MemoryDeviceUnknown)
        {
            Name = "RESP_MEMORY_DEVICE_UNKNOWN";
        }
    }
}
