using System;

using log4net;

using Garteno.Protocols.UpgradeApplication.Packets.Commands;
using Garteno.Protocols.UpgradeApplication.Packets.Messages;
using Garteno.Utilities;

namespace Garteno.Protocols.UpgradeApplication.Commander.Commands
{
    /// <summary>
    /// Authorizes the firmware update load Q-number command.
    /// </summary>
    public class AuthoriseFWLoadQnumberCommander : AuthoriseFWComponentCommander
    {
        /// <summary>
        /// Initialises a new instance of the <see cref="AuthoriseFWLoadQnumberCommander" /> class.
        /// </summary>
        /// <param name="transactor">The transactor.</param>
        public AuthoriseFWLoadQnumberCommander( ILog log, ITransactor transactor )
            : base( log, transactor )
        {
        }

        /// <summary>
        /// Initialises a new instance of the <see cref="AuthoriseFWLoadQnumberCommander" /> class.
        /// </summary>
        protected AuthoriseFWLoadQnumberCommander()
        {
            this.EventLock = new object();
        }

        /// <summary>
        /// Occurs when [key required].
        /// </summary>
        public virtual event EventHandler<EventArgs<KeyRequired>> KeyRequired
        {
            add
            {
                lock ( EventLock )
                {
                    KeyRequiredEvent += value;
                }
            }
            remove
            {
                lock ( EventLock )
                {
                    KeyRequiredEvent -= value;
                }
            }
        }

        /// <summary>
        /// Sends a command to the radio to request authorisation for an update of the firmware Q-number on a network component.
        /// </summary>
        /// <param name="networkComponentId">The network component identifier.</param>
        /// <param name="memoryDeviceId">The memory device identifier.</param>
        /// <param name="qnumber">The Q-number.</param>
        /// <returns>True if Q-number authorised, otherwise, false.</returns>
        public virtual bool AuthoriseFWLoadQnumber( byte networkComponentId, byte memoryDeviceId, string qnumber )
        {
            return base.Authorise( new AuthoriseFWLoadQnum( networkComponentId, memoryDeviceId, qnumber ) );
        }
    }
}
