using Garteno.Protocols.UpgradeApplication.Packets.Fields;

namespace Garteno.Protocols.UpgradeApplication.Packets.Commands
{
    /// <summary>
    /// Uses the packet structure framework to build a report unique ID packet instance.
    /// </summary>
    public class ReportUniqueId : EmptyDataBearingPacket
    {
        /// <summary>
        /// Instantiate a new <see cref="ReportUniqueId"/> instance.
        /// </summary>
        public ReportUniqueId() : base(CommandType.ReportUniqueId)
        {
            // Carries no data; any non-zero word count is rejected.
            Name = "UA_REPORT_UNIQUE_ID";
        }
    }
}
