using System;

namespace Garteno.Threading
{
    /// <summary>
    /// Creates and owns its result. The producer side sets Result or Exception, then calls
    /// Completed.
    /// </summary>
    public class SimpleAsyncState<TReturnType> : IDisposable
    {
        #region Construction and Destruction

        public SimpleAsyncState()
        {
            // The result keeps this state as its AsyncState, and each of the two disposes the
            // other.
            AsyncResult = new SimpleAsyncResult<TReturnType>(this);        
        }

        #endregion

        #region Public Properties

        public void Completed()
        {
            DisposeCheck();

            AsyncResult.Completed();
        }

        /// <summary>
        /// Result and Exception are stored on the result object, not here.
        /// </summary>
        public Exception Exception
        {
            get { return AsyncResult.Exception; }
            set { AsyncResult.Exception = value; }
        }

        public SimpleAsyncResult<TReturnType> AsyncResult { get; private set; }
        public TReturnType Result
        {
            get { return AsyncResult.Result; }
            set { AsyncResult.Result = value; }
        }

        #endregion

        #region Private Methods       
        protected void DisposeCheck()
        {
            if (Disposed)
            {
                throw new ObjectDisposedException(ToString());
            }
        }
        #endregion

        #region IDisposable Members

        /// <summary>
        /// Implementation of the dispose method in the <c>IDispose</c> interface.
        /// </summary>
        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        protected bool Disposed { get; private set; }

        /// <summary>
        /// Protected method to allow for the derived class to override special behaviour in the dispose.
        /// </summary>
        /// <param name="disposing">Indicates if we have entered from an actual dispose call
        /// or from the finalizer.</param>
        protected virtual void Dispose(bool disposing)
        {
            if (!Disposed)
            {
                // The result's Dispose calls back into this method before Disposed is set here;
                // this ends because the result drops its reference to the state first.
                if (disposing && AsyncResult != null)
                {
                    AsyncResult.Dispose();
                }

                // These setters write through to the result after it is disposed; they have no
                // disposed check, so they do not throw.
                Exception = null;
                Result = default(TReturnType);

                Disposed = true;
            }
        }

        #endregion       
    }
}
