namespace Garteno.Protocols.UpgradeApplication.Packets.Commands
{
    /// <summary>
    /// Describes a reset radio packet.
    /// </summary>
    public class ResetRadio : EmptyDataBearingPacket
    {
        /// <summary>
        /// Initialises a new instance of the <see cref="ResetRadio"/> class.
        /// </summary>
        public ResetRadio()
            : base(CommandType.ResetRadio)
        {
            // Carries no data; any non-zero word count is rejected.
            Name = "UA_RESET_RADIO";
        }
    }
}
