/*
 * Provides the shared state handling for a protocol layer: it tracks open and disposed flags,
 * refuses to reopen after disposal, and closes itself when disposed. Received packets go through
 * the virtual Receive into RaisePacketReceviedEvent, which drops them while the layer is closed
 * and otherwise fires PacketHandler with event args naming this layer. A MalformedPacketException
 * raised while firing is logged as a warning rather than passed on. Subclasses supply Send and the
 * logger; PacketReceivedEventArgs pairs each packet with the layer that delivered it.
 */
using System;

using Garteno.Utilities;
using Garteno.Protocols.PacketStructure;

namespace Garteno.Protocols.Layering
{
    public abstract class Layer<P> : ILayer<P>
        where P : Packet
    {
        /// <summary>
        /// Supplied by each subclass; Open, Close and the event raiser all log through it, so it
        /// must not return null.
        /// </summary>
        protected abstract log4net.ILog Log { get; }

        #region Public Methods

        public abstract void Send(P packet);

        #region Events

        virtual public event EventHandler<PacketReceivedEventArgs<P>> PacketHandler;

        #endregion

        #endregion

        protected Layer()
        {
            _open = false;
            _disposed = false;
        }

        #region IDisposable Members

        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        /// <summary>
        /// Only the first call has any effect; with disposing true an open layer is closed before
        /// the disposed flag is set, so Close still runs on a live object.
        /// </summary>
        protected virtual void Dispose(bool disposing)
        {
            if (!_disposed)
            {
                if (disposing && !Closed)
                {
                    Close();
                }
                _disposed = true;
            }
        }

        #endregion

        protected bool Disposed { get { return _disposed; } }

        #region ILayer<P> Members

        public bool Closed { get { return !_open; } }

        /// <summary>
        /// Throws once disposed, so a disposed layer can never be reopened; calling it while
        /// already open just sets the flag again.
        /// </summary>
        virtual public void Open()
        {
            if (_disposed)
            {
                throw new ObjectDisposedException(this.GetType().ToString());
            }
            _open = true;
            if (Log.IsDebugEnabled)
            {
                Log.DebugFormat("State: Closed -> Open");
            }
        }

        /// <summary>
        /// Unlike Open this does not check disposal and may be called repeatedly; it only clears
        /// the flag.
        /// </summary>
        virtual public void Close()
        {
            _open = false;
            if (Log.IsDebugEnabled)
            {
                Log.DebugFormat("State: Open -> Closed");
            }
        }

        #endregion

        protected virtual void Receive(P packet)
        {
            RaisePacketReceviedEvent(packet);
        }

        protected void RaisePacketReceviedEvent(P packet)
        {
            // Packets arriving while the layer is closed are silently dropped here.
            if (Closed)
            {
                return;
            }

            try
            {
                this.PacketHandler.Fire(this, new PacketReceivedEventArgs<P>(this, packet));
            }
            catch (MalformedPacketException ex)
            {
                Log.Warn(ex.Message);
            }
        }

        private bool _open;
        private bool _disposed;
    }
    
    #region PacketReceivedEventArgs Class

    /// <summary>
    /// Carries a received packet together with the layer that delivered it, so a handler attached
    /// to several layers can tell them apart.
    /// </summary>
    public class PacketReceivedEventArgs<P> : EventArgs
        where P : Packet
    {
        public PacketReceivedEventArgs(ILayer<P> layer, P packet)
        {
            _layer = layer;
            _packet = packet;
        }

        public ILayer<P> Layer { get { return _layer; } }
        public P Packet { get { return _packet; } }

        #region Privates

        private ILayer<P> _layer;
        private P _packet;

        #endregion
    }

    #endregion
}
