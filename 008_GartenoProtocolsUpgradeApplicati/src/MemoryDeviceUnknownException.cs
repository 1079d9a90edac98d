/*
 * An IOException subtype carrying only a message, marked serializable.
 */
using System;
using System.IO;

namespace Garteno.Protocols.UpgradeApplication
{
    [Serializable]
    public class MemoryDeviceUnknownException : IOException
    {
        public MemoryDeviceUnknownException(string message)
            : base(message)
        {
        }
    }
}
