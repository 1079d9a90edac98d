/*
 * Runs a one-shot timeout on top of System.Threading.Timer and raises TimedOut on a thread-pool
 * thread when the period elapses without a stop or reset. The static properties each build a new
 * instance with a fixed period, so every caller gets an independent timer. StartTimer arms the
 * countdown and refuses a second start while it is running. The callback clears the started flag
 * before raising the event. StopTimer disarms the countdown and ResetTimer restarts it, and both
 * set the flag directly. Dispose releases the underlying timer.
 */
using System;
using System.Threading;
using log4net;

using Garteno.Utilities;

namespace Garteno.Protocols.UpgradeApplication.Commander
{
    public class PacketTimer : IPacketTimer
    {
        /// <summary>
        /// Each read builds a new instance, so two callers never share a running countdown; the
        /// period here is 2000 ms.
        /// </summary>
        public static PacketTimer NormalResponse
        {
            get
            {
                return new PacketTimer( 2000, "NormalResponse" );
            }
        }


        public static PacketTimer BlockOperation
        {
            get
            {
                return new PacketTimer( 10000, "BlockOperation" );
            }
        }


        public static PacketTimer PowerCycle
        {
            get
            {
                return new PacketTimer( 300000, "PowerCycle" );
            }
        }


        public static PacketTimer BaudRateSettlingPeriod
        {
            get
            {
                return new PacketTimer( 100, "BaudRateSettlingPeriod" );
            }
        }

        public static PacketTimer BaudRateUnsupportedPeriod
        {
            get
            {
                return new PacketTimer( 40, "BaudRateUnsupportedPeriod" );
            }
        }

        #region Fields

        /// <summary>
        /// Logger and level flag are static and read once at type initialization, so a later change
        /// of the debug level is not seen by this class.
        /// </summary>
        private static readonly ILog Log = LogManager.GetLogger( typeof( PacketTimer ) );
        private static readonly bool LogIsDebugEnabled = Log.IsDebugEnabled;

        /// <summary>
        /// Volatile because the timer callback clears it on a pool thread while callers read it
        /// through HasStarted.
        /// </summary>
        private volatile bool _hasStarted;

        /// <summary>
        /// Created disarmed in the constructor and armed only through Change in StartTimer or
        /// ResetTimer.
        /// </summary>
        private Timer _timer;

        /// <summary>
        /// Guards combining and removing handlers on TimedOutEvent.
        /// </summary>
        private readonly object EventObject = new object();

        #endregion

        #region Properties

        public string Name
        {
            get;
            set;
        }

        public int TimeoutPeriod
        {
            get;
            protected set;
        }

        public bool HasStarted
        {
            get
            {
                return _hasStarted;
            }
        }

        /// <summary>
        /// Backing delegate for the TimedOut event, changed only inside the EventObject lock.
        /// </summary>
        protected EventHandler<EventArgs> TimedOutEvent
        {
            get;
            set;
        }

        #endregion

        /// <summary>
        /// Monitor.Enter with lockWasTaken lets the finally block release the lock only when it was
        /// actually acquired.
        /// </summary>
        public event EventHandler<EventArgs> TimedOut
        {
            add
            {
                bool lockWasTaken = false;
                try
                {
                    Monitor.Enter( EventObject, ref lockWasTaken );
                    TimedOutEvent += value;
                }
                finally
                {
                    if ( lockWasTaken )
                    {
                        Monitor.Exit( EventObject );
                    }
                }
            }
            remove
            {
                bool lockWasTaken = false;
                try
                {
                    Monitor.Enter( EventObject, ref lockWasTaken );
                    TimedOutEvent -= value;
                }
                finally
                {
                    if ( lockWasTaken )
                    {
                        Monitor.Exit( EventObject );
                    }
                }
            }
        }

        #region Constructor

        /// <summary>
        /// For example, (2000, "NormalResponse") gives Name "NormalResponse (2000 milliseconds)"
        /// and TimeoutPeriod 2000.
        /// </summary>
        protected PacketTimer( int timeoutPeriodInMilliseconds, string name )
        {
            this.TimeoutPeriod = timeoutPeriodInMilliseconds;

            this.Name = string.Format( "{0} ({1} milliseconds)", name, timeoutPeriodInMilliseconds );
            // Timeout.Infinite for both due time and period keeps the callback from running until
            // StartTimer or ResetTimer calls Change.
            this._timer = new Timer( OnTimedOut, null, Timeout.Infinite, Timeout.Infinite );
        }
        #endregion

        #region Timer Methods

        /// <summary>
        /// Arms one countdown of TimeoutPeriod ms and throws InvalidOperationException if already
        /// running. After a timeout or StopTimer, the same instance can be started again.
        /// </summary>
        public void StartTimer()
        {
            if ( LogIsDebugEnabled )
            {
                Log.DebugFormat( "Starting timer" );
            }
            if ( !_hasStarted )
            {
                // An infinite period makes the timer fire once rather than repeatedly.
                _timer.Change( this.TimeoutPeriod, Timeout.Infinite );
                _hasStarted = true;
            }
            else
            {
                throw new InvalidOperationException( "The timer is already started" );
            }
        }

        /// <summary>
        /// Runs on a pool thread. The flag is cleared before handlers run, so a handler may call
        /// StartTimer again without getting the already-started exception.
        /// </summary>
        private void OnTimedOut( object state )
        {
            if ( LogIsDebugEnabled )
            {
                Log.Debug( "Timed Out" );
            }

            _hasStarted = false;

            TimedOutEvent.Fire( this, EventArgs.Empty );
        }

        #endregion

        #region Public Methods

        /// <summary>
        /// Disarms the timer and clears the flag without throwing, even if the timer was never
        /// started.
        /// </summary>
        public void StopTimer()
        {
            if ( LogIsDebugEnabled )
            {
                Log.Debug( "Stopping timer" );
            }

            _timer.Change( Timeout.Infinite, Timeout.Infinite );
            _hasStarted = false;
        }

        /// <summary>
        /// Unlike StartTimer, restarts the full countdown whether or not it is running and never
        /// throws for a running timer.
        /// </summary>
        public void ResetTimer()
        {
            if ( LogIsDebugEnabled )
            {
                Log.Debug( "Resetting timer" );
            }
            _timer.Change( this.TimeoutPeriod, Timeout.Infinite );
            _hasStarted = true;
        }

        #endregion

        #region Overrides of Object

        /// <summary>
        /// Returns only the period, for example "2000", not the longer Name.
        /// </summary>
        public override string ToString()
        {
            return TimeoutPeriod.ToString();
        }

        #endregion

        #region Implementation of IDisposable

        /// <summary>
        /// Suppresses finalization after releasing the timer, following the standard dispose
        /// pattern.
        /// </summary>
        public void Dispose()
        {
            this.Dispose( true );
            GC.SuppressFinalize( this );
        }

        #region Properties

        protected bool Disposed
        {
            get;
            private set;
        }

        #endregion

        #region Methods

        /// <summary>
        /// The Disposed guard makes repeated calls do nothing. The timer is released only when
        /// disposing is true.
        /// </summary>
        protected virtual void Dispose( bool disposing )
        {
            if ( !Disposed )
            {
                if ( disposing && this._timer != null )
                {
                    this._timer.Dispose();
                    this._timer = null;
                }
                Disposed = true;
            }
        }

        #endregion

        #endregion
    }
}
