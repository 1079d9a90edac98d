/*
 * Base for the transport layers: a subclass supplies Send, BaudRate and StartReceive and wires its
 * transport's events to the two handlers here. OnDataReceived turns each packet's first two bytes
 * into a 16-bit word and raises WordReceived so a subscriber can decode the header. It then writes
 * the subscriber's packet size and more-packets answer back onto the transport's args.
 * OnPacketReceived passes each finished packet upward as a DataPacket. WordReceivedEventLock
 * serialises both subscription to and dispatch of WordReceived.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Garteno.Protocols.Layering;
using Garteno.Protocols.PacketStructure;
using Garteno.Protocols.UpgradeApplication.Layers;
using Garteno.Protocols.UpgradeApplication.Packets.Fields;
using Garteno.Utilities;
using log4net;

namespace Garteno.Protocols.UpgradeApplication.Serial
{
    public abstract class UpgradeApplicationLowerLayer
        : Layer<DataPacket>, IUpgradeApplicationLowerLayer
    {
        private ILog _log;

        public abstract BaudRate BaudRate { get; set; }
        public abstract void StartReceive(Int32 packetTimeout);
        public abstract override void Send(DataPacket packet);

        private Object WordReceivedEventLock { get; set; }
        private event EventHandler<WordReceivedEventArgs> WordReceivedEvent;
        public virtual event EventHandler<WordReceivedEventArgs> WordReceived
        {
            add
            {
                DoDisposeCheck();
                lock (WordReceivedEventLock)
                {
                    WordReceivedEvent += value;
                }
            }

            remove
            {
                DoDisposeCheck();
                lock (WordReceivedEventLock)
                {
                    WordReceivedEvent -= value;
                }
            }
        }

        protected UpgradeApplicationLowerLayer()
            : base()
        {
            WordReceivedEventLock = new Object();
        }

        protected UpgradeApplicationLowerLayer(ILog log)
            : this()
        {
            _log = log;
        }

        protected void OnPacketReceived(Object sender, DataEventArgs args)
        {
            // The bytes are copied into a new array for the DataPacket.
            RaisePacketReceviedEvent(new DataPacket(args.Data.ToArray()));
        }

        protected void OnDataReceived(Object sender,
                                    DataEventArgs e)
        {
            DoDisposeCheck();
            // Log is null when the parameterless constructor was used or after Dispose, so it is
            // checked first.
            if (Log != null && Log.IsDebugEnabled)
            {
                Log.DebugFormat("{0}: Received DataReceived event with data 0x{1}", ToString(), String.Concat(e.Data.Select(d => d.ToString("X2")).ToArray()));
                Log.DebugFormat("{0}: Wait on WordReceivedEventLock to process the received data", ToString());
            }
            List<Byte> data;
            WordReceivedEventArgs args;
            lock (WordReceivedEventLock)
            {
                
                if (e.Data != null)
                {
                    data = new List<Byte>(e.Data);
					// Big-endian: bytes 0x01 and 0x0A make the word 0x010A, which is 266; at least
					// two bytes are needed.
					args = new WordReceivedEventArgs((UInt16)((data[0] << 8) | data[1]));
                    WordReceivedEvent.Fire(this, args);
                    // These writes reach the transport because it reads the same args object after
                    // the event returns, and uses them to size the rest of the packet.
                    e.PacketSize = args.PacketSize;
                    e.ExpectingMorePackets = args.ExpectingAnotherPacket;
                }
            }
        }

        #region Overrides of Layer<DataPacket>

        protected override ILog Log
        {
            get { return _log; }
        }

        protected void DoDisposeCheck()
        {
            if (Disposed)
            {
                throw new ObjectDisposedException(ToString());
            }
        }

        protected override void Dispose(Boolean disposing)
        {
            if (!Disposed)
            {
                _log = null;
                WordReceivedEvent = null;
                WordReceivedEventLock = null;
                base.Dispose(disposing);
            }
        }

        #endregion
    }
}
