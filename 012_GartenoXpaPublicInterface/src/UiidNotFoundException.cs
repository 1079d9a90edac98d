/*
 * Declares a serializable exception type on ApplicationException with the usual empty, message,
 * and message-plus-inner constructors.
 */
using System;
using System.Runtime.Serialization;

namespace Garteno.XpaPublicInterface {
    [Serializable]
    public class UiidNotFoundException : ApplicationException {
        public UiidNotFoundException() { }
        public UiidNotFoundException(string message) : base(message) { }
        public UiidNotFoundException(string message, Exception inner) : base(message, inner) { }
        /// <summary>
        /// Restores the exception from serialization data.
        /// </summary>
        protected UiidNotFoundException(
        SerializationInfo info,
        StreamingContext context) : base(info, context) { }
    }
}
