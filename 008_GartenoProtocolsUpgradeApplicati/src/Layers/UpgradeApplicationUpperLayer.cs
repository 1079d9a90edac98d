/*
 * Translates between upgrade-application packets and raw data packets for the layer beneath it.
 * When the lower layer reports a word, OnWordReceived answers through the event args with how many
 * bytes to read and whether more packets follow. Incoming data becomes a typed packet, or an
 * UnknownPacket when no type matches. Outgoing packets become their byte array. Sends and
 * baud-rate changes share one lock.
 */
using log4net;
using Garteno.Protocols.Layering;
using Garteno.Protocols.PacketStructure;
using Garteno.Protocols.UpgradeApplication.Packets;
using Garteno.Protocols.UpgradeApplication.Packets.Fields;
using Garteno.Protocols.UpgradeApplication.Packets.Responses;

namespace Garteno.Protocols.UpgradeApplication.Layers
	{
	public class UpgradeApplicationUpperLayer : UpperLayer<UpgradeApplicationPacket , DataPacket> , IUpgradeApplicationUpperLayer
		{
		/// <summary>
		/// Shared by Send and the BaudRate setter, so the rate cannot change while a send is in
		/// progress.
		/// </summary>
		private readonly object ReadWriteLock = new object();

		private ILog _log;
		protected IUpgradeApplicationLowerLayer UpgradeApplicationLowerLayer
			{
			get;
			set;
			}

        /// <summary>
        /// Serializes OnWordReceived, so concurrent word events fill their args one at a time.
        /// </summary>
        object WordReceivedEventLock
            {
            get;
            set;
            }


		#region Constructor
		/// <summary>
		/// Initialise a new instance of <see cref="UpgradeApplicationUpperLayer"/>.
		/// </summary>
		/// <param name="log">The log for logging.</param>
		/// <param name="lowerLayer">The layer for lower level communication.</param>
		public UpgradeApplicationUpperLayer( ILog log , IUpgradeApplicationLowerLayer lowerLayer ) : base( lowerLayer )
			{
			this.UpgradeApplicationLowerLayer = lowerLayer;
			this.UpgradeApplicationLowerLayer.WordReceived += this.OnWordReceived;

			this._log = log;

            this.WordReceivedEventLock = new object();
			}
		#endregion

		#region Methods

		#region Event Handling

		/// <summary>
		/// Replies through the args. A recognized header gets its byte count as PacketSize and
		/// ExpectingAnotherPacket true, except a RadioReady header, which gets false. An
		/// unrecognized word gets size 0 and false.
		/// </summary>
		private void OnWordReceived( object sender , WordReceivedEventArgs e )
			{
			DoDisposeCheck();
            if( this.Log.IsDebugEnabled )
                {
                // "X2" pads to at least two hex digits; ushort values above 0xFF print up to four.
                Log.DebugFormat( "{0}: Received a WordReceived event with word 0x{1}", this.ToString(), e.Word.ToString( "X2" ) );
                this.Log.DebugFormat( "{0}: Waiting on WordReceivedEventLock to process the received word", this.ToString() );
                }
			lock( this.WordReceivedEventLock )
				{
				uint size;
				if( UpgradeApplicationPacketFactory.TryGetByteCount( e.Word , out size ) )
					{
					e.ExpectingAnotherPacket = true;
					if( PacketType.GetPacketType( e.Word ).PacketId == ResponseType.RadioReady.PacketId )
						{
						e.ExpectingAnotherPacket = false;
						}
                    if (this.Log.IsDebugEnabled)
                        {
                        this.Log.DebugFormat( "{0}: The received word 0x{1} is a packet header defining a packet of size {2} bytes", this.ToString(), e.Word.ToString( "X2" ), size );
                        this.Log.DebugFormat( "{0}: Reading {1} bytes from the lower layer", this.ToString(), size );
                        }
					e.PacketSize = size;
					}
				else
					{
					e.PacketSize = 0;
					e.ExpectingAnotherPacket = false;
					}
				}
			}
		#endregion


		public BaudRate BaudRate
			{
			get
				{
				DoDisposeCheck();
				return UpgradeApplicationLowerLayer.BaudRate;
				}
			set
				{
				DoDisposeCheck();
				lock( ReadWriteLock )
					{
					UpgradeApplicationLowerLayer.BaudRate = value;
					}
				}
			}
		/// <summary>
		/// Prevent the Lower Layer from sending more packets of the specified type
		/// until another packet starts a new Read()
		/// </summary>
		public void StartReceive( int packetTimeout )
			{
			DoDisposeCheck();
			UpgradeApplicationLowerLayer.StartReceive( packetTimeout );
			}

		/// <summary>
		/// Data that no packet type matches is wrapped in UnknownPacket rather than dropped or
		/// thrown, so the layer above always receives a packet.
		/// </summary>
		protected override UpgradeApplicationPacket ProcessIncomingPacket( DataPacket received )
			{
			DoDisposeCheck();
            if (this.Log.IsDebugEnabled)
                {
                this.Log.DebugFormat( "{0}: Received a PacketHandler event from the lower layer", this.ToString() );
                }
			UpgradeApplicationPacket packet;
			if( UpgradeApplicationPacketFactory.TryCreatePacket( received , out packet ) )
				{
				// The created packet parses its fields from the start of the received data.
				packet.Read( received.Data , 0 );
				}
			else
				{
                if (this.Log.IsDebugEnabled)
                    {
                    this.Log.DebugFormat( "{0}: Could not create an upgrade application protocol packet", this.ToString() );
                    }
				packet = new UnknownPacket( received );
				}
			return packet;
			}

		protected override DataPacket ProcessOutgoingPacket( UpgradeApplicationPacket sending )
			{
			DoDisposeCheck();
			// The outgoing bytes are exactly what the packet's ToArray returns.
			return new DataPacket( sending.ToArray() );
			}

		#region Overrides of Layer<UpgradeApplicationPacket>

		protected override ILog Log
			{
			get
				{
				return this._log;
				}
			}
		public override void Send( UpgradeApplicationPacket packet )
			{
			DoDisposeCheck();
			lock( this.ReadWriteLock )
				{
				base.Send( packet );
				}
			}
		#endregion
		private void DoDisposeCheck()
			{
			if( this.Disposed )
				{
				throw new System.ObjectDisposedException( this.ToString() );
				}
			}
		#region IDisposable Members

		/// <summary>
		/// The word handler is removed before base disposal, so no word events reach this object
		/// while it is torn down. The Disposed guard makes repeat calls do nothing.
		/// </summary>
		protected override void Dispose( bool disposing )
			{
			if( !this.Disposed )
				{
				this.UpgradeApplicationLowerLayer.WordReceived -= this.OnWordReceived;
				base.Dispose( disposing );

				this._log = null;
				this.UpgradeApplicationLowerLayer = null;
                this.WordReceivedEventLock = null;
				}
			}
		#endregion
		#endregion
		}
	}
