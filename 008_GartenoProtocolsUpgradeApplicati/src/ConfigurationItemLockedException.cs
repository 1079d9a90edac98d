/*
 * Exception whose message is the ConfigurationItemCannontBeErased resource string, formatted with
 * Environment.NewLine as its only argument.
 */
using System;

namespace Garteno.Protocols.UpgradeApplication
{
	[ Serializable ]
    public class ConfigurationItemLockedException : ApplicationException
	{
		public ConfigurationItemLockedException()
            : base( string.Format( global::Garteno.Protocols.UpgradeApplication.Properties.Resources.ConfigurationItemCannontBeErased , Environment.NewLine ) )
		{
		}
	}
}
