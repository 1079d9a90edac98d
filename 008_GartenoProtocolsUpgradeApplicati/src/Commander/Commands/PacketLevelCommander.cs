using Garteno.Utilities;

namespace Garteno.Protocols.UpgradeApplication.Commander.Commands
{
    using System;
    using System.Linq;
    using System.Threading;

    using log4net;

    using Garteno.Protocols.Layering;
    using Garteno.Protocols.UpgradeApplication.Packets;
    using Garteno.Protocols.UpgradeApplication.Packets.Messages;
    using Garteno.Protocols.UpgradeApplication.Packets.Responses;
    using Garteno.Protocols.UpgradeApplication.Properties;
    using Garteno.Threading;

    /// <summary>
    /// Base class just for any commander that is not just sending a simple packet (one response to one command)
    /// </summary>
    public abstract class PacketLevelCommander : IPacketLevelCommander
    {
        /// <summary>
        /// Internal singleton instance of a logger.
        /// This is static and readonly so can be accessed from any class that inherits from this class.
        /// </summary>
        protected static readonly ILog Log = LogManager.GetLogger( typeof(PacketLevelCommander) );

        /// <summary>
        /// Internal flag that reports if the logger is in debug mode.
        /// This is used to only write to the log file if debug mode is on.
        /// This is static and readonly so can be accessed from any class that inherits from this class.
        /// </summary>
        protected static readonly bool LogIsDebugEnabled = Log.IsDebugEnabled;

        /// <summary>
        /// Internal flag that reports if the logger is in error mode.
        /// This is used to only write to the log file if error mode is on.
        /// This is static and readonly so can be accessed from any class that inherits from this class.
        /// </summary>
        protected static readonly bool LogIsErrorEnabled = Log.IsErrorEnabled;

        /// <summary>
        /// Internal flag that reports if the logger is in info mode.
        /// This is used to only write to the log file if info mode is on.
        /// This is static and readonly so can be accessed from any class that inherits from this class.
        /// </summary>
        protected static readonly bool LogIsInfoEnabled = Log.IsInfoEnabled;

        /// <summary>
        /// an object which can be used as a GC root if you need to lock the object to synchronize access 
        /// to an event handler or field.
        /// </summary>
        protected object EventLock { get; set; }

        /// <summary>
        /// Gets or sets the unexpected packet event.
        /// </summary>
        /// <value>The unexpected packet event.</value>
        protected EventHandler<PacketReceivedEventArgs<UpgradeApplicationPacket>> UnexpectedPacketEvent { get; set; }

        /// <summary>
        /// Private management of the command not recognised event.
        /// </summary>
        protected EventHandler<EventArgs> CommandNotRecognisedEvent{ get; set; }

        private EventHandler<EventArgs> DataLengthIncorrectEvent { get; set; }

        private EventHandler<EventArgs> InterCharacterTimeoutEvent { get; set; }

        private EventHandler<EventArgs> NetworkTimeoutEvent { get; set; }

        private EventHandler<EventArgs> SupplyVoltageErrorEvent { get; set; }

        private EventHandler<EventArgs> ChecksumInvalidEvent { get; set; }

        /// <summary>
        /// Report progress status
        /// </summary>
        /// <param name="task">Description of the task in progress</param>
        /// <param name="percentage">Percentage of task completed</param>
        protected void ReportProgress( string task, int percentage )
        {
            EventFiringProxy.Fire( WorkDoneEvent, this, new WorkDoneEventArgs( task, percentage ) );
        }

        /// <summary>
        /// Communications with the radio are handled using a transactor.
        /// </summary>
        protected ITransactor Transactor { get; private set; }

        /// <summary>
        /// Exists for raising the WorkDone event without performing thread synchronisation.
        /// </summary>
        private EventHandler<WorkDoneEventArgs> WorkDoneEvent { get; set; }

        /// <summary>
        /// Gets or sets a value indicating whether this instance is timed out.
        /// </summary>
        /// <value>
        ///     <c>true</c> if this instance is timed out; otherwise, <c>false</c>.
        /// </value>
        protected bool IsTimedOut { get; set; }

        /// <summary>
        /// Occurs when a packet is received that was not expected.
        /// </summary>
        public event EventHandler<PacketReceivedEventArgs<UpgradeApplicationPacket>> UnexpectedPacket
        {
            add
            {
                lock (EventLock)
                {
                    this.UnexpectedPacketEvent += value;
                }
            }
            remove
            {
                lock (EventLock)
                {
                    this.UnexpectedPacketEvent -= value;
                }
            }
        }

        /// <summary>
        /// Occurs when [command not recognised].
        /// </summary>
        public event EventHandler<EventArgs> CommandNotRecognised
        {
            add
            {
                lock ( EventLock )
                {
                    this.CommandNotRecognisedEvent += value;
                }
            }
            remove
            {
                lock ( EventLock )
                {
                    this.CommandNotRecognisedEvent -= value;
                }
            }
        }

        /// <summary>
        /// Occurs when [data length incorrect].
        /// </summary>
        public virtual event EventHandler<EventArgs> DataLengthIncorrect
        {
            add
            {
                lock ( EventLock )
                {
                    DataLengthIncorrectEvent += value;
                }
            }
            remove
            {
                lock ( EventLock )
                {
                    DataLengthIncorrectEvent -= value;
                }
            }
        }

        /// <summary>
        /// Occurs when [inter character timeout].
        /// </summary>
        public event EventHandler<EventArgs> InterCharacterTimeout
        {
            add
            {
                lock ( EventLock )
                {
                    this.InterCharacterTimeoutEvent += value;
                }
            }
            remove
            {
                lock ( EventLock )
                {
                    this.InterCharacterTimeoutEvent -= value;
                }
            }
        }

        /// <summary>
        /// Occurs when [network timeout].
        /// </summary>
        public event EventHandler<EventArgs> NetworkTimeout
        {
            add
            {
                lock ( EventLock )
                {
                    this.NetworkTimeoutEvent += value;
                }
            }
            remove
            {
                lock ( EventLock )
                {
                    this.NetworkTimeoutEvent -= value;
                }
            }
        }

        /// <summary>
        /// Occurs when [supply voltage error].
        /// </summary>
        public event EventHandler<EventArgs> SupplyVoltageError
        {
            add
            {
                lock ( EventLock )
                {
                    this.SupplyVoltageErrorEvent += value;
                }
            }
            remove
            {
                lock ( EventLock )
                {
                    this.SupplyVoltageErrorEvent -= value;
                }
            }
        }

        /// <summary>
        /// Occurs when [checksum invalid].
        /// </summary>
        public event EventHandler<EventArgs> ChecksumInvalid
        {
            add
            {
                lock ( EventLock )
                {
                    this.ChecksumInvalidEvent += value;
                }
            }
            remove
            {
                lock ( EventLock )
                {
                    this.ChecksumInvalidEvent -= value;
                }
            }
        }

        /// <summary>
        /// Occurs when [work finished].
        /// </summary>
        public event EventHandler<WorkDoneEventArgs> WorkDone
        {
            add
            {
                lock ( EventLock )
                {
                    WorkDoneEvent += value;
                }
            }
            remove
            {
                lock ( EventLock )
                {
                    WorkDoneEvent -= value;
                }
            }
        }

        /// <summary>
        /// Returns whether we have received/processed all replies to/from the command written to the radio.
        /// </summary>
        private readonly ManualResetEvent _haveProcessedReplies = new ManualResetEvent( false );

        /// <summary>
        /// Returns whether we have received/processed all replies to/from the command written to the radio.
        /// </summary>
        protected ManualResetEvent HaveProcessedReplies
        {
            get
            {
                return _haveProcessedReplies;
            }
        }

        /// <summary>
        /// Gets the maxiumum byte count per packet.
        /// </summary>
        /// <returns>The maximum number of bytes per packet from the radio.</returns>
        protected int MaxiumByteCountPerPacket
        {
            get
            {
                return 510;
            }
        }

        /// <summary>
        /// Initializes the commander.
        /// </summary>
        /// <param name="transactor">Transactor which will be our communication medium to the radio.  Provides 
        /// thread synchronisation for transmitting/receiving data.</param>
        protected PacketLevelCommander( ILog log, ITransactor transactor )
        {
            this.Transactor = transactor;
            this.EventLock = new object();
        }

        /// <summary>
        /// Default constructor.
        /// </summary>
        protected PacketLevelCommander()
        {
            this.EventLock = new object();
        }

        /// <summary>
        /// When overridden in a derived class, processes the reply packet.
        /// </summary>
        /// <param name="replyPacket">The reply packet.</param>
        /// <returns>
        ///     <c>true</c> if this instance was able to process the reply packet; otherwise, <c>false</c>.
        /// </returns>
        /// <exception cref="UnknownPacketException">If there was an unknown reply packet.</exception>
        protected abstract bool ProcessReplyPacket( UpgradeApplicationPacket replyPacket );

        /// <summary>
        /// Called when [packet received].
        /// </summary>
        /// <param name="replyPacket">The reply packet.</param>
        /// <exception cref="UnknownPacketException">If there was an unknown reply packet.</exception>
        protected virtual void OnPacketReceived( UpgradeApplicationPacket replyPacket )
        {
            if ( replyPacket != null )
            {
                if ( LogIsInfoEnabled )
                {
                    Log.InfoFormat( "OnPacketReceived - {1}: Received packet '{0}'", replyPacket.Name, GetType().Name );
                }

                if ( replyPacket.PacketId.Equals( ResponseType.RadioReady ) )
                {
                    //signal so that send is released                     
                    this.HaveProcessedReplies.Set();

                    if ( LogIsInfoEnabled )
                    {
                        Log.Info( "OnPacketReceived: Have processed replies" );
                    }
                }
                else if ( replyPacket.PacketId.Equals( ResponseType.CommandNotRecognised ) )
                {
                    EventFiringProxy.Fire( this.CommandNotRecognisedEvent, this, EventArgs.Empty );
                }
                else if ( replyPacket.PacketId.Equals( ResponseType.DataLengthIncorrect ) )
                {
                    EventFiringProxy.Fire( this.DataLengthIncorrectEvent, this, EventArgs.Empty );
                }
                else if ( replyPacket.PacketId.Equals( ResponseType.IntercharTimeout ) )
                {
                    EventFiringProxy.Fire( this.InterCharacterTimeoutEvent, this, EventArgs.Empty );
                }
                else if ( replyPacket.PacketId.Equals( ResponseType.NetworkTimeoutError ) )
                {
                    EventFiringProxy.Fire( this.NetworkTimeoutEvent, this, EventArgs.Empty );
                }
                else if ( replyPacket.PacketId.Equals( ResponseType.SupplyVoltageError ) )
                {
                    EventFiringProxy.Fire( this.SupplyVoltageErrorEvent, this, EventArgs.Empty );
                }
                else if ( replyPacket.PacketId.Equals( ResponseType.ChecksumInvalid ) )
                {
                    EventFiringProxy.Fire( this.ChecksumInvalidEvent, this, EventArgs.Empty );
                }
                else if ( replyPacket is UnknownPacket )
                {
                    throw new UnknownPacketException();
                }
                else if ( !ProcessReplyPacket( replyPacket ) )
                {
                    EventFiringProxy.Fire( this.UnexpectedPacketEvent, this, new PacketReceivedEventArgs<UpgradeApplicationPacket>( ( ILayer<UpgradeApplicationPacket> )this.Transactor.UpgradeApplicationLayer, replyPacket ) );
                }
            }
        }

        /// <summary>
        /// Creates the async protocal to send the command in a blocking (or non-blocking if wanted) manner.
        /// </summary>
        /// <param name="packet">The packet to send.</param>
        /// <param name="timer">The timer.</param>
        /// <returns>The asynchronous protocol to send the packet.</returns>
        protected IAsyncResult BeginTrySendCommand( DataBearingPacket packet, IPacketTimer timer )
        {
            SendCommandAsyncState state = new SendCommandAsyncState( packet, timer );

            // Kick off the blocking call to another thread.
            ThreadPool.QueueUserWorkItem( new WaitCallback( this.TrySendCommand ), state );

            return state.AsyncResult;
        }

        /// <summary>
        /// Execute when the TrySendCommand is completed.
        /// This must be called inside a <code>finally</code> so that all paths are still called.
        /// </summary>
        /// <param name="result">The result.</param>
        /// <returns>Returns the value of whether the command was sent or not.</returns>
        protected bool EndTrySendCommand( IAsyncResult result )
        {
            bool wasCommandSent = false;

            SimpleAsyncResult<bool> asyncResult = result as SimpleAsyncResult<bool>;
            if ( asyncResult != null )
            {
                wasCommandSent = asyncResult.FinishCall();
            }

            return wasCommandSent;
        }

        private void TrySendCommand( Object state )
        {
            // Grab the protocol object and call the TrySendCommand.
            SendCommandAsyncState asyncState = state as SendCommandAsyncState;
            if ( asyncState != null )
            {
                try
                {
                    // Attempt to send the command, and notify of the result.
                    asyncState.Result = this.SendCommand( asyncState.Packet, asyncState.PacketTimer );
                }
                catch ( Exception ex )
                {
                    asyncState.Exception = ex;
                }
                finally
                {
                    asyncState.Completed();
                }
            }
        }

        /// <summary>
        /// Sends a command to the radio and waits for an acknowledgement of the command.
        /// </summary>
        /// <param name="commandPacket">The command packet.</param>
        /// <param name="timer">The timer.</param>
        /// <returned>True if command sent succesfully, otherwise, false.</returned>
        protected virtual bool SendCommand( DataBearingPacket commandPacket, IPacketTimer timer )
        {
            //Link the timeout event with the transactor's timeout event.
            this.Transactor.TimedOut += this.OnTimedOut;
            IsTimedOut = false;

            try
            {
                //Send the packet and wait for reply.
                this.Transactor.SendAndWaitOnPacket( commandPacket, packet => timer, ResponseType.RadioReady, packet => OnPacketReceived( packet ) );
            }
            finally
            {
                this.Transactor.TimedOut -= this.OnTimedOut;
            }
            return !IsTimedOut;
        }

        /// <summary>
        /// Sends a command to the radio and does not wait for an acknowledgement of the command.
        /// </summary>
        /// <param name="commandPacket">The command packet.</param>
        protected virtual void SendCommand( DataBearingPacket commandPacket )
        {
            this.Transactor.Send( commandPacket );
        }

        /// <summary>
        /// Called when [timed out].
        /// </summary>
        /// <param name="sender">The sender.</param>
        /// <param name="e">The <see cref="EventArgs" /> instance containing the event data.</param>
        protected void OnTimedOut( object sender, EventArgs e )
        {
            this.IsTimedOut = true;
            this.Transactor.StopWaiting();
        }
    }
}
