using System.Collections.Generic;

namespace Garteno.Protocols.UpgradeApplication.Packets.Commands
{
    /// <summary>
    /// A command represting flash write inflatation data.
    /// </summary>
    public class FlashWriteInflateData : FlashWriter
    {
        /// <summary>
        /// Initialises a new instance of the <see cref="FlashWriteInflateData"/> class.
        /// </summary>
        public FlashWriteInflateData()
            : base(CommandType.FlashWriteInflateData)
        {
            // Only the parameterless constructor sets the name; the data constructor leaves it
            // unset.
            Name = "UA_FLASH_WRITE_INFLATE_DATA";
        }

        /// <summary>
        /// Initialises a new instance of the <see cref="FlashWriteInflateData"/> class.
        /// </summary>
        /// <param name="data">The data to inflate.</param>
        public FlashWriteInflateData(IEnumerable<byte> data) : base(CommandType.FlashWriteInflateData, data) { }
    }
}
