using System.Collections.Generic;

using Garteno.Protocols.UpgradeApplication.Packets;
using Garteno.Protocols.UpgradeApplication.Packets.Commands;
using Garteno.Protocols.UpgradeApplication.Packets.Messages;
using Garteno.Protocols.UpgradeApplication.Packets.Responses;

using log4net;

using Garteno.Protocols.UpgradeApplication.Properties;

namespace Garteno.Protocols.UpgradeApplication.Commander.Commands
{
    /// <summary>
    ///     Commands the software to send a 'Report Unique Id' packet to the upgrade radio.
    /// </summary>
    public class ReportUniqueIdCommander : PacketLevelCommander
    {
        #region Constructors...

        /// <summary>
        ///     Initialises a new instance of the <see cref="ReportUniqueIdCommander" /> class.
        /// </summary>
        /// <param name="log">A <see cref="ILog" /> logger, for logging commands.</param>
        /// <param name="transactor">An object capable of transmitting and receiving <see cref="UpgradeApplicationPacket" />s.</param>
        /// <exception cref="System.ArgumentNullException">log is null.-or-transactor is null.</exception>
        public ReportUniqueIdCommander(ILog log, ITransactor transactor)
            : base(log, transactor)
        {
            // The identifier starts empty, and each FlashUniqueId reply adds its bytes to the end.
            UniqueId = new List<byte>();
            // This lock guards replacing UniqueId while replies are being appended to it.
            UniqueIdLock = new object();
        }

        #endregion

        #region Properties...

        /// <summary>
        ///     Gets or sets the unique identifier.
        /// </summary>
        /// <value>The unique identifier.</value>
        public IEnumerable<byte> UniqueId { get; set; }

        /// <summary>
        ///     Gets or sets the locking object for accessing <see cref="UniqueId" />.
        /// </summary>
        private object UniqueIdLock { get; set; }

        #endregion

        #region Methods...

        /// <summary>
        ///     Reports the progress of the protocol.
        /// </summary>
        /// <param name="percentage">The percentage complete.</param>
        private void ReportProgress(int percentage)
        {
            ReportProgress(Resources.ReportingUniqueId, percentage);
        }

        /// <summary>
        ///     Asks the end device to report its unique ID.
        /// </summary>
        /// <returns>The unique identifier bytes received so far.</returns>
        public virtual IEnumerable<byte> ReportUniqueId()
        {
            ReportProgress(0);

            lock (UniqueIdLock)
            {
                UniqueId = new List<byte>();
            }

            // The command is started asynchronously so progress can be reported while it waits for
            // replies.
            var result = BeginTrySendCommand(new ReportUniqueId(), PacketTimer.NormalResponse);

            ReportProgress(50);

            // The return value of this wait is ignored. After a timeout, the method still returns
            // whatever bytes have arrived, which may be none.
            HaveProcessedReplies.WaitOne(PacketTimer.NormalResponse.TimeoutPeriod, false);

            EndTrySendCommand(result);

            ReportProgress(100);

            // The list returned is the one held at this moment. A reply that arrives later swaps
            // in a new list, so it does not change what the caller already has.
            return UniqueId;
        }

        /// <summary>
        ///     Processes a reply packet from the end device.
        /// </summary>
        /// <param name="replyPacket">The reply packet.</param>
        protected override bool ProcessReplyPacket(UpgradeApplicationPacket replyPacket)
        {
            // Assume one of our packets for the time being.
            var processed = true;

            if (replyPacket.PacketId.Equals(MessageType.FlashUniqueId))
            {
                lock (UniqueIdLock)
                {
                    var flashUniqueId = replyPacket as FlashUniqueId;
                    if (flashUniqueId != null)
                    {
                        // A new list is built and assigned rather than appended to in place, so a
                        // caller never sees a list that is changing underneath it.
                        var uniqueIdBytes = new List<byte>(UniqueId);
                        uniqueIdBytes.AddRange(flashUniqueId.UniqueId);
                        UniqueId = uniqueIdBytes;
                    }
                }
            }
            else if (replyPacket.PacketId.Equals(ResponseType.RadioBusy))
            {
                if (Log.IsInfoEnabled)
                {
                    // A busy reply is counted as handled but adds no bytes.
                    Log.Info("...radio was busy");
                }
            }
            else
            {
                processed = false;
            }

            return processed;
        }

        #endregion
    }
}
