/*
 * Declares a serializable exception type derived from ApplicationException whose four constructors
 * all delegate directly to the matching base constructors.
 */
using System;
using System.Runtime.Serialization;

namespace Garteno.XpaPublicInterface {
    [Serializable]
    public class UnsupportedDBVersionException : ApplicationException {
        public UnsupportedDBVersionException() { }
        public UnsupportedDBVersionException(string message) : base(message) { }
        public UnsupportedDBVersionException(string message, Exception inner) : base(message, inner) { }
        /// <summary>
        /// Rebuilds the exception during deserialization.
        /// </summary>
        protected UnsupportedDBVersionException(
        SerializationInfo info,
        StreamingContext context) : base(info, context) { }
    }
}
