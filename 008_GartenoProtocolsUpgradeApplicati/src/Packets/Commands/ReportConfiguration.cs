using Garteno.Protocols.UpgradeApplication.Packets.Fields;

namespace Garteno.Protocols.UpgradeApplication.Packets.Commands
{
    /// <summary>
    /// Uses the packet structure framework to build a report configuation packet instance.
    /// </summary>
    public class ReportConfiguration : EmptyDataBearingPacket
    {
        /// <summary>
        /// Instantiate a new <see cref="ReportConfiguration"/> instance.
        /// </summary>
        public ReportConfiguration() : base(CommandType.ReportConfiguration)
        {
            // Carries no data; any non-zero word count is rejected.
            Name = "UA_REPORT_CONFIG";
        }
    }
}
