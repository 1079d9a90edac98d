namespace Garteno.Protocols.UpgradeApplication.Packets.Commands
{
    /// <summary>
    /// Sets the flash inflate address.
    /// </summary>
    public class FlashSetInflateAddress : FlashAddressSetter
    {
        /// <summary>
        /// Initialises a new instance of the <see cref="FlashSetInflateAddress"/> class.
        /// </summary>
        public FlashSetInflateAddress()
            : base(CommandType.FlashSetInflateAddress)
        {
            // Only this constructor sets the name; the address constructor leaves it unset.
            Name = "UA_FLASH_SET_INFLATE_ADDRESS";
        }

        /// <summary>
        /// Initialises a new instance of the <see cref="FlashSetInflateAddress"/> class.
        /// </summary>
        /// <param name="address">The address.</param>
        public FlashSetInflateAddress(uint address) : base(CommandType.FlashSetInflateAddress, address) {}

    }
}
