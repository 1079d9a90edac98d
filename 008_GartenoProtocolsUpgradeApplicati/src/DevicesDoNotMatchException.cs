/*
 * Exception whose message is the DevicesConnectedDoNotMatchReported resource string, formatted
 * with Environment.NewLine as its only argument.
 */
using System;

namespace Garteno.Protocols.UpgradeApplication
{
	[ Serializable ]
    public class DevicesDoNotMatchException : ApplicationException
	{
        public DevicesDoNotMatchException()
            : base( String.Format( global::Garteno.Protocols.UpgradeApplication.Properties.Resources.DevicesConnectedDoNotMatchReported , Environment.NewLine ) )
		{
		}
	}
}
