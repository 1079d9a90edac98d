using System;
using System.Collections.Generic;
using log4net;
using Garteno.Utilities;
using Garteno.Protocols.UpgradeApplication.Products;
using Garteno.Protocols.UpgradeApplication.Packets;
using Garteno.Protocols.UpgradeApplication.Packets.Responses;

namespace Garteno.Protocols.UpgradeApplication.Commander.Commands
{
	/// <summary>
	/// A <see cref="IGetFlashBlocksCommander"/> implementation superclass.
	/// </summary>
	public abstract class GetFlashBlocksCommander : PacketLevelCommander, IGetFlashBlocksCommander
	{
		/// <summary>
		/// A plain field behind custom accessors, so that changes happen under EventLock.
		/// </summary>
		private EventHandler<EventArgs> _memoryDeviceUnknownEvent;

		/// <summary>
		/// Initialization of the <see cref="GetFlashBlocksCommander"/>.
		/// </summary>
		/// <param name="log">A logger to use.</param>
		/// <param name="transactor">A transactor to use.</param>
		protected GetFlashBlocksCommander(ILog log, ITransactor transactor) 
			: base(log, transactor)
		{
		}

		/// <summary>
		/// Gets the flash blocks.
		/// </summary>
		/// <returns>
		/// The flash blocks.
		/// </returns>
		public abstract IEnumerable<IFlashBlock> GetFlashBlocks();


		/// <summary>
		/// Memory device unknown event.
		/// </summary>
		public event EventHandler<EventArgs> MemoryDeviceUnknown
		{
			add
			{
				lock (EventLock)
				{
					_memoryDeviceUnknownEvent += value;
				}
			}
			remove
			{
				lock (EventLock)
				{
					_memoryDeviceUnknownEvent -= value;
				}
			}
		}

		/// <summary>
		/// Process the reply packet.
		/// </summary>
		/// <param name="replyPacket">The packet to process.</param>
		/// <returns>
		/// True, if the packet was processed
		/// successfully; otherwise false.
		/// </returns>
		protected override bool ProcessReplyPacket(UpgradeApplicationPacket replyPacket)
		{
			var packetProccessed = true;

			if(replyPacket is MemoryDeviceUnknown)
			{
				// An unknown memory device counts as handled, so the transaction does not treat it
				// as an unrecognised reply.
				_memoryDeviceUnknownEvent.Fire(this, EventArgs.Empty);
			}
			else if(replyPacket.PacketId.Equals(ResponseType.RadioBusy))
			{
				// Busy replies are accepted and only logged, so waiting on the device is not
				// treated as an error.
				if(Log.IsInfoEnabled)
				{
					Log.Info("... radio is busy");
				}
			}
			else
			{
				packetProccessed = false;
			}
			return packetProccessed;
		}
	}
}
