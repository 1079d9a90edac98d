namespace Garteno.Protocols.UpgradeApplication.Packets.Commands
{
    /// <summary>
    /// Describes a flash unlock packet.
    /// </summary>
    public class FlashUnlock : FlashBlockIdSmith
    {
        /// <summary>
        /// Initialises a new instance of the <see cref="FlashUnlock"/> class.
        /// </summary>
        public FlashUnlock() : base(CommandType.FlashUnlock)
        {
            Name = "UA_FLASH_UNLOCK";
        }
    }
}
