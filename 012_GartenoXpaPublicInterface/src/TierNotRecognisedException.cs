/*
 * Declares a member-less exception type on ApplicationException whose constructors pass their
 * arguments straight to the base class.
 */
using System;
using System.Runtime.Serialization;

namespace Garteno.XpaPublicInterface {
    [Serializable]
    public class TierNotRecognisedException : ApplicationException {
        public TierNotRecognisedException() { }
        public TierNotRecognisedException( string message ) : base( message ) { }
        public TierNotRecognisedException( string message, Exception inner ) : base( message, inner ) { }
        /// <summary>
        /// Deserialization constructor, kept protected so only the runtime or subclasses invoke it.
        /// </summary>
        protected TierNotRecognisedException(
            SerializationInfo info,
            StreamingContext context )
            : base( info, context ) { }
    }
}
