/*
 * Base for IAsyncResult objects that track an event being fired in the background. Subclasses
 * supply Fire. Complete signals the wait handle, sets IsCompleted and then runs the stored
 * callback. EventFiringProxy drives this sequence, and Dispose releases the handle and clears the
 * stored references.
 */
using System;
using System.Threading;

namespace Garteno.Utilities
{
    internal abstract class EventAsyncResult : IAsyncResult, IDisposable
    {
        public abstract void Fire();

        public EventAsyncResult()
        {
            AsyncWaitHandle = new ManualResetEvent(false);
        }

        public void Complete()
        {
            // The callback is read once up front and invoked last, so waiters are already released
            // and IsCompleted is true when it runs.
            var callback = AsyncCallback;

            var manualEvent = AsyncWaitHandle as ManualResetEvent;
            if (manualEvent != null)
            {
                manualEvent.Set();
            }

            IsCompleted = true;

            if (callback != null)
            {
                callback(this);
            }
        }
        #region IAsyncResult Members

        public AsyncCallback AsyncCallback
        {
            get;
            set;
        }

        public Exception Exception
        {
            get;
            set;
        }

        public object AsyncState
        {
            get;
            set;
        }

        public WaitHandle AsyncWaitHandle
        {
            get;
            private set;
        }

        public bool CompletedSynchronously
        {
            get;
            set;
        }

        public bool IsCompleted
        {
            get;
            protected set;
        }
        #endregion

        #region IDisposable Support
        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        protected bool Disposed
        {
            get;
            private set;
        }

        protected virtual void Dispose(bool disposing)
        {
            if (!Disposed)
            {
                if (disposing)
                {
                    // Only the disposing path closes the handle. Both paths null the properties,
                    // so a disposed result keeps no callback, state or exception alive.
                    AsyncWaitHandle.Close();
                }

                Exception = null;
                AsyncWaitHandle = null;
                AsyncCallback = null;
                AsyncState = null;
                Disposed = true;
            }
        }
        #endregion
    }
}
