using System;

using log4net;

using Garteno.Protocols.UpgradeApplication.Packets;
using Garteno.Protocols.UpgradeApplication.Packets.Commands;
using Garteno.Protocols.UpgradeApplication.Properties;

namespace Garteno.Protocols.UpgradeApplication.Commander.Commands
{
    /// <summary>
    /// This commander's focus is specific to setting the address of the Flash memory on the target device.
    /// </summary>
    public abstract class FlashAddressSetterCommander : PacketLevelCommander
    {
        /// <summary>
        /// Initialises a new instance of the <see cref="FlashAddressSetterCommander" /> class.
        /// </summary>
        /// <param name="transactor">The transactor.</param>
        protected FlashAddressSetterCommander( ILog log, ITransactor transactor )
            : base( log, transactor )
        {
        }

        /// <summary>
        /// Initialises a new instance of the <see cref="FlashAddressSetterCommander" /> class.
        /// </summary>
        protected FlashAddressSetterCommander()
        {
        }

        /// <summary>
        /// Gets a value indicating whether the Flash address is set.
        /// </summary>
        /// <value><c>true</c> if the Flash address is set; otherwise, <c>false</c>.</value>
        private bool IsAddressSet { get; set; }

        /// <summary>
        /// Reports the progress.
        /// </summary>
        /// <param name="percentage">The percentage.</param>
        private void ReportProgress( int percentage )
        {
            ReportProgress( Resources.SettingFlashAddress, percentage );
        }

        /// <summary>
        /// Sends the command to the radio to make it set the address of the Flash memory.
        /// </summary>
        /// <param name="address">The address.</param>
        /// <returns>True if the flash address is set, otherwise, false.</returns>
        public virtual bool FlashSetAddress( UInt32 address )
        {
            this.IsAddressSet = true;

            ReportProgress( 0 );

            IAsyncResult result = BeginTrySendCommand( this.CreateCommandPacket( address ), PacketTimer.NormalResponse );

            ReportProgress( 50 );

            if ( !EndTrySendCommand( result ) )
            {
                IsAddressSet = false;
            }

            ReportProgress( 100 );

            return this.IsAddressSet;
        }

        /// <summary>
        /// When overridden in a derived class, create the command packet to send to the radio.
        /// </summary>
        /// <param name="address">The address.</param>
        /// <returns>The created flash address setter packet.</returns>
        protected abstract FlashAddressSetter CreateCommandPacket( UInt32 address );

        /// <summary>
        /// Processes the reply packet.
        /// </summary>
        /// <param name="replyPacket">The reply packet.</param>
        protected override bool ProcessReplyPacket( UpgradeApplicationPacket replyPacket )
        {
            this.IsAddressSet = false;
            return false;
        }
    }
}
