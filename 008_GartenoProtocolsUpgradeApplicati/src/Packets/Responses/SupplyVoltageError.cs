/*
 * Response with nothing beyond ResponsePacket, sent under the supply voltage error type.
 */
namespace Garteno.Protocols.UpgradeApplication.Packets.Responses
{
    public class SupplyVoltageError : ResponsePacket
    {
        public SupplyVoltageError()
            : base(ResponseType.SupplyVoltageError)
        {
            Name = "RESP_SUPPLY_VOLTAGE_ERROR";
        }
    }
}
