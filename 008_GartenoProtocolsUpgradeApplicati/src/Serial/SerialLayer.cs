/*
 * Adapts an IDisposableSerialWorker to the lower-layer interface by forwarding Send, Open, Close,
 * StartReceive and the baud rate to it. The worker's DataReceived header events go to the base
 * OnDataReceived, and its PacketComplete events go to OnPacketReceived, which turns them into
 * DataPackets. Only the constructor taking a worker sets SerialWorker, and the other members use
 * it. Sends and baud-rate changes are serialised on ReadWriteLock.
 */
using System;
using Garteno.Protocols.UpgradeApplication.Packets.Fields;
using Garteno.Utilities;
using log4net;

namespace Garteno.Protocols.UpgradeApplication.Serial
{
    public class SerialLayer
        : UpgradeApplicationLowerLayer
    {
        protected IDisposableSerialWorker SerialWorker { get; set; }
        private readonly Object ReadWriteLock = new Object(); // Do not use "this" - just plain wrong in the real world

        public SerialLayer(ILog log)
            : base(log)
        {
            DoDisposeCheck();
            Disposing = false;
        }

        public SerialLayer(ILog log, IDisposableSerialWorker serialWorker)
            : this(log)
        {
            DoDisposeCheck();

            SerialWorker = serialWorker;
            // DataReceived must be handled for the receive loop to learn each packet's size, since
            // the base handler writes PacketSize and ExpectingMorePackets back onto the worker's
            // args.
            SerialWorker.DataReceived += OnDataReceived;
            SerialWorker.PacketComplete += OnPacketReceived;
        }

        public override void Send(Protocols.PacketStructure.DataPacket packet)
        {
            DoDisposeCheck();
            lock (ReadWriteLock)
            {
                SerialWorker.Send(packet.Data);
            }
        }

        public override void Open()
        {
            DoDisposeCheck();
            base.Open();
            SerialWorker.Open();
        }

        public override void Close()
        {
            DoDisposeCheck();
            base.Close();
            SerialWorker.Close();
        }

        public override BaudRate BaudRate
        {
            get
            {
                DoDisposeCheck();
                // Converts the worker's integer rate back into a BaudRate field with
                // LookupBySerialPortValue.
                return UpgradeApplication.Packets.Fields.BaudRate.LookupBySerialPortValue(SerialWorker.BaudRate);
            }

            set
            {
                DoDisposeCheck();
                lock (ReadWriteLock)
                {
                    SerialWorker.BaudRate = value.ForSerialPort;
                }
            }
        }

        public override void StartReceive(Int32 packetTimeout)
        {
            DoDisposeCheck();
            SerialWorker.StartReceive(packetTimeout);
        }

        protected Boolean Disposing { get; set; }
        protected override void Dispose(bool disposing)
        {
            if (!Disposed)
            {
                SerialWorker.DataReceived -= OnDataReceived;
                // Need to close the underlying serial port first, else 
                // we can get deadlocks while disposing on multiple threads
                SerialWorker.Close();
                // On the finalizer path the worker is only closed; it is disposed only when
                // disposing is true.
                if (disposing)
                {
                    Disposing = true;
                    SerialWorker.Dispose();
                }

                SerialWorker = null;
                base.Dispose(disposing);
            }
        }
    }
}
