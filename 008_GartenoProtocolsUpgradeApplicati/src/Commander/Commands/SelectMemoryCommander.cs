using log4net;
using Garteno.Protocols.UpgradeApplication.Packets;
using Garteno.Protocols.UpgradeApplication.Packets.Commands;
using Garteno.Protocols.UpgradeApplication.Packets.Fields;
using Garteno.Protocols.UpgradeApplication.Packets.Responses;
using Garteno.Protocols.UpgradeApplication.Products;
using Garteno.Utilities;
using Garteno.Protocols.UpgradeApplication.Properties;

namespace Garteno.Protocols.UpgradeApplication.Commander.Commands
{
    /// <summary>
    ///     Commands the software to send a 'Select Memory' packet to the upgrade device.
    /// </summary>
    public class SelectMemoryCommander : PacketLevelCommander, ISelectMemoryCommander
    {
        #region Fields...

        /// <summary>
        ///     Determines whether the selection succeeded or not.
        /// </summary>
        private bool _selectSucceeded = true;

        #endregion Fields

        #region Constructors...

        /// <summary>
        ///     Initialises a new instance of the <see cref="SelectMemoryCommander" /> class.
        /// </summary>
        /// <param name="log">A <see cref="ILog" /> logger, for logging commands.</param>
        /// <param name="transactor">An object capable of transmitting and receiving <see cref="UpgradeApplicationPacket" />s.</param>
        /// <exception cref="System.ArgumentNullException">log is null.-or-transactor is null.</exception>
        public SelectMemoryCommander(ILog log, ITransactor transactor)
            : base(log, transactor)
        {
            // EventLock is set up in both constructors, so anything that uses it has a lock object
            // whichever constructor ran.
            EventLock = new object();
        }

        /// <summary>
        ///     Prevents a default instance of the <see cref="SelectMemoryCommander" /> class from being created.
        /// </summary>
        protected SelectMemoryCommander()
        {
            EventLock = new object();
        }

        #endregion Constructors

        #region Methods...

        /// <summary>
        ///     Reports the progress of the protocol.
        /// </summary>
        /// <param name="percentage">The percentage complete.</param>
        private void ReportProgress(int percentage)
        {
            ReportProgress(Resources.SelectingMemory, percentage);
        }

        /// <summary>
        ///     Sends a memory select to the end device.
        /// </summary>
        /// <param name="device">The device.</param>
        public virtual bool SelectMemory(IDevice device)
        {
            ReportProgress(0);

            _selectSucceeded = true;

            // device must not be null, because its NetworkId and Id are read straight away.
            var result = BeginTrySendCommand(new SelectMemory(device.NetworkId, device.Id), PacketTimer.NormalResponse);

            ReportProgress(50);

            bool sendResult = EndTrySendCommand(result);

            ReportProgress(100);

            // Success needs two things: the send completed, and no reply reported an unknown
            // memory device or network component.
            return sendResult && _selectSucceeded;
        }

        /// <summary>
        ///     Processes a reply packet from the end device.
        /// </summary>
        /// <param name="replyPacket">The reply packet.</param>
        protected override bool ProcessReplyPacket(UpgradeApplicationPacket replyPacket)
        {
            // Assume With Us.
            bool processed = true;

            if (replyPacket.PacketId.Equals(ResponseType.AuthenticationOk))
            {
                // AuthenticationOk is counted as handled but leaves the selection result
                // unchanged.
                if (LogIsDebugEnabled)
                {
                    Log.Debug("\tWe are authenticated.");
                }
            }
            else if (replyPacket.PacketId.Equals(ResponseType.MemoryDeviceUnknown))
            {
                if (LogIsDebugEnabled)
                {
                    Log.Debug("\tThe memory device is unknown.");
                }
                
                // _selectSucceeded is set to false here and reset at the start of each
                // SelectMemory call.
                _selectSucceeded = false;
            }
            else if (replyPacket.PacketId.Equals(ResponseType.NetworkComponentUnknown))
            {
                if (LogIsDebugEnabled)
                {
                    Log.Debug("\tThe network component is unknown.");
                }
                
                _selectSucceeded = false;
            }
            else
            {
                processed = false;
            }

            return processed;
        }

        #endregion Methods
    }
}
