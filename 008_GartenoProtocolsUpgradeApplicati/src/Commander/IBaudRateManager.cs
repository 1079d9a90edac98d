/*
 * Declares the current baud rate and a check on whether the port supports a given rate.
 */
using Garteno.Protocols.UpgradeApplication.Packets.Fields;

namespace Garteno.Protocols.UpgradeApplication.Commander
{
    public interface IBaudRateManager
    {
        BaudRate BaudRate { get; set; }
        bool IsBaudRateSupportedByPort(BaudRate rate);
    }
}
