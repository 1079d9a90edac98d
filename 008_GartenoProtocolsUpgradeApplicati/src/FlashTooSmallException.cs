/*
 * Exception whose message is the CannotLocateAllFlashBlocks resource string, used as is without
 * any formatting.
 */
using System;

namespace Garteno.Protocols.UpgradeApplication
{
	[ Serializable ]
    public class FlashTooSmallException : ApplicationException
	{
		public FlashTooSmallException()
            : base( global::Garteno.Protocols.UpgradeApplication.Properties.Resources.CannotLocateAllFlashBlocks )
		{
		}
	}
}
