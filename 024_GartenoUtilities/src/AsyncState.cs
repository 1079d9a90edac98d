/*
 * Bundles a caller's AsyncCallback and state with an AsyncResult, so that asynchronous work can
 * record its outcome in one place. Exception and ReturnObject read and write through to that
 * AsyncResult. InvokeCallback marks the result complete before calling the callback. The
 * two-parameter subclass adds an Info value that travels with the same state.
 */
using System;

namespace Garteno.Utilities
{
    public class AsyncState<T>
    {
        #region Properties
        private AsyncCallback _callback;
        private object _callersState;
        private AsyncResult _asyncResult;

        public AsyncState(AsyncCallback callback, object callersState)
        {
            _callback = callback;
            _callersState = callersState;
            // The result is built with callersState as its AsyncState, so setting CallersState
            // later does not change what the AsyncResult reports.
            _asyncResult = new AsyncResult(callersState);
        }                

        public AsyncCallback Callback
        {
            get
            {
                return _callback;
            }
            set
            {
                _callback = value;
            }
        }

        public object CallersState
        {
            get
            {
                return _callersState;
            }
            set
            {
                _callersState = value;
            }
        }

        public Exception Exception
        {
            get
            {
                return _asyncResult.Exception;
            }
            set
            {
                _asyncResult.Exception = value;
            }
        }

        public T ReturnObject
        {
            get
            {
                // Unboxes the stored object. When no result has been set, a reference type T gives
                // null and a value type T throws NullReferenceException.
                return (T)_asyncResult.ReturnObject;
            }
            set
            {
                _asyncResult.ReturnObject = value;
            }
        }

        public AsyncResult AsyncResult
        {
            get
            {
                return _asyncResult;
            }
            set
            {
                _asyncResult = value;
            }
        }
        #endregion Properties

        public void InvokeCallback()
        {
            // Completing first means the callback can call AsyncResult.FinishAsyncCall on the
            // result without blocking.
            _asyncResult.Completed();
            if (_callback != null)
            {
                _callback.Invoke(_asyncResult);
            }
        }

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
                    if (_asyncResult != null)
                    {
                        // This closes the AsyncResult's wait handle, so any wait on that result
                        // must already have finished.
                        _asyncResult.Dispose();
                    }
                }
                _isDisposed = true;
            }
        }
        #endregion
    }

    public class AsyncState<O, I> : AsyncState<O>
    {
        private I _info;

        public AsyncState(AsyncCallback callback, object callersState, I info)
            : base(callback, callersState)
        {
            _info = info;
        }

        public I Info
        {
            get
            {
                return _info;
            }
            set
            {
                _info = value;
            }
        }
    }
}
