using System;
using log4net;
using Garteno.Protocols.UpgradeApplication.Packets;
using Garteno.Protocols.UpgradeApplication.Packets.Commands;
using Garteno.Protocols.UpgradeApplication.Packets.Messages;
using Garteno.Protocols.UpgradeApplication.Packets.Responses;
using Garteno.Protocols.UpgradeApplication.Products;

namespace Garteno.Protocols.UpgradeApplication.Commander.Commands
{
	/// <summary>
	/// A commander that reports the system configuration table information.
	/// </summary>
	public class ReportConfigTableInformationCommander : PacketLevelCommander
	{
		private readonly ILog _log;
		private SystemConfigurationTableIdentity _result;
		private Boolean _reportSucceeded;
		/// <summary>
		/// Kept from the request, because the reply packet does not carry the device id for the
		/// identity.
		/// </summary>
		private Byte _memoryDeviceId;

		/// <summary>
		/// Initialization of the <see cref="ReportConfigTableInformationCommander"/>.
		/// </summary>
		/// <param name="log">A logger to use.</param>
		/// <param name="transactor">A transactor to use.</param>
		public ReportConfigTableInformationCommander(ILog log, ITransactor transactor) : base(log, transactor)
		{
			_log = log;
            // Needed by the event accessors in the base class; set in both constructors.
            EventLock = new object();
        }

        /// <summary>
        /// Prevent object construction,
        /// Note: this member was created to workaround
        /// mocking limitations.
        /// </summary>
        protected ReportConfigTableInformationCommander()
        {
            // The mocking constructor must also set the lock, or subscribing would fail.
            EventLock = new object();
        }

		/// <summary>
		/// Requests the system configuration table information.
		/// </summary>
		/// <param name="memoryDeviceId">Target memory device ID</param>
		/// <returns>
		/// True, if the table information was reported; otherwise false.
		/// </returns>
		public virtual bool ReportSystemConfigurationTableInformation(Byte memoryDeviceId)
		{
			// Set before sending, because the reply handler reads it while the send is in
			// progress.
			_memoryDeviceId = memoryDeviceId;
			_reportSucceeded = false;

			var success = EndTrySendCommand(BeginTrySendCommand(new ReportConfigTableInformation(), PacketTimer.NormalResponse));

			// Success needs both a completed send and an actual table reply. A MemoryDeviceUnknown
			// reply completes the send but leaves the report flag false.
			return (success && _reportSucceeded);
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
			//No error checking is implemented here because if an invalid table is read, the error only comes
			//from the parsing of the object that has just been read, and won't be popped up until that
			//point.
			
			if (replyPacket is SystemConfigurationTableInformation)
			{
				var reply = (SystemConfigurationTableInformation)replyPacket;
				
				// Fields are copied without checks; an invalid table only shows up when this
				// identity is parsed later.
				_result = new SystemConfigurationTableIdentity(_memoryDeviceId, reply.StartAddress, reply.ModuleName);
				_reportSucceeded = true;
				return true;
			}
			
			if (replyPacket is MemoryDeviceUnknown)
			{
				// Accepted so the transaction ends, but _reportSucceeded stays false.
				return true;
			}
			
			return false;
		}

		/// <summary>
		/// Gets the reported system configuration table identity.
		/// </summary>
		/// <value>
		/// The system configuration table identity.
		/// </value>
		public virtual SystemConfigurationTableIdentity SystemConfigurationTableReport
		{
			get
			{
				return _result;
			}
		}
	}
}
