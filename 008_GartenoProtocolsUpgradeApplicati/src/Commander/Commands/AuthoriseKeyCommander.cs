using log4net;

using Garteno.Protocols.UpgradeApplication.Packets.Commands;

namespace Garteno.Protocols.UpgradeApplication.Commander.Commands
{
    /// <summary>
    /// Authorizes the key.
    /// </summary>
    public class AuthoriseKeyCommander : AuthoriseFWComponentCommander
    {
        /// <summary>
        /// Initialises a new instance of the <see cref="AuthoriseKeyCommander" /> class.
        /// </summary>
        /// <param name="transactor">The transactor.</param>
        public AuthoriseKeyCommander( ILog log, ITransactor transactor ) : base( log, transactor )
        {
        }

        /// <summary>
        /// Initialises a new instance of the <see cref="AuthoriseKeyCommander" /> class.
        /// </summary>
        protected AuthoriseKeyCommander()
        {
            this.EventLock = new object();
        }

        /// <summary>
        /// Sends a command to the radio to request authorisation for an update the key of certain components.
        /// </summary>
        /// <param name="keyRequiredData">The key required data.</param>
        /// <returns>true if authorised, otherwise, false.</returns>
        public virtual bool AuthoriseKey( byte[] keyRequiredData )
        {
            return base.Authorise( new AuthoriseKey( keyRequiredData ) );
        }
    }
}
