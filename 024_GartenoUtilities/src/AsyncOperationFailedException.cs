/*
 * Exception that reports a failed asynchronous operation; EventFiringProxy.EndFire throws it with
 * the handler's exception as the inner exception.
 */
using System;
using System.Runtime.Serialization;
namespace Garteno.Utilities
{
    [Serializable]
    public class AsyncOperationFailedException : Exception
    {                
        public AsyncOperationFailedException() : base()
        {
        }

        public AsyncOperationFailedException(string message) : base(message)
        {
        }

        public AsyncOperationFailedException(string message, Exception inner) : base(message, inner)
        {
        }

        /// <summary>
        /// Serialization constructor, which lets the Serializable exception be rebuilt from
        /// SerializationInfo.
        /// </summary>
        protected AsyncOperationFailedException(SerializationInfo info, StreamingContext context)
            : base(info, context)
        {
        }
    }
}
