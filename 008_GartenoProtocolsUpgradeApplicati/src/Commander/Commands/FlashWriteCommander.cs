using System.Collections.Generic;
using log4net;
using Garteno.Protocols.UpgradeApplication.Packets.Commands;

namespace Garteno.Protocols.UpgradeApplication.Commander.Commands
{
	/// <summary>
	/// An <see cref="IFlashWriterCommander"/> implementation.
	/// </summary>
	public class FlashWriteCommander : FlashWriterCommander
	{
        /// <summary>
        /// Initialization of the <see cref="FlashWriteCommander"/>.
        /// </summary>
        /// <param name="log">A logger to use.</param>
        /// <param name="transactor">A transactor to use.</param>
        public FlashWriteCommander(ILog log, ITransactor transactor) : base(log, transactor)
	    {
	    }

		/// <summary>
		/// Must be implemented to create a packet.
		/// </summary>
		/// <returns>The packet object.</returns>
		protected override FlashWriter CreateFlashWriter(IEnumerable<byte> data)
		{
			// Sends the bytes as they are; the base class has already cut them to the packet
			// limit.
			return new FlashWrite(data);
		}
	}
}
