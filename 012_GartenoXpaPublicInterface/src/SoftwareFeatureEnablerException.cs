/*
 * Declares a serializable exception type derived from ApplicationException, carrying nothing
 * beyond the message and optional inner exception held by its base class.
 */
using System;
using System.Runtime.Serialization;

namespace Garteno.XpaPublicInterface {
    [Serializable]
    public class SoftwareFeatureEnablerException : ApplicationException {
        public SoftwareFeatureEnablerException() { }
        public SoftwareFeatureEnablerException(string message) : base( message ) { }
        public SoftwareFeatureEnablerException(string message, Exception inner) : base( message, inner ) { }
        /// <summary>
        /// Needed, together with the Serializable attribute, for the exception to be deserialized.
        /// </summary>
        protected SoftwareFeatureEnablerException(
            SerializationInfo info,
            StreamingContext context) : base( info, context ) { }
    }
}
