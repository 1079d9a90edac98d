using System;

using log4net;

using Garteno.Protocols.UpgradeApplication.Packets;
using Garteno.Protocols.UpgradeApplication.Packets.Messages;
using Garteno.Protocols.UpgradeApplication.Packets.Responses;
using Garteno.Utilities;

namespace Garteno.Protocols.UpgradeApplication.Commander.Commands
{
    /// <summary>
    /// Base class for the authorizing firmware update commands, where commands pertain to a particular component.
    /// </summary>
    public abstract class AuthoriseFWComponentCommander : AuthoriseFWCommander
    {
        /// <summary>
        /// Raised when a key is required.
        /// </summary>
        protected EventHandler<EventArgs<KeyRequired>> KeyRequiredEvent { get; set; }

        /// <summary>
        /// Initialises a new instance of the <see cref="AuthoriseFWComponentCommander" /> class.
        /// </summary>
        /// <param name="transactor">The transactor.</param>
        public AuthoriseFWComponentCommander( ILog log, ITransactor transactor )
            : base( log, transactor )
        {
        }

        /// <summary>
        /// Initialises a new instance of the <see cref="AuthoriseFWComponentCommander" /> class.
        /// </summary>
        protected AuthoriseFWComponentCommander()
        {
            this.EventLock = new object();
        }

        /// <summary>
        /// Processes the reply packet.
        /// </summary>
        /// <param name="replyPacket">The reply packet.</param>
        protected override bool ProcessReplyPacket( UpgradeApplicationPacket replyPacket )
        {
            bool processed = true;

            if ( LogIsDebugEnabled )
            {
                Log.Debug( "Processing the response to 'UA_AUTHORISE_FW_LOAD_QNUM':" );
            }

            if ( base.ProcessReplyPacket( replyPacket ) )
            {
                if ( LogIsDebugEnabled )
                {
                    Log.Debug( "\tPacket processed by base class." );
                }
            }
            else if ( replyPacket.PacketId.Equals( ResponseType.NetworkComponentUnknown ) )
            {
                if ( LogIsDebugEnabled )
                {
                    Log.Debug( "\tThe network component is unknown." );
                }

                EventFiringProxy.Fire( this.CommandNotRecognisedEvent, this, EventArgs.Empty );
            }
            else if ( replyPacket.PacketId.Equals( MessageType.KeyRequired ) )
            {
                if ( LogIsDebugEnabled )
                {
                    Log.Debug( "\tA key is required." );
                }

                EventFiringProxy.Fire( this.KeyRequiredEvent, this, new EventArgs<KeyRequired>( replyPacket as KeyRequired ) );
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
