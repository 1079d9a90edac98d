/*
 * Coordinates request and reply exchanges over an upgrade-application upper layer. Packets raised
 * by the layer's PacketHandler are queued, and a waiter drains that queue under a lock. Between
 * checks the waiter blocks on a ManualResetEvent for up to WaitOnPacketTimeout ms. A wait ends on
 * a packet, StopWaiting, disposal, or the current packet timer firing. OnTimedOut sets IsTimedOut
 * and signals the event, which makes WaitOnReply throw TimeoutException. SendAndWait starts the
 * timer, queues the wait on the thread pool, sends, asks the layer to start receiving, and then
 * blocks for the queued result.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Garteno.Protocols.UpgradeApplication.Layers;
using log4net;
using System.Threading;
using Garteno.Protocols.UpgradeApplication.Packets;
using Garteno.Protocols.Layering;
using Garteno.Threading;
using Garteno.Utilities;
using Garteno.Protocols.UpgradeApplication.Packets.Responses;
using Garteno.Protocols.UpgradeApplication.Packets.Fields;




namespace Garteno.Protocols.UpgradeApplication.Commander
    {
    public class Transactor : IDisposableTransactor
        {
        #region Fields

        /// <summary>
        /// Default interval in milliseconds between checks of the reply queue while waiting.
        /// </summary>
        public static readonly int DefaultWaitOnPacketTimeout = 200;

        /// <summary>
        /// Serializes WaitOnReply, so only one waiter at a time takes packets and decides whether
        /// the wait timed out.
        /// </summary>
        readonly object _waitOnReplyLock = new object();

        private static readonly ILog Log = LogManager.GetLogger( typeof( Transactor ) );
        private static readonly bool LogIsDebugEnabled = Log.IsDebugEnabled;
        private static readonly bool LogIsInfoEnabled = Log.IsInfoEnabled;

        /// <summary>
        /// Set as the last step of Dispose(bool); DoDisposeCheck reads it through Disposed.
        /// </summary>
        private bool _isDisposed;


        /// <summary>
        /// Filled by OnPacketReceived on the layer's thread and emptied by WaitAndDequeue. Every
        /// access happens under ReplyPacketQueueLock.
        /// </summary>
        private Queue<UpgradeApplicationPacket> _replyPacketQueue = new Queue<UpgradeApplicationPacket>();

        /// <summary>
        /// Volatile because StopWaiting sets it from another thread. It is cleared at the start of
        /// each WaitAndDequeue, so a StopWaiting call made before a wait begins does not end that
        /// wait.
        /// </summary>
        private volatile bool StoppedWaiting;

        #endregion

        #region Properties

        protected int WaitOnPacketTimeout
            {
            get;
            set;
            }

        /// <summary>
        /// Set by OnTimedOut and cleared by StartPacketTimer and Send(packet, timer). Both the wait
        /// loop and WaitOnReply check it.
        /// </summary>
        private bool IsTimedOut
            {
            get;
            set;
            }

        private IUpgradeApplicationUpperLayer _upperLayer;

        public IUpgradeApplicationUpperLayer UpgradeApplicationLayer
            {
            get
                {
                DoDisposeCheck();
                return this._upperLayer;
                }
            private set
                {
                DoDisposeCheck();
                this._upperLayer = value;
                }
            }

        object ReplyPacketQueueLock
            {
            get;
            set;
            }

        /// <summary>
        /// Signalled when a packet is queued, on timeout and on StopWaiting. It is reset only when
        /// the queue becomes empty, so it stays set while packets remain.
        /// </summary>
        protected ManualResetEvent WaitOnReplyPacketQueue
            {
            get;
            set;
            }

        public BaudRate BaudRate
            {
            get
                {
                DoDisposeCheck();
                return UpgradeApplicationLayer.BaudRate;
                }
            set
                {
                DoDisposeCheck();
                UpgradeApplicationLayer.BaudRate = value;
                }
            }

        #endregion

        #region IBaudRateManager Members

        /// <summary>
        /// Opens the layer, switches to the requested rate, then switches back to the starting
        /// rate. An IOException or ArgumentOutOfRangeException from any of these steps reports the
        /// rate as unsupported.
        /// </summary>
        public bool IsBaudRateSupportedByPort( BaudRate rate )
            {
            DoDisposeCheck();
            try
                {
                this.UpgradeApplicationLayer.Open();
                BaudRate initialBaudRate = this.BaudRate;
                this.BaudRate = rate;
                this.BaudRate = initialBaudRate;
                return true;
                }
            catch ( System.IO.IOException )
                {
                return false;
                }
            catch ( ArgumentOutOfRangeException )
                {
                return false;
                }
            }
        #endregion


        /// <summary>
        /// The timer of the current exchange, replaced on each StartPacketTimer call.
        /// </summary>
        protected IPacketTimer PacketTimer
            {
            get;
            set;
            }

        /// <summary>
        /// Guards changes to TimedOutEvent and serializes raising it from OnTimedOut.
        /// </summary>
        protected object EventObject
            {
            get;
            set;
            }

        #region Constructor

        public Transactor( ILog log , IUpgradeApplicationUpperLayer layer )
            {
            this.EventObject = new object();
            this.UpgradeApplicationLayer = layer;
            // From here on, every packet the layer delivers is queued until the instance begins
            // disposing.
            this.UpgradeApplicationLayer.PacketHandler += OnPacketReceived;
           
            // Starts unsignalled, so the first wait blocks until a packet, timeout or StopWaiting
            // signals it.
            this.WaitOnReplyPacketQueue = new ManualResetEvent( false );

            this.ReplyPacketQueueLock = new object();

            Disposing = false;
            IsTimedOut = false;
            WaitOnPacketTimeout = Transactor.DefaultWaitOnPacketTimeout;

            }

        #endregion

        #region Methods

        /// <summary>
        /// Returns the reply produced by the pool-thread waiter. It is null when that wait ended
        /// without a packet, for example after StopWaiting.
        /// </summary>
        public UpgradeApplicationPacket SendAndWait( UpgradeApplicationPacket packet, IPacketTimer timer )
            {
            DoDisposeCheck();


            // The timer is started before the wait is queued, so a waiter that takes a fast reply
            // stops it. The wait is queued on the thread pool before sending, so a fast reply is
            // already picked up from the queue by a waiter.
            StartPacketTimer( timer );
            IAsyncResult myReply = BeginWaitOnReply();
            Send( packet );

            // Both a packet timer, and the WaitOnReplyPacketQueue are 
            // being used to implement timeouts. The packet timer is the "interactive" one, that is, the one
            // which can easily and logically be adjusted based upon network conditions/application response, 
            // especially in a networked, multi-threaded situation. 
            // 
            // The Wait timeout, on the other hand, is the minimum interval between checking for a condition 
            // on the queue.
            //
            // The StartReceive() prevents or at least reduces the likelihood of collisions when receive and 
            // send are run as different async processes.
            //
            StartReceive( timer.TimeoutPeriod );
            UpgradeApplicationPacket rxdPacket = EndWaitOnReply( myReply );
            return rxdPacket;
            }

        /// <summary>
        /// The Set wakes a waiter blocked in WaitOne at once instead of after up to
        /// WaitOnPacketTimeout ms. WaitAndDequeue then leaves its loop and WaitOnReply returns null
        /// unless a packet was taken.
        /// </summary>
        public void StopWaiting()
            {
            DoDisposeCheck();
            StoppedWaiting = true;
            WaitOnReplyPacketQueue.Set();
            }
        #region Event Handling

        /// <summary>
        /// Runs on the timer's thread. IsTimedOut is set before the event is signalled, so the
        /// woken waiter sees the timeout on its next loop check. The timeout is then forwarded to
        /// this object's own TimedOut subscribers.
        /// </summary>
        private void OnTimedOut( object sender , EventArgs e )
            {
            if( !Disposing )
                {
                this.IsTimedOut = true;
                this.WaitOnReplyPacketQueue.Set();
                lock( this.EventObject )
                    {
                    TimedOutEvent.Fire( this , EventArgs.Empty );
                    }
                }
            }

        /// <summary>
        /// Once Dispose has set Disposing, arriving packets are dropped instead of queued.
        /// </summary>
        private void OnPacketReceived( object sender , PacketReceivedEventArgs<UpgradeApplicationPacket> e )
            {
            if( !Disposing )
                {
                EnqueuePacket( e.Packet );
                }
            }

        #endregion
        protected EventHandler<EventArgs> TimedOutEvent
            {
            get;
            set;
            }

        public event EventHandler<EventArgs> TimedOut
            {
            add
                {
                DoDisposeCheck();
                lock( this.EventObject )
                    {
                    this.TimedOutEvent += value;
                    }
                }
            remove
                {
                DoDisposeCheck();
                lock( this.EventObject )
                    {
                    this.TimedOutEvent -= value;
                    }
                }
            }

        /// <summary>
        /// Arms the timer and sends without waiting. The reply is queued, and a later WaitOnReply
        /// picks it up or reports the timeout.
        /// </summary>
        public virtual void Send( UpgradeApplicationPacket packet , IPacketTimer timer )
            {
            DoDisposeCheck();
            this.IsTimedOut = false;
            StartPacketTimer( timer );
            this.Send( packet );
            }


        /// <summary>
        /// Start the timer
        /// </summary>
        /// <param name="timer"></param>
        protected void StartPacketTimer( IPacketTimer timer )
            {
            DoDisposeCheck();
            if( this.PacketTimer != null )
                {
                this.PacketTimer.StopTimer();
                }

            this.PacketTimer = timer;
            this.PacketTimer.TimedOut += OnTimedOut;
            // Cleared here, not by the waiter, so that a timeout from an earlier exchange does not
            // end this wait, and this timer's timeout is seen by a waiter that starts after it fired.
            this.IsTimedOut = false;
            this.PacketTimer.StartTimer();
            }

        /// <summary>
        /// Does nothing if no timer was ever started. The reference is kept, so PacketTimer still
        /// names the last timer used.
        /// </summary>
        protected void EndPacketTimer()
            {
            DoDisposeCheck();
            if( this.PacketTimer == null )
                {
                return;
                }

            this.PacketTimer.StopTimer();
            this.PacketTimer.TimedOut -= OnTimedOut;
            }

        /// <summary>
        /// Opens the layer before every send, so callers do not need to open it first.
        /// </summary>
        public void Send( UpgradeApplicationPacket packet )
            {
            DoDisposeCheck();

            if( LogIsDebugEnabled )
                {
                Log.DebugFormat( "Sending '{0}'" , packet.Name );
                }

            this.UpgradeApplicationLayer.Open();
            this.UpgradeApplicationLayer.Send( packet );
            }


        /// <summary>
        /// Returns true when a reply packet arrived and false when the wait ended with null.
        /// </summary>
        public bool SendAndWait( UpgradeApplicationPacket packet , IPacketTimer timer , out UpgradeApplicationPacket replyPacket )
            {
            DoDisposeCheck();
            if( LogIsDebugEnabled )
                {
                Log.Debug( "Entering 'SendAndWait(UpgradeApplicationPacket, IPacketTimer, out UpgradeApplicationPacket)'" );
                }

            replyPacket = null;
            replyPacket = SendAndWait( packet , timer );
            return ( replyPacket != null );
            }

        /// <summary>
        /// Sends a packet and keeps waiting until a packet of type waitOnResponse arrives. Each
        /// wait uses the timer getTimer builds from the packet just received. The callback sees
        /// every received packet, including the final match, and it is the only way a caller
        /// receives them. For example, if the first reply has another type, the loop waits again
        /// with a timer chosen for that reply. It stops on a null packet, a matching type, or a
        /// timeout.
        /// </summary>
        public void SendAndWaitOnPacket( UpgradeApplicationPacket packetToSend ,
                                         Func<UpgradeApplicationPacket , IPacketTimer> getTimer ,
                                         PacketType waitOnResponse ,
                                         Action<UpgradeApplicationPacket> packetReceivedCallback )
            {
            DoDisposeCheck();
            if( Log.IsDebugEnabled )
                {
                Log.Debug( "Entering 'SendAndWaitOnPacket(UpgradeApplicationPacket packetToSend, Func<UpgradeApplicationPacket, IPacketTimer>, PacketType, Action<UpgradeApplicationPacket>)'" );
                }
            bool callbackSpecified = ( packetReceivedCallback != null );

            UpgradeApplicationPacket packet;
            if( SendAndWait( packetToSend , getTimer( packetToSend ) , out packet ) )
                {
                if( callbackSpecified )
                    {
                    packetReceivedCallback( packet );
                    }

                if( LogIsInfoEnabled )
                    {
                    Log.InfoFormat( "Received packet '{0}'" , packet.Name );
                    }

                // A first reply that already matches ends the exchange without further waits.
                if( packet.PacketId.Equals( waitOnResponse ) == false )
                    {
                    do
                        {
                        // A timeout detected inside WaitOnReply throws TimeoutException out of
                        // this method instead of ending the loop quietly.
                        packet = WaitOnReply( getTimer( packet ) );

                        if( callbackSpecified && ( packet != null ) )
                            {
                            packetReceivedCallback( packet );
                            }

                        if( LogIsInfoEnabled && ( packet != null ) )
                            {
                            Log.InfoFormat( "Received packet '{0}'" , packet.Name );
                            }
                        } while( ( packet != null ) && ( packet.PacketId.Equals( waitOnResponse ) == false ) && ( this.IsTimedOut == false ) );
                    }
                }
            if( Log.IsDebugEnabled )
                {
                Log.Debug( "Leaving 'SendAndWaitOnPacket(UpgradeApplicationPacket packetToSend, Func<UpgradeApplicationPacket, IPacketTimer>, PacketType, Action<UpgradeApplicationPacket>)'" );
                }
            }

        /// <summary>
        /// Thread-pool form of Send. A send failure is stored on the state rather than escaping the
        /// pool thread, and the callback runs whether or not the send failed.
        /// </summary>
        private void Send( object state )
            {
            SendPacketAsyncState theState = state as SendPacketAsyncState;
            if( state != null )
                {
                UpgradeApplicationPacket packet = theState.Packet;
                if( packet != null )
                    {
                    try
                        {
                        this.Send( packet );
                        }
                    catch( Exception ex )
                        {
                        theState.Exception = ex;
                        }
                    }
                theState.InvokeCallback();
                }
            }
  
        /// <summary>
        /// Starts the given timer, which also clears any earlier timeout, before waiting.
        /// </summary>
        public UpgradeApplicationPacket WaitOnReply(IPacketTimer timer)
            {
            DoDisposeCheck();
            StartPacketTimer( timer );
            return this.WaitOnReply();
            }


        /// <summary>
        /// Blocks until WaitAndDequeue returns. If the current timer fired, it throws
        /// TimeoutException. Otherwise it stops the timer and returns the packet, or null after
        /// StopWaiting. While disposing, it returns without touching the timer or throwing.
        /// </summary>
        public UpgradeApplicationPacket WaitOnReply()
            {
            DoDisposeCheck();

            UpgradeApplicationPacket packet = null;
            lock( this._waitOnReplyLock )
                {
                packet = WaitAndDequeue();

                if( !Disposing )
                    {
                    if( !this.IsTimedOut )
                        {
                        EndPacketTimer();

                        if( LogIsDebugEnabled )
                            {
                            if( packet == null )
                                {
                                Log.Debug( "Received null packet" );
                                }
                            else
                                {
                                Log.DebugFormat( "Received '{0}'" , packet.Name );
                                }
                            }
                        }
                    else
                        {
                        string exceptionMessage = string.Format( "Timed out after {0} milliseconds while waiting on a reply packet" , this.PacketTimer.TimeoutPeriod );
                        if( LogIsDebugEnabled )
                            {
                            Log.Debug( exceptionMessage );
                            }
                        // With a NormalResponse timer the message reads "Timed out after 2000
                        // milliseconds while waiting on a reply packet".
                        throw new TimeoutException( exceptionMessage );
                        }
                    }
                }
            return packet;
            }

        /// <summary>
        /// Pool-thread body for BeginWaitOnReply(). The result or exception is stored on the state,
        /// and Completed runs in finally, so the state is completed on both paths.
        /// </summary>
        private void WaitOnReply( object state )
            {
            SimpleAsyncState<UpgradeApplicationPacket> theState = state as SimpleAsyncState<UpgradeApplicationPacket>;
            if( theState != null )
                {
                try
                    {
                    theState.Result = this.WaitOnReply();
                    }
                catch( Exception ex )
                    {
                    theState.Exception = ex;
                    }
                finally
                    {
                    theState.Completed();
                    }
                }
            }


        /// <summary>
        /// Same as the callback above, but starts the timer carried by the state before waiting.
        /// </summary>
        private void WaitOnReplyWithTimer( object state )
            {
            WaitOnReplyAsyncState theState = state as WaitOnReplyAsyncState;
            if( theState != null )
                {
                try
                    {
                    theState.Result = this.WaitOnReply( theState.Timer );
                    }
                catch( Exception ex )
                    {
                    theState.Exception = ex;
                    }
                finally
                    {
                    theState.Completed();
                    }
                }
            }

       #endregion

        #region Delegates and AsyncState/Result

        /// <summary>
        /// Closes the layer without disposing it. After Dispose, the UpgradeApplicationLayer getter
        /// throws ObjectDisposedException.
        /// </summary>
        public void Close()
            {
            this.UpgradeApplicationLayer.Close();
            }

       
        /// <summary>
        /// Queues a wait that starts the given timer and returns at once. The reply is collected
        /// with EndWaitOnReply.
        /// </summary>
        public IAsyncResult BeginWaitOnReply(IPacketTimer timer)
            {
            DoDisposeCheck();
            WaitOnReplyAsyncState state = new WaitOnReplyAsyncState( timer );

            ThreadPool.QueueUserWorkItem( this.WaitOnReplyWithTimer, state );
            return state.AsyncResult;
            }


        /// <summary>
        /// Queues a wait that uses whatever timer is already running.
        /// </summary>
        public IAsyncResult BeginWaitOnReply()
            {
            DoDisposeCheck();
            SimpleAsyncState<UpgradeApplicationPacket> theState = new SimpleAsyncState<UpgradeApplicationPacket>();

            ThreadPool.QueueUserWorkItem( this.WaitOnReply, theState );
            return theState.AsyncResult;
            }


        /// <summary>
        /// Returns null when the result is not a SimpleAsyncResult of packets; otherwise returns
        /// what FinishCall produces.
        /// </summary>
        public UpgradeApplicationPacket EndWaitOnReply( IAsyncResult result )
            {
            DoDisposeCheck();
            UpgradeApplicationPacket packet = null;
            SimpleAsyncResult<UpgradeApplicationPacket> theResult = result as SimpleAsyncResult<UpgradeApplicationPacket>;
            if( theResult != null )
                {
                packet = theResult.FinishCall();
                }
            return packet;
            }

        #endregion

    /// <summary>
    /// The event is signalled after the queue lock is released, and it stays set until a waiter
    /// empties the queue.
    /// </summary>
    private void EnqueuePacket( UpgradeApplicationPacket packet )
        {
        lock( this.ReplyPacketQueueLock )
            {
            this._replyPacketQueue.Enqueue( packet );
            }
        this.WaitOnReplyPacketQueue.Set();
        }

        /// <summary>
        /// Polls the queue. Each pass tries to take one packet under the lock and, if there is
        /// none, blocks up to WaitOnPacketTimeout ms (200 by default). A timeout or disposal that
        /// does not signal the event is therefore noticed within one interval. With two packets
        /// queued, the first call leaves one and the event stays set; the second call empties the
        /// queue and resets the event.
        /// </summary>
        private UpgradeApplicationPacket WaitAndDequeue()
            {
            this.StoppedWaiting = false;
            UpgradeApplicationPacket packet = null;
            while( !this.IsTimedOut && !Disposing && ( !this.StoppedWaiting ) && ( packet == null ) )
                {

                lock( this.ReplyPacketQueueLock )
                    {
                    if( this._replyPacketQueue.Count > 0 )
                        {
                        packet = this._replyPacketQueue.Dequeue();

                        if( this._replyPacketQueue.Count == 0 )
                            {
                            this.WaitOnReplyPacketQueue.Reset();
                            }
                        }
                    }

                if( packet == null )
                    {
                    this.WaitOnReplyPacketQueue.WaitOne( this.WaitOnPacketTimeout , false );
                    }
                }
            return packet;
            }

        /// <summary>
        /// Prevent the Lower Layer from sending more packets of the specified type
		/// until another packet starts a new Read()
		/// </summary>
        public void StartReceive( int packetTimeout )
            {
            DoDisposeCheck();
            this._upperLayer.StartReceive( packetTimeout );
            }

        /// <summary>
        /// Once disposed, every member that calls this throws ObjectDisposedException, named with
        /// this object's ToString.
        /// </summary>
        private void DoDisposeCheck()
            {
            if( Disposed )
                {
                throw new ObjectDisposedException( this.ToString() );
                }
            }

        #region IDisposable Members

        /// <summary>
        /// Disposing is set before teardown, so OnTimedOut, OnPacketReceived and the wait loop stop
        /// acting while fields are being cleared.
        /// </summary>
        public void Dispose()
            {
            this.Disposing = true;
            this.Dispose( true );
            GC.SuppressFinalize( this );
            }

         #region Properties

        protected bool Disposed
            {
            get
                {
                return _isDisposed;
                }
            }


        protected bool Disposing { get; set; }

        #endregion

        #region Methods

        /// <summary>
        /// Unhooking both handlers and closing the layer happen whatever disposing is. The layer
        /// and timer are disposed only when disposing is true.
        /// </summary>
        protected virtual void Dispose( bool disposing )
            {
            if( !_isDisposed )
                {
                this.UpgradeApplicationLayer.PacketHandler -= new EventHandler<PacketReceivedEventArgs<UpgradeApplicationPacket>>( this.OnPacketReceived );
                this.UpgradeApplicationLayer.Close();

                if( this.PacketTimer != null )
                    {
                    this.PacketTimer.TimedOut -= this.OnTimedOut;
                    }
                if( disposing )
                    {
                    this.UpgradeApplicationLayer.Dispose();
                    if( this.PacketTimer != null )
                        {
                        this.PacketTimer.Dispose();
                        }
                    }
                this.EventObject = null;
                this.PacketTimer = null;
                this._replyPacketQueue = null;
                this.ReplyPacketQueueLock = null;
                this.UpgradeApplicationLayer = null;
                this.WaitOnReplyPacketQueue = null;

                // Set last because the UpgradeApplicationLayer accessors used above call
                // DoDisposeCheck and would throw once this is true.
                _isDisposed = true;
                }
            }


        #endregion
        #endregion        

    /// <summary>
    /// Carries the timer to the pool thread for BeginWaitOnReply(timer).
    /// </summary>
    private class WaitOnReplyAsyncState : SimpleAsyncState<UpgradeApplicationPacket>
        {
        internal WaitOnReplyAsyncState( IPacketTimer timer )
            {
            this.Timer = timer;
            }

        internal IPacketTimer Timer
            {
            get;
            private set;
            }
        }
    }

    /// <summary>
    /// Carries the packet to send to the thread-pool form of Send.
    /// </summary>
    internal class SendPacketAsyncState : AsyncState<UpgradeApplicationPacket>
        {
        internal SendPacketAsyncState():base(null, null)
            {
            }

        internal SendPacketAsyncState( UpgradeApplicationPacket packet ):this()
            {
            this.Packet = packet;
            }

        public UpgradeApplicationPacket Packet
            {
            get;
            set;
            }
        }
}
