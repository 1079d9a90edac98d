/*
 * Presents a chain of layers through its top layer, so callers open, close, send and receive
 * through one object. Open subscribes a stored forwarding delegate to Top's PacketHandler and
 * opens Top; Close reverses both steps. Each packet Top raises is logged and then handed to the
 * stack's own subscribers on a thread-pool work item, so those handlers run asynchronously and may
 * run concurrently. Subscription changes are locked, and disposal closes the stack and then
 * disposes Top. A subclass must set Top before Open.
 */
using System;
using System.Threading;

using Garteno.Protocols.PacketStructure;

namespace Garteno.Protocols.Layering
{
    public abstract class ProtocolStack<P> : IDisposable
        where P : Packet
    {
        protected abstract log4net.ILog Log { get; }

        /// <summary>
        /// Add and remove lock on a private object so concurrent subscription changes are not lost;
        /// raising the event reads the delegate without the lock.
        /// </summary>
        public virtual event EventHandler<PacketReceivedEventArgs<P>> PacketHandler
        {
            add
            {
                lock (_packetHandlerSyncRoot)
                {
                    _packetHandler += value;
                }
            }

            remove
            {
                lock (_packetHandlerSyncRoot)
                {
                    _packetHandler -= value;
                }
            }
        }

        protected ProtocolStack()
        {
            _open = false;
            // Stored once so Open and Close add and remove the same delegate instance on Top's
            // event.
            _onPacketReceived = OnPacketRecevied;
        }

        /// <summary>
        /// Assigned by the subclass; Open checks it for null, while Send uses it without a check.
        /// </summary>
        protected ILayer<P> Top { get; set; }

        public virtual void Open()
        {
            if (Disposed)
            {
                throw new ObjectDisposedException(this.GetType().ToString());
            }

            // Repeat calls while open do nothing, so Top is never subscribed twice.
            if (!_open)
            {
                if (Top == null)
                {
                    throw new InvalidOperationException("Top layer has not been set.");
                }

                // Subscribed before Top.Open so any packet Top raises as soon as it opens reaches
                // the stack.
                Top.PacketHandler += _onPacketReceived;
                Top.Open();
                _open = true;
                Log.DebugFormat("State: Closed -> Open");
            }
        }

        /// <summary>
        /// Dispose calls this before setting the disposed flag, so disposal still closes the stack
        /// even though later calls throw.
        /// </summary>
        public virtual void Close()
        {
            if (Disposed)
            {
                throw new ObjectDisposedException(this.GetType().ToString());
            }

            if (_open)
            {
                Log.DebugFormat("State: Open -> Closed");
                // The flag is cleared and the handler detached before Top.Close, so packets Top
                // raises while closing are not forwarded.
                _open = false;
                Top.PacketHandler -= _onPacketReceived;
                Top.Close();
            }
        }

        public bool Closed { get { return !_open; } }

        /// <summary>
        /// Does not check the open state; what happens on a closed stack depends on Top.Send.
        /// </summary>
        public virtual void Send(P packet)
        {
            if (Disposed)
            {
                throw new ObjectDisposedException(this.GetType().ToString());
            }

            if (Log.IsDebugEnabled)
            {
                Log.DebugFormat("Tx: {0}", packet);
            }

            Top.Send(packet);
        }

        private void OnPacketRecevied(object source, PacketReceivedEventArgs<P> eventArgs)
        {
            if (Log.IsDebugEnabled)
            {
                Log.DebugFormat("Rx: {0}", eventArgs.Packet);
            }
            
            RaisePacketReceivedEvent(eventArgs.Packet);
        }

        protected void RaisePacketReceivedEvent(P packet)
        {
            // Copied to a local so a concurrent unsubscribe cannot leave it null between the check
            // and the call. The work is queued, so this returns at once, handlers for successive
            // packets may run out of arrival order, and their exceptions never reach the caller.
            // The args name Top as the layer while the sender is the stack.
            EventHandler<PacketReceivedEventArgs<P>> eventHandler = _packetHandler;
            if (eventHandler != null)
            {
                PacketReceivedEventArgs<P> packetRecievedEventArgs = new PacketReceivedEventArgs<P>(Top, packet);
                WaitCallback callback = state => { var args = state as PacketReceivedEventArgs<P>; eventHandler(this, args); };
                ThreadPool.QueueUserWorkItem(callback, packetRecievedEventArgs);
            }
        }

        #region IDisposable Members

        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        /// <summary>
        /// Top is disposed even if the stack was never opened.
        /// </summary>
        protected virtual void Dispose(bool disposing)
        {
            if (!_disposed)
            {
                if (disposing)
                {
                    Close();
                    if (Top != null)
                    {
                        Top.Dispose();
                    }
                }
                _disposed = true;
            }
        }

        protected bool Disposed { get { return _disposed; } }

        #endregion

        #region Privates

        private bool _open;
        // Delegate that gets invoked when a packet is recieved.
        private EventHandler<PacketReceivedEventArgs<P>> _onPacketReceived;
        // Delegate used if someone registers a packet recieved event handler.
        private EventHandler<PacketReceivedEventArgs<P>> _packetHandler;
        private bool _disposed;
        #endregion

        /// <summary>
        /// Guards only the add and remove accessors of PacketHandler.
        /// </summary>
        private object _packetHandlerSyncRoot = new object();
    }
}
