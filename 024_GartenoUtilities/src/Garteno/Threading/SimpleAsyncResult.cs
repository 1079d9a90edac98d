using System;
using System.Threading;

namespace Garteno.Threading
{
    /// <summary>
    /// Created one-to-one by SimpleAsyncState. The producer sets Result or Exception and then calls
    /// Completed; the consumer blocks in FinishCall or waits on AsyncWaitHandle.
    /// </summary>
    public class SimpleAsyncResult<TReturnType> : IAsyncResult, IDisposable
    {
        #region Construction and Destruction

        public SimpleAsyncResult(SimpleAsyncState<TReturnType> state)
        {
            TypedAsyncState = state;
            IsCompleted = false;
            // A manual reset event stays signalled once set, so every waiter and any later
            // FinishCall return at once.
            WaitOnCompletion = new ManualResetEvent(false);
        }       
        #endregion

        #region Public Properties

        public Exception Exception { get; set; }
        public TReturnType Result { get; set; }
        public SimpleAsyncState<TReturnType> TypedAsyncState { get; set; }

        /// <summary>
        /// Signals that the outer call has completed.
        /// </summary>
        public void Completed()
        {
            DisposeCheck();

            // Set before signalling, so a woken waiter already sees IsCompleted as true.
            IsCompleted = true;
            WaitOnCompletion.Set();
        }

        /// <summary>
        /// Finishes the async method by returning the result or throwing the exception.
        /// </summary>
        /// <returns></returns>
        public TReturnType FinishCall()
        {
            // Result and Exception must be set before Completed, because they are read as soon as
            // the wait ends.
            DisposeCheck();

            // this blocks until the result is avaliable
            WaitOnCompletion.WaitOne();

            // A stored exception wins over any Result that was also set.
            if (Exception != null)
            {
                throw Exception;
            }

            return Result;
        }

        #endregion

        #region Private Properties

        /// <summary>
        /// Manually reset event that is used to determine when the full operation has completed.
        /// </summary>
        private ManualResetEvent WaitOnCompletion { get; set; }

        #endregion

        #region IAsyncResult Members

        /// <summary>
        /// Object that supplied by the caller to identify this asynchronous request.
        /// </summary>
        public object AsyncState
        {
            // The same object as TypedAsyncState, typed as object.
            get { return TypedAsyncState; }
        }

        /// <summary>
        /// Wait handle that is signalled when the request completes.
        /// </summary>
        public WaitHandle AsyncWaitHandle
        {
            get { return WaitOnCompletion; }
        }

        /// <summary>
        /// Always returns false.
        /// </summary>
        public bool CompletedSynchronously
        {
            get { return false; }
        }

        /// <summary>
        /// Returns true when the request has completed.
        /// </summary>
        public bool IsCompleted { get; private set; }

        #endregion

        protected void DisposeCheck()
        {
            if (Disposed)
            {
                throw new ObjectDisposedException(ToString());
            }
        }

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
                // The reference is cleared before the state is disposed, because the state's
                // Dispose disposes this result again; the re-entered call finds no state, which
                // ends the recursion.
                var state = TypedAsyncState;
                TypedAsyncState = null;
                if (disposing && state != null)
                {
                    state.Dispose();
                }

                Exception = null;
                TypedAsyncState = null;
                WaitOnCompletion = null;
                Result = default(TReturnType);

                Disposed = true;
            }
        }

        #endregion        
    }
}
