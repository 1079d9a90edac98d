using Garteno.Protocols.UpgradeApplication.Packets.Fields;

namespace Garteno.Protocols.UpgradeApplication.Packets.Commands
{
    /// <summary>
    /// Uses the packet structure framework to build a report structure packet instance.
    /// </summary>
    public class ReportStructure : EmptyDataBearingPacket
    {
        /// <summary>
        /// Instantiate a new <see cref="ReportStructure"/> instance.
        /// </summary>
        public ReportStructure() : base(CommandType.ReportStructure)
        {
            // Carries no data; any non-zero word count is rejected.
            Name = "UA_REPORT_STRUCTURE";
        }
    }
}
