/*
 * Declares an exception type derived from ApplicationException that holds no state of its own,
 * relying on its base class for the message and inner exception.
 */
using System;
using System.Runtime.Serialization;

namespace Garteno.XpaPublicInterface {
    [Serializable]
    public class UnknownOrUninitialisedProductException : ApplicationException {
        public UnknownOrUninitialisedProductException() { }
        public UnknownOrUninitialisedProductException(string message) : base(message) { }
        public UnknownOrUninitialisedProductException(string message, Exception inner) : base(message, inner) { }
        /// <summary>
        /// Used when serialized instances of this exception are deserialized.
        /// </summary>
        protected UnknownOrUninitialisedProductException(
        SerializationInfo info,
        StreamingContext context) : base(info, context) { }
    }
}
