/*
 * Event data with a read-only group id and a settable EncryptionKey byte array, which a handler
 * fills in for the raiser to use.
 */
using System;

namespace Garteno.Protocols.UpgradeApplication
{
    public class EncryptionKeyEventArgs : EventArgs
    {
        public EncryptionKeyEventArgs(string groupId)
        {
            this.GroupId = groupId;
        }

        public string GroupId
        {
            get;
            private set;
        }

        public byte[] EncryptionKey
        {
            get;
            set;
        }
    }
}
