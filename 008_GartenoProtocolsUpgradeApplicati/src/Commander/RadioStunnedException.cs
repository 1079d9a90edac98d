/*
 * Exception derived from InvalidOperationException that takes its fixed message from the
 * RadioStunned resource string.
 */
using System;

namespace Garteno.Protocols.UpgradeApplication.Commander
{
    [Serializable]
    public class RadioStunnedException : InvalidOperationException
    {
        public RadioStunnedException()
            : base(Garteno.Protocols.UpgradeApplication.Properties.Resources.RadioStunned)
        {
        }
    }
}
