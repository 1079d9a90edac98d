/*
 * Binds a specific EventHandler<T>, its sender and its arguments to the base async result. Fire
 * then raises exactly that event with those values through EventFiringProxy.Fire, which skips a
 * null handler. Dispose drops these references before the base class releases the handle.
 */
using System;

namespace Garteno.Utilities
{
    internal class EventAsyncResult<T> : EventAsyncResult where T : EventArgs
    {
        private EventHandler<T> ToFire
        {
            get;
            set;
        }

        private object Sender
        {
            get;
            set;
        }

        private T Args
        {
            get;
            set;
        }

        public EventAsyncResult(EventHandler<T> toFire, object sender, T args,
            AsyncCallback callback, object state)
        {
            ToFire = toFire;
            Sender = sender;
            Args = args;
            AsyncState = state;
            AsyncCallback = callback;
        }

        public override void Fire()
        {
            EventFiringProxy.Fire(ToFire, Sender, Args);
        }

        protected override void Dispose(bool disposing)
        {
            if (!Disposed)
            {
                ToFire = null;
                Sender = null;
                Args = null;
                base.Dispose(disposing);
            }
        }
    }
}
