namespace Garteno.Protocols.UpgradeApplication.Packets.Commands
{
    /// <summary>
    /// Provides a set address command.
    /// </summary>
    public class FlashSetAddress : FlashAddressSetter
    {
        /// <summary>
        /// Initialises a new instance of the <see cref="FlashSetAddress"/> class.
        /// </summary>
        public FlashSetAddress() : base(CommandType.FlashSetAddress)
        {
            // The address field starts at its default until FlashAddress is set.
            Name = "UA_FLASH_SET_ADDRESS";
        }

        /// <summary>
        /// Initialises a new instance of the <see cref="FlashSetAddress"/> class.
        /// </summary>
        /// <param name="address">The address to set upon transmission.</param>
        public FlashSetAddress(uint address) : base(CommandType.FlashSetAddress, address)
        {
            // The name is set here too, since the address constructor chains to the base and not
            // to the parameterless one.
            Name = "UA_FLASH_SET_ADDRESS";
        }
    }
}
