/*
 * Carries the outcome of an asynchronous call from the thread doing the work to the caller waiting
 * for it. The worker stores ReturnObject or Exception and then calls Completed, which signals a
 * manual-reset event. FinishCall, or the static FinishAsyncCall, blocks on that event and then
 * either rethrows the stored exception or hands back the result. Dispose closes the event.
 */
using System;
using System.Threading;

namespace Garteno.Utilities
{
    public class AsyncResult : IGartenoAsyncResult
    {
        private readonly object _state;

        private bool _isCompleted;
        private ManualResetEvent _waithandle;
        private Exception _exception;
        private object _returnObject;

        public AsyncResult(Object state)
        {
            _state = state;
            // Manual-reset, so once Completed signals it, every later wait returns at once instead
            // of consuming the signal.
            _waithandle = new ManualResetEvent(false);
        }

        /// <summary>
        /// Set ReturnObject or Exception before calling this, because waiters wake as soon as the
        /// event is set and read them immediately.
        /// </summary>
        public void Completed()
        {
            _isCompleted = true;
            _waithandle.Set();
        }

        public Exception Exception
        {
            get
            {
                return _exception;
            }
            set
            {
                _exception = value;
            }
        }

        public object ReturnObject
        {
            get
            {
                return _returnObject;
            }
            set
            {
                _returnObject = value;
            }
        }

        public void FinishCall()
        {
            // Blocks with no timeout until Completed has run.
            _waithandle.WaitOne(); 
            if (_exception != null)
            {
                throw _exception;
            }
        }
        #region IAsyncResult Members

        public object AsyncState
        {
            get
            {
                return _state;
            }
        }

        public WaitHandle AsyncWaitHandle
        {
            get
            {
                return _waithandle;
            }
        }

        public bool CompletedSynchronously
        {
            get
            {
                // Fixed at false, even when the work finished before the caller asked.
                return false;
            }
        }

        public bool IsCompleted
        {
            get
            {
                return _isCompleted;
            }
        }

        #endregion

        #region IDisposable Support

        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        private bool _isDisposed;
        protected bool Disposed
        {
            get
            {
                return _isDisposed;
            }
        }

        protected virtual void Dispose(bool disposing)
        {
            if (!_isDisposed)
            {
                if (disposing)
                {
                    if (_waithandle != null)
                    {
                        _waithandle.Close();
                    }
                }
                _waithandle = null;
                _isDisposed = true;
            }
        }
        #endregion

        /// <summary>
        /// A null argument, or any IAsyncResult that is not an AsyncResult, fails the cast and
        /// raises ArgumentException. Otherwise the stored exception is rethrown or the result is
        /// returned.
        /// </summary>
        public static object FinishAsyncCall(IAsyncResult result)
        {
            var asyncResult = result as AsyncResult;
            if (asyncResult == null)
            {
                throw new ArgumentException("Invalid Async Result");
            }
            asyncResult.FinishCall();
            return asyncResult.ReturnObject;
        }
    }
}
