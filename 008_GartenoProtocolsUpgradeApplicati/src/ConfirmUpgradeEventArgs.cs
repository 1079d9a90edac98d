/*
 * Event data with a read-only message and a settable Continue flag, which a handler sets to hand
 * its answer back to the raiser.
 */
using System;

namespace Garteno.Protocols.UpgradeApplication
{
    public class ConfirmUpgradeEventArgs : EventArgs
    {
        public ConfirmUpgradeEventArgs(string message)
        {
            this.Message = message;
        }

        public string Message
        {
            get;
            private set;
        }

        public bool Continue
        {
            get;
            set;
        }
    }
}
