using System;

using log4net;

using Garteno.Protocols.UpgradeApplication.Packets.Commands;

namespace Garteno.Protocols.UpgradeApplication.Commander.Commands
{
    /// <summary>
    /// Authorises the firmware update on certain radios
    /// </summary>
    public class AuthoriseFWObsoleteCommander : AuthoriseFWCommander
    {
        /// <summary>
        /// Initialises a new instance of the <see cref="AuthoriseFWObsoleteCommander" /> class.
        /// </summary>
        /// <param name="transactor">The transactor.</param>
        public AuthoriseFWObsoleteCommander( ILog log, ITransactor transactor )
            : base( log, transactor )
        {
            this.CommandNotRecognised += this.OnCommandNotRecognised;
            this.IsQnumberAuthorised = true;
        }

        /// <summary>
        /// Initialises a new instance of the <see cref="AuthoriseFWObsoleteCommander" /> class.
        /// </summary>
        protected AuthoriseFWObsoleteCommander()
        {
        }

        /// <summary>
        /// Sends a command to the radio to request authorisation for firmware update.
        /// </summary>
        /// <param name="qnumber">The Q-number.</param>
        /// <returns>True if authorised, otherwise, false.</returns>
        public virtual bool AuthoriseFWObsolete( String qnumber )
        {
            return base.Authorise( new AuthoriseFWObsolete( qnumber ) );
        }

        /// <summary>
        /// Called when the command is not recognized by the radio.
        /// </summary>
        /// <param name="sender">The sender.</param>
        /// <param name="e">The <see cref="EventArgs" /> instance containing the event data.</param>
        private void OnCommandNotRecognised( Object sender, EventArgs e )
        {
            if ( LogIsDebugEnabled )
            {
                Log.Debug( "The 'UA_AUTHORISE_FW_OBSOLETE' is not recognised. Assume that we have authorisation." );
            }
            this.IsQnumberAuthorised = true;
        }
    }
}
