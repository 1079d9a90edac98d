/*
 * Exception derived from InvalidOperationException that takes its message from the RadioKilled
 * resource string.
 */
using System;

namespace Garteno.Protocols.UpgradeApplication.Commander
{
	[ Serializable ]
    public class RadioKilledException : InvalidOperationException
	{
        public RadioKilledException()
            : base( Garteno.Protocols.UpgradeApplication.Properties.Resources.RadioKilled )
		{
		}
	}
}
