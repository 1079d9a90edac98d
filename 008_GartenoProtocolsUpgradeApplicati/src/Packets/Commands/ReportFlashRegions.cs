using Garteno.Protocols.UpgradeApplication.Packets.Fields;

namespace Garteno.Protocols.UpgradeApplication.Packets.Commands
{
    /// <summary>
    /// Describes a report flash regions packet.
    /// </summary>
    public class ReportFlashRegions : EmptyDataBearingPacket
    {
        /// <summary>
        /// Initialises a new instance of the <see cref="ReportFlashRegions"/> class.
        /// </summary>
        public ReportFlashRegions()
            : base(CommandType.ReportFlashRegions)
        {
            // Carries no data; the device's reply holds the region descriptions.
            Name = "UA_REPORT_FLASH_REGIONS";
        }
    }
}
