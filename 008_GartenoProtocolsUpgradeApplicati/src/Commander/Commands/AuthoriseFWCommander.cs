using System;

using log4net;

using Garteno.Protocols.UpgradeApplication.Packets;
using Garteno.Protocols.UpgradeApplication.Packets.Responses;
using Garteno.Protocols.UpgradeApplication.Properties;

namespace Garteno.Protocols.UpgradeApplication.Commander.Commands
{
    /// <summary>
    /// Base class for authorising firmware update commands.
    /// </summary>
    public abstract class AuthoriseFWCommander : PacketLevelCommander
    {
        /// <summary>
        /// Defines whether the Qnumber is authorised
        /// </summary>
        protected volatile bool IsQnumberAuthorised;

        /// <summary>
        /// Initializes a new instance of the <see cref="AuthoriseFWCommander" /> class.
        /// </summary>
        /// <param name="transactor">The transactor.</param>
        protected AuthoriseFWCommander( ILog log, ITransactor transactor )
            : base( log, transactor )
        {
            this.EventLock = new object();
            this.IsQnumberAuthorised = false;
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="AuthoriseFWCommander" /> class.
        /// </summary>
        protected AuthoriseFWCommander()
        {
            this.EventLock = new object();
        }

        /// <summary>
        /// Reports the progress.
        /// </summary>
        /// <param name="percentage">The percentage.</param>
        private void ReportProgress( int percentage )
        {
            ReportProgress( Resources.AuthorisingComponent, percentage );
        }

        /// <summary>
        /// Authorises the specified packet.
        /// </summary>
        /// <param name="packet">The packet to send to the radio requesting authorisation.</param>
        /// <returns>True if authorised, otherwise, false.</returns>
        protected virtual bool Authorise( DataBearingPacket packet )
        {
            ReportProgress( 0 );
            this.IsQnumberAuthorised = false;

            IAsyncResult result = BeginTrySendCommand( packet, PacketTimer.NormalResponse );

            ReportProgress( 50 );

            // If we do not have replies processed (within a timeout), then we return that the command was not sent.
            if ( this.HaveProcessedReplies.WaitOne( PacketTimer.NormalResponse.TimeoutPeriod, false ) )
            {
                if ( LogIsInfoEnabled )
                {
                    Log.InfoFormat( "Authorise: Have processed replies '{0}'", IsQnumberAuthorised.ToString()  );
                }
            }
            else
            {
                if ( LogIsInfoEnabled )
                {
                    Log.Info( "Authorise: FAILED to process replies" );
                }
            }

            EndTrySendCommand( result );

            ReportProgress( 100 );

            if ( LogIsDebugEnabled )
            {
                Log.Debug( "Leaving method AuthoriseFWCommander.Authorise(DataBearingPacket)" );
            }

            return this.IsQnumberAuthorised;
        }

        /// <summary>
        /// Processes the reply packet.
        /// </summary>
        /// <param name="replyPacket">The reply packet.</param>
        protected override bool ProcessReplyPacket( UpgradeApplicationPacket replyPacket )
        {
            bool processed = true;
            this.IsQnumberAuthorised = false;

            if ( LogIsDebugEnabled )
            {
                Log.Debug( "Processing the response to 'UA_AUTHORISE_FW_*':" );
            }

            if ( replyPacket.PacketId.Equals( ResponseType.AuthenticationOk ) )
            {
                if ( LogIsDebugEnabled )
                {
                    Log.Debug( "\tComponent authorised." );
                }
                this.IsQnumberAuthorised = true;
            }
            else if ( replyPacket.PacketId.Equals( ResponseType.RadioBusy ) )
            {
                if ( LogIsDebugEnabled )
                {
                    Log.Debug( "... radio is busy" );
                }
            }
            else if ( replyPacket.PacketId.Equals( ResponseType.AuthenticationError ) )
            {
                if ( LogIsDebugEnabled )
                {
                    Log.Debug( "\tComponent NOT authorised." );
                }
            }
            else if ( replyPacket.PacketId.Equals( ResponseType.MemoryDeviceUnknown ) )
            {
                if ( LogIsDebugEnabled )
                {
                    Log.Debug( "\tThe memory device is unknown." );
                }
            }
            else
            {
                if ( LogIsDebugEnabled )
                {
                    Log.Debug( "\tWas not processed." );
                }
                processed = false;
            }

            return processed;
        }
    }
}
