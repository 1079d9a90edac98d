using log4net;
using Garteno.Protocols.UpgradeApplication.Packets.Commands;

namespace Garteno.Protocols.UpgradeApplication.Commander.Commands
{
	/// <summary>
	/// An <see cref="IFlashAddressSetterCommander"/> implementation.
	/// </summary>
	public class FlashSetAddressCommander : FlashAddressSetterCommander
	{
        /// <summary>
        /// Initialization of the <see cref="FlashSetAddressCommander"/>.
        /// </summary>
        /// <param name="log">A logger to use.</param>
        /// <param name="transactor">A transactor to use.</param>
        public FlashSetAddressCommander(ILog log, ITransactor transactor) : base(log, transactor)
	    {
	    }

		/// <summary>
		/// Must be implemented to create a packet.
		/// </summary>
		/// <returns>
		/// The packet object.
		/// </returns>
		protected override FlashAddressSetter CreateCommandPacket(uint address)
		{
			// Plain writes set their target with this packet; inflated writes use
			// FlashSetInflateAddress instead.
			return new FlashSetAddress(address);
		}
	}
}
