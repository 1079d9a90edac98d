/*
 * Exception whose default message is the ComponentLocked resource, formatted with
 * Environment.NewLine as its argument; a second constructor accepts any message.
 */
using System;

namespace Garteno.Protocols.UpgradeApplication
{
	[ Serializable ]
    public class ComponentLockedException : ApplicationException
	{
		public ComponentLockedException()
            : this( string.Format( global::Garteno.Protocols.UpgradeApplication.Properties.Resources.ComponentLocked , Environment.NewLine ) )
		{
		}

		public ComponentLockedException( string message )
            : base( message )
		{
		}
	}
}
