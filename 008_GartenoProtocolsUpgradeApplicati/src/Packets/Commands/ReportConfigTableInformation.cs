using Garteno.Protocols.UpgradeApplication.Packets.Fields;

namespace Garteno.Protocols.UpgradeApplication.Packets.Commands
{
    /// <summary>
    /// Uses the packet structure framework to build a report configuation table information packet instance.
    /// </summary>
    public class ReportConfigTableInformation : EmptyDataBearingPacket
    {
        /// <summary>
        /// Instantiate a new <see cref="ReportConfigTableInformation"/> instance.
        /// </summary>
        public ReportConfigTableInformation() : base(CommandType.ReportConfigTableInformation)
        {
            // The word count is always zero, so the packet is just the command.
            Name = "UA_REPORT_SCT_INFORMATION";
        }
    }
}
