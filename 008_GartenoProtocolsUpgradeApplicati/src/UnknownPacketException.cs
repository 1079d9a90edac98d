using System;
using Garteno.Protocols.UpgradeApplication.Properties;

namespace Garteno.Protocols.UpgradeApplication
{
    /// <summary>
    /// Exception thrown when a data stream is recognised as a publician stream, but 
    /// the packet type has either not been specified as known, or implemented.
    /// </summary>
    [Serializable]
    public class UnknownPacketException : ApplicationException
    {
        /// <summary>
        /// Uses a fixed localised message. No packet details are carried in the exception.
        /// </summary>
        public UnknownPacketException()
            : base(Resources.CommunicationError)
        {}
    }                      
}
