using System;
using System.Collections.Generic;
using System.Linq;
using log4net;
using Garteno.Utilities;
using Garteno.Protocols.UpgradeApplication.Properties;
using Garteno.Protocols.UpgradeApplication.Packets;
using Garteno.Protocols.UpgradeApplication.Packets.Commands;
using Garteno.Protocols.UpgradeApplication.Packets.Responses;

namespace Garteno.Protocols.UpgradeApplication.Commander.Commands
{
	/// <summary>
	/// A <see cref="IFlashWriterCommander"/> implementation superclass.
	/// </summary>
	public abstract class FlashWriterCommander : PacketLevelCommander, IFlashWriterCommander
	{
		/// <summary>
		/// Last percentage reported, kept so the same value is not reported twice.
		/// </summary>
		private int _currentProgressPercent;

		/// <summary>
		/// Initialization of the <see cref="FlashWriterCommander"/>.
		/// </summary>
		/// <param name="log">A logger to use.</param>
		/// <param name="transactor">A transactor to use.</param>
		protected FlashWriterCommander(ILog log, ITransactor transactor)
			: base(log, transactor)
		{
            // The event accessors lock on this, so it must exist before any subscription.
            EventLock = new object();
        }

        /// <summary>
        /// Prevent object construction,
        /// Note: this member was created to workaround
        /// mocking limitations.
        /// </summary>
        protected FlashWriterCommander()
        {
            // Also set here, because this constructor skips the base constructor that takes
            // arguments.
            EventLock = new object();
        }

		/// <summary>
		/// Must be implemented to create a packet.
		/// </summary>
		/// <returns>The packet object.</returns>
		protected abstract FlashWriter CreateFlashWriter(IEnumerable<byte> data);


		#region Events

		private EventHandler<EventArgs> FlashLockedEvent { get; set; }

		/// <summary>
		/// Flash lock event, occurs when flash block is locked.
		/// </summary>
		public event EventHandler<EventArgs> FlashLocked
		{
			add
			{
				lock (EventLock)
				{
					FlashLockedEvent += value;
				}
			}
			remove
			{
				lock (EventLock)
				{
					FlashLockedEvent -= value;
				}
			}
		}


		private EventHandler<EventArgs> NullWriteAddressEvent { get; set; }

		/// <summary>
		/// Null write address event.
		/// </summary>
		public event EventHandler<EventArgs> NullWriteAddress
		{
			add
			{
				lock (EventLock)
				{
					NullWriteAddressEvent += value;
				}
			}
			remove
			{
				lock (EventLock)
				{
					NullWriteAddressEvent -= value;
				}
			}
		}

		#endregion

		private bool IsDataWritten { get; set; }

		/// <summary>
		/// Splits the data into packets of at most MaxiumByteCountPerPacket bytes, with the
		/// remainder in the last one. With 600 bytes and a limit of 256, the sizes are 256, 256 and
		/// 88. Empty data gives no packets.
		/// </summary>
		private IEnumerable<FlashWriter> CreateFlashWriters(IEnumerable<byte> data)
		{
			var arrayData = data.ToArray();
			var totalByteCount = arrayData.Length;
			
			var flashWriters = new List<FlashWriter>();

			var byteCount = 0;

			for(var i = 0; i < totalByteCount;)
			{
				if(i + MaxiumByteCountPerPacket > totalByteCount - 1)
				{
					byteCount = totalByteCount - i;
				}
				else
				{
					byteCount = MaxiumByteCountPerPacket;
				}
				
				var writeData = new Byte[byteCount];

				// Each packet gets its own copy, so later chunks do not share the source array.
				Array.Copy(arrayData, i, writeData, 0, byteCount);

				flashWriters.Add(CreateFlashWriter(writeData));
				
				i = i + byteCount;
			}

			return flashWriters;
		} 

		/// <summary>
		/// Reports the progress.
		/// </summary>
		/// <param name="percentage">The percentage progress.</param>
		private void ReportProgress(int percentage)
		{
			ReportProgress(Resources.WritingData, percentage);
		}
		
		/// <summary>
		/// Writes firmware to the radio.
		/// </summary>
		/// <param name="data">The fimware bytes to write.</param>
		/// <returns>
		/// True, if the command was sent
		/// successfully; otherwise false.
		/// </returns>
		public virtual bool FlashWrite(IEnumerable<byte> data)
		{
			// Assumed true until a send fails, at which point the loop stops and returns false.
			IsDataWritten = true;
			
			_currentProgressPercent = 0;
			var sentPackedCount = 0;
			var newPercentage = 0;
			
			ReportProgress(0);

			// The packets are built in full before sending, so Count() below is fixed for the
			// whole loop.
			var packetsToWrite = CreateFlashWriters(data);

			foreach(var packetToWrite in packetsToWrite)
			{
				var success = SendCommand(packetToWrite, PacketTimer.NormalResponse);

				if(!success)
				{
					// The write failed, so the progress
					// is reset.
					IsDataWritten = false;
					
					// Progress goes back to 0 on failure, because the device holds a partial
					// image.
					ReportProgress(0);

					break;
				}
				
				sentPackedCount++;
				// The double cast keeps the fraction; 3 of 7 packets gives 42.
				newPercentage = (int) ((sentPackedCount/(double) packetsToWrite.Count())*100);

				// Only increases are reported; many packets can map to the same whole percentage.
				if((newPercentage - _currentProgressPercent) > 0)
				{
				
					ReportProgress(newPercentage);
					_currentProgressPercent = newPercentage;
				}
			}

			return IsDataWritten;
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

			// Cleared only on error or unhandled replies, so a busy reply during a write does not
			// count against the write having completed.
			if(replyPacket.PacketId.Equals(ResponseType.NullWriteAddress))
			{
				IsDataWritten = false;
				NullWriteAddressEvent.Fire(this, EventArgs.Empty);
			}
			else if(replyPacket.PacketId.Equals(ResponseType.FlashBlockLocked))
			{
				IsDataWritten = false;
				FlashLockedEvent.Fire(this, EventArgs.Empty);
			}
			else if (replyPacket.PacketId.Equals(ResponseType.RadioBusy))
			{
				if (LogIsDebugEnabled)
				{
					Log.Debug("...the radio is busy");
				}
			}
			else
			{
				IsDataWritten = false;
				packetProccessed = false;
			}
			return packetProccessed;
		}
	}
}
