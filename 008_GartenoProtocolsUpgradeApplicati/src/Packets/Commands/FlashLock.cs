namespace Garteno.Protocols.UpgradeApplication.Packets.Commands
{
    /// <summary>
    /// Describes a flash lock packet.
    /// </summary>
    public class FlashLock : FlashBlockIdSmith
    {
        /// <summary>
        /// Initialises a new instance of the <see cref="FlashLock"/> class.
        /// </summary>
        public FlashLock() : base(CommandType.FlashLock)
        {
            // Blocks to lock are added afterwards through the FlashSmith methods.
            Name = "UA_FLASH_LOCK";
        }
    }
}
