using Garteno.Protocols.PacketStructure;
using Garteno.Protocols.UpgradeApplication.Packets.Fields;

namespace Garteno.Protocols.UpgradeApplication.Packets.Commands
{
    /// <summary>
    /// Describes a flash erase packet.
    /// </summary>
    public class FlashErase : FlashBlockIdSmith
    {
        /// <summary>
        /// Initialises a new instance of the <see cref="FlashErase"/> class.
        /// </summary>
        public FlashErase()
            : base(CommandType.FlashErase)
        {
            // The block list starts empty and is filled with AddFlashBlockId or AddFlashBlocks.
            Name = "UA_FLASH_ERASE";
        }
    }
}
