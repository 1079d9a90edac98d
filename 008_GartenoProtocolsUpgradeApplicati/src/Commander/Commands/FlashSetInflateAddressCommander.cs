using log4net;
using Garteno.Protocols.UpgradeApplication.Packets.Commands;

namespace Garteno.Protocols.UpgradeApplication.Commander.Commands
{
	/// <summary>
	/// An <see cref="IFlashAddressSetterCommander"/> implementation.
	/// </summary>
	public class FlashSetInflateAddressCommander : FlashAddressSetterCommander
	{
        /// <summary>
        /// Initialization of the <see cref="FlashSetInflateAddressCommander"/>.
        /// </summary>
        /// <param name="log">A Logger to use.</param>
        /// <param name="transactor">A Transactor to use.</param>
        public FlashSetInflateAddressCommander(ILog log, ITransactor transactor) : base(log, transactor)
	    {
	    }

        /// <summary>
        /// Prevent object construction,
        /// Note: this member was created to workaround
        /// mocking limitations.
        /// </summary>
        protected FlashSetInflateAddressCommander()
        { }

		/// <summary>
		/// Must be implemented to create a packet.
		/// </summary>
		/// <returns>
		/// The packet object.
		/// </returns>
		protected override FlashAddressSetter CreateCommandPacket(uint address)
		{
			// The inflate variant sets the address for compressed writes, which the device expands
			// on arrival. Pair it with FlashWriteInflateDataCommander rather than the plain write
			// commander.
			return new FlashSetInflateAddress(address);
		}
	}
}
