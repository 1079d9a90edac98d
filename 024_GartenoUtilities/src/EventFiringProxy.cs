/*
 * Raises EventHandler events either inline or on a thread-pool thread. BeginFire wraps the
 * handler, sender and args in an EventAsyncResult and queues FireEventCallback. FireEventCallback
 * runs the handler, records any exception, and always calls Complete. EndFire waits for that
 * completion, turns a recorded exception into AsyncOperationFailedException, and otherwise
 * disposes the result.
 */
using System;
using System.Threading;
using Garteno.Utilities.Properties;

namespace Garteno.Utilities
{
    public static class EventFiringProxy
    {
        #region Synchronous functions
        public static void Fire<T>(this EventHandler<T> toFire, object sender, T args) where T : EventArgs
        {
            var h = toFire;
            if (h != null)
            {
                // A multicast handler runs its subscribers in order, and an exception from one
                // stops the rest.
                h(sender, args);
            }
        }
        #endregion

        #region Asynchronous functions

        public static IAsyncResult BeginFire<T>(this EventHandler<T> toFire, object sender, T args,
            AsyncCallback callback, object state) where T : EventArgs
        {
            var asyncResult = new EventAsyncResult<T>(toFire, sender, args, callback, state);

            if (toFire != null)
            {
                ThreadPool.QueueUserWorkItem(FireEventCallback, asyncResult);
            }
            else
            {
                // With no subscribers nothing is queued. The result completes on the caller's
                // thread, so the callback runs before BeginFire returns.
                asyncResult.CompletedSynchronously = true;
                asyncResult.Complete();
            }

            return asyncResult;
        }

        private static void FireEventCallback(Object state)
        {
            var ar = state as EventAsyncResult;
            if (ar != null)
            {
                try
                {
                    try
                    {
                        ar.Fire();
                    }
                    catch (Exception ex)
                    {
                        // The exception is stored rather than rethrown, because an unhandled
                        // exception on a pool thread would end the process. EndFire rethrows it
                        // wrapped.
                        ar.Exception = ex;
                    }
                }
                finally
                {
                    ar.Complete();
                }
            }
        }

        public static void EndFire<T>(this EventHandler<T> toFire, IAsyncResult result)
            where T : EventArgs
        {
            var asyncResult = result as EventAsyncResult;
            if (asyncResult == null)
            {
                throw new ArgumentException(Resources.EventFiringProxy_EndFire_ArgumentException_WrongTypeOfAscynResult);
            }

            if (!asyncResult.IsCompleted)
            {
                asyncResult.AsyncWaitHandle.WaitOne();
            }

            if (asyncResult.Exception != null)
            {
                var message = string.Format(Resources.EventFiringProxy_EndFire_AsyncOperationFailedException, asyncResult.Exception.Message);
                throw new AsyncOperationFailedException(message, asyncResult.Exception);
            }

            asyncResult.Dispose();
        }
        #endregion
    }
}
