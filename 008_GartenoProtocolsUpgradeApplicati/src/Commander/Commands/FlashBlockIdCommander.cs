using System;
using System.Collections.Generic;
using System.Linq;
using log4net;
using Garteno.Utilities;
using Garteno.Protocols.UpgradeApplication.Products;
using Garteno.Protocols.UpgradeApplication.Packets;
using Garteno.Protocols.UpgradeApplication.Packets.Commands;
using Garteno.Protocols.UpgradeApplication.Packets.Responses;

namespace Garteno.Protocols.UpgradeApplication.Commander.Commands
{
	/// <summary>
	/// An <see cref="IFlashBlockIdCommander"/> implementation superclass.
	/// </summary>
	public abstract class FlashBlockIdCommander : PacketLevelCommander, IFlashBlockIdCommander
	{
		/// <summary>
		/// Create a flash command packet.
		/// </summary>
		/// <returns>
		/// The flash command packet object.
		/// </returns>
		protected abstract FlashSmith Create();


		/// <summary>
		/// Gets the name of the command.
		/// </summary>
		/// <value>
		/// The name of the command.
		/// </value>
		protected abstract string TaskName { get; }

		/// <summary>
		/// Updates the <paramref name="block"/> flash block.
		/// </summary>
		/// <param name="block">The flash block.</param>
		/// <param name="success">
		/// True, when the command is complete; otherwise false.
		/// </param>
		protected abstract void UpdateBlock(IFlashBlock block, bool success);


		/// <summary>
		/// Initialization of <see cref="FlashBlockIdCommander"/>.
		/// </summary>
		/// <param name="log">A logger to use.</param>
		/// <param name="transactor">The transactor for transactions.</param>
		protected FlashBlockIdCommander(ILog log, ITransactor transactor)
			: base(log, transactor)
		{
			// Starts empty so that progress and reply handling have a list to index before the
			// first FlashCommand call.
			FlashBlocks = new List<IFlashBlock>();
			FlashBlocksLock = new object();
		}


		/// <summary>
		/// Gets or sets the collection of blocks of flash.
		/// </summary>
		protected List<IFlashBlock> FlashBlocks { get; set; }

		/// <summary>
		/// Gets or sets the number of blocks in the flash.
		/// </summary>
		protected int FlashBlockCount { get; set; }

		/// <summary>
		/// Gets or sets the lock guarding the flash blocks.
		/// </summary>
		protected object FlashBlocksLock { get; set; }

		/// <summary>
		/// Time out duration enumeration member
		/// for waiting on a response.
		/// </summary>
		protected virtual PacketTimer TimeoutDuration
		{
			// Subclasses override this for slower operations; erase uses the longer
			// block-operation timer.
			get { return PacketTimer.NormalResponse; }
		}

		#region Events

		/// <summary>
		/// Subscriptions are changed only under EventLock, so adding and removing from several
		/// threads cannot lose a handler.
		/// </summary>
		private EventHandler<EventArgs> MemoryDeviceUnknownEvent { get; set; }

		/// <summary>
		/// Occurs when the memory device is unknown.
		/// </summary>
		public virtual event EventHandler<EventArgs> MemoryDeviceUnknown
		{
			add
			{
				lock (EventLock)
				{
					MemoryDeviceUnknownEvent += value;
				}
			}
			remove
			{
				lock (EventLock)
				{
					MemoryDeviceUnknownEvent -= value;
				}
			}
		}


		private EventHandler<EventArgs> AuthenticationErrorEvent { get; set; }

		/// <summary>
		/// Occurs when an authentication error occurs.
		/// </summary>
		public virtual event EventHandler<EventArgs> AuthenticationError
		{
			add
			{
				lock (EventLock)
				{
					AuthenticationErrorEvent += value;
				}
			}
			remove
			{
				lock (EventLock)
				{
					AuthenticationErrorEvent -= value;
				}
			}
		}

		#endregion 

		/// <summary>
		/// Reports the progress.
		/// </summary>
		/// <param name="percentage">The percentage progress.</param>
		protected virtual void ReportProgress(int percentage) { }

		/// <summary>
		/// Flashes <paramref name="flashBlocks"/>,
		/// the commands handling of status changes.
		/// </summary>
		/// <param name="flashBlocks">The available flash blocks.</param>
		/// <returns>
		/// the collection of flash blocks
		/// invoked upon.
		/// </returns>
		public virtual IEnumerable<IFlashBlock> FlashCommand(IEnumerable<IFlashBlock> flashBlocks)
		{
			// Progress always runs from 0 to 100 for each call, even when sending fails.
			ReportProgress(0);

			// Create the command.
			FlashBlockCount = 0;

			// Create a new packet per call so block ids from an earlier call are not carried over.
			var flashSmith = Create();

			// Lock the flash blocks incase they are
			// being accessed.
			lock (FlashBlocksLock)
			{
				// Set the flash blocks.
				FlashBlocks = flashBlocks.ToList();

				// Tell the command about the flash blocks.
				FlashBlocks.ForEach(flashBlock => flashSmith.AddFlashBlockId(flashBlock.Id));
			}

			// Send the command.
			if (!EndTrySendCommand(BeginTrySendCommand(flashSmith, TimeoutDuration)))
			{
				// Not all flashBlocks may have been
				// acted upon.
				FlashBlocks = new List<IFlashBlock>();
			}

			// Reported whether or not the send succeeded, so listeners always see the task end.
			ReportProgress(100);

			// Report the result.
			return FlashBlocks;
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

			// Progress is the share of blocks confirmed so far; with 2 of 8 blocks done this
			// reports 25.
			ReportProgress(100 * FlashBlockCount / FlashBlocks.Count);

			// Each busy reply confirms the block at the current index and moves on by one. Busy
			// replies after the last block are ignored.
			if (replyPacket is RadioBusy)
			{
				lock (FlashBlocksLock)
				{
					if (FlashBlockCount < FlashBlocks.Count)
					{
						// A block has been operated upon,
						// mark it as successful.
						UpdateBlock(FlashBlocks[FlashBlockCount], true);
						FlashBlockCount += 1;
					}
				}
			}
			else if (replyPacket is FlashBlockFailed)
			{
				// The flash block that failed replies with a
				// failure and is still current.
				lock (FlashBlocksLock)
				{
					// A failure refers to the block most recently counted, so it is marked failed
					// without advancing the count; a failure before any busy reply has no block.
					if (FlashBlockCount > 0 && FlashBlockCount <= FlashBlocks.Count)
					{
						// The failed block isn't counted until
						// a success occurs.
						UpdateBlock(FlashBlocks[FlashBlockCount - 1], false);
					}
				}
			}
			else if (replyPacket is MemoryDeviceUnknown)
			{
				// Forward any information.
				MemoryDeviceUnknownEvent.Fire(this, EventArgs.Empty);
			}
			else if (replyPacket is AuthenticationError)
			{
				// Forward any information.
				AuthenticationErrorEvent.Fire(this, EventArgs.Empty);
			}
			else
			{
				// Didn't recognise the packet type.
				packetProccessed = false;
			}
			// False tells the base class this reply was not one this commander handles.
			return packetProccessed;
		}
	}
}
