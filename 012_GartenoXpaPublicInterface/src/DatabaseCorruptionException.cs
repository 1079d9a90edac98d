/*
 * Declares an exception type derived from ApplicationException that adds no members and only
 * forwards its four standard constructors to the base class.
 */
using System;
using System.Runtime.Serialization;

namespace Garteno.XpaPublicInterface {
    [Serializable]
    public class DatabaseCorruptionException : ApplicationException {
        public DatabaseCorruptionException() { }
        public DatabaseCorruptionException(string message) : base(message) { }
        public DatabaseCorruptionException(string message, Exception inner) : base(message, inner) { }
        /// <summary>
        /// Lets the runtime rebuild the exception from serialized data.
        /// </summary>
        protected DatabaseCorruptionException(
        SerializationInfo info,
        StreamingContext context) : base(info, context) { }
    }
}
