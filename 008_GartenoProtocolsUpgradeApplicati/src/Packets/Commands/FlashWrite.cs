using System.Collections.Generic;

namespace Garteno.Protocols.UpgradeApplication.Packets.Commands
{
    /// <summary>
    /// Provides a flash write command.
    /// </summary>
    public class FlashWrite : FlashWriter
    {
        /// <summary>
        /// Initialises a new instance of the <see cref="FlashWrite"/> class.
        /// </summary>
        public FlashWrite() : base(CommandType.FlashWrite)
        {
            // Only the parameterless constructor sets the name; the data constructor leaves it
            // unset.
            Name = "UA_FLASH_WRITE";
        }

        /// <summary>
        /// Initialises a new instance of the <see cref="FlashWrite"/> class.
        /// </summary>
        /// <param name="data">The data to write to flash.</param>
        public FlashWrite(IEnumerable<byte> data) : base(CommandType.FlashWrite, data)
        {
        }
    }
}
