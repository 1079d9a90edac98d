using log4net;

namespace Garteno.Protocols.UpgradeApplication.Commander.Commands
{
    using System;

    using Garteno.Protocols.UpgradeApplication.Packets;
    using Garteno.Protocols.UpgradeApplication.Packets.Commands;
    using Garteno.Protocols.UpgradeApplication.Packets.Responses;
    using Garteno.Protocols.UpgradeApplication.Properties;

    /// <summary>
    /// Confirms that the target is ready to receive data.
    /// </summary>
    public class ConfirmReadyCommander : PacketLevelCommander
    {
        /// <summary>
        /// Initialises a new instance of the <see cref="ConfirmReadyCommander" /> class.
        /// </summary>
        /// <param name="transactor">The transactor.</param>
        public ConfirmReadyCommander( ILog log, ITransactor transactor ) : base( log, transactor )
        {
            IsReady = false;
        }

        /// <summary>
        /// Initialises a new instance of the <see cref="ConfirmReadyCommander" /> class.
        /// </summary>
        protected ConfirmReadyCommander()
        {
        }

        /// <summary>
        /// Gets a value indicating whether the target device is ready to receive the image.
        /// </summary>
        /// <value><c>true</c> if ready; otherwise, <c>false</c>.</value>
        private bool IsReady { get; set; }

        /// <summary>
        /// Reports the progress.
        /// </summary>
        /// <param name="percentage">The percentage.</param>
        private void ReportProgress( int percentage )
        {
            ReportProgress( Resources.ConfirmingReady, percentage );
        }

        /// <summary>
        /// Sends the command to the radio to confirm that it is ready to store the firmware file to the memory device.
        /// </summary>
        /// <returns>True if the target device is ready to store the image, otherwise, false.</returns>
        public virtual bool ConfirmReady()
        {
            this.IsReady = true;

            ReportProgress( 0 );

            IAsyncResult result = BeginTrySendCommand( new ConfirmReady(), PacketTimer.NormalResponse );

            ReportProgress( 50 );

            if ( !EndTrySendCommand( result ) )
            {
                IsReady = false;
            }

            ReportProgress( 100 );

            return this.IsReady;
        }

        /// <summary>
        /// Processes the reply packet.
        /// </summary>
        /// <param name="replyPacket">The reply packet.</param>
        protected override bool ProcessReplyPacket( UpgradeApplicationPacket replyPacket )
        {
            this.IsReady = false;
            return false;
        }
    }
}
