/*
 * Runs a serial port through ISerialWrapper and splits the incoming byte stream into packets.
 * StartReceive queues a thread-pool loop that reads a 2-byte header and raises DataReceived so a
 * subscriber can report the packet's size and whether another packet follows. The loop then reads
 * the rest of the packet and raises PacketComplete with a copy of it. It repeats while the header
 * handler says more packets follow, and ends on a header timeout, an oversize packet, or a close.
 * SerialWrapperLock is held for each whole packet read, so Send, baud-rate changes, Close and
 * Dispose wait until that packet finishes or the reader sees the Closing or Disposing flag.
 */
using System;
using System.IO;
using System.Linq;
using System.Threading;
using Garteno.Utilities;
using Garteno.Utilities.IO.Serial;
using log4net;

namespace Garteno.Protocols.UpgradeApplication.Serial
{
    public class SerialWorker
        : IDisposableSerialWorker
    {
        /// <summary>
        /// Volatile because the receive thread reads it while Close on another thread clears it.
        /// </summary>
        private volatile Boolean _isPortOpen;
        protected Int32 SerialPortReadTimeout { get; set; }
        /// <summary>
        /// Read timeout the wrapper had before Open replaced it; Close puts it back unless it is
        /// still zero.
        /// </summary>
        private Int32 OldSerialPortReadTimeout { get; set; }
        /// <summary>
        /// Read timeout that Open applies; it sets how often ReadByte wakes up to check the closing
        /// flags.
        /// </summary>
        public static readonly Int32 DefaultSerialPortReadTimeout = 500;
        /// <summary>
        /// One buffer is reused for every packet, so the largest accepted packet is 512 bytes.
        /// </summary>
        private Byte[] _readBuffer = new byte[512];
        private volatile Boolean _disposed;
        private volatile Boolean _disposing;

        public SerialWorker(ILog log, ISerialWrapper serialWrapper)
        {
            Guard.ArgumentNotNull(log, "log");
            Guard.ArgumentNotNull(serialWrapper, "serialWrapper");
            SerialWrapper = serialWrapper;
            SerialWrapperLock = new Object();
            EventLock = new Object();
            SerialPortReadTimeout = DefaultSerialPortReadTimeout;
            Disposing = false;
            IsPortOpen = false;
        }

        public void Open()
        {
            DoDisposeCheck();
            // Cleared so a receive loop started after reopening is not stopped at once by an
            // earlier Close.
            Closing = false;
            lock (SerialWrapperLock)
            {
                OldSerialPortReadTimeout = SerialWrapper.ReadTimeout;
                SerialWrapper.ReadTimeout = SerialPortReadTimeout;
                SerialWrapper.Open();
            }

            IsPortOpen = true;
        }

        private Boolean Closing { get; set; }
        public void Close()
        {
            DoDisposeCheck();
            // Set before taking the lock: the receive thread may hold SerialWrapperLock while
            // retrying timed-out reads, and it only lets go once it sees this flag, at worst after
            // one read timeout.
            Closing = true;
            lock (SerialWrapperLock)
            {
                // Zero means no timeout was saved, for example when Open never ran, so the
                // wrapper's current value is kept.
                if (OldSerialPortReadTimeout != default(Int32))
                {
                    SerialWrapper.ReadTimeout = OldSerialPortReadTimeout;    
                }
                
                SerialWrapper.Close();
            }

            IsPortOpen = false;
        }

        public Int32 BaudRate
        {
            get
            {
                DoDisposeCheck();
                return SerialWrapper.BaudRate;
            }

            set
            {
                DoDisposeCheck();
                lock (SerialWrapperLock)
                {
                    SerialWrapper.BaudRate = value;
                }
            }
        }

        protected event EventHandler<DataEventArgs> DataReceivedEvent;
        public event EventHandler<DataEventArgs> DataReceived
        {
            add
            {
                DoDisposeCheck();
                lock (EventLock)
                {
                    DataReceivedEvent += value;
                }
            }

            remove
            {
                DoDisposeCheck();
                lock (EventLock)
                {
                    DataReceivedEvent -= value;
                }
            }
        }

        private void RaiseDataReceivedEvent(Byte[] data, DataEventArgs args)
        {
            DataReceivedEvent.Fire(this, args);
            // The debug text shows the first two bytes as one big-endian word: bytes 0x12 and 0x34
            // log as 1234.
            if (LogIsDebugEnabled)
            {
                Log.DebugFormat("{0}: Raised a DataReceived event with the data 0x{1}", ToString(), ((UInt16)((data[0] << 8) | data[1])).ToString("X2"));
            }
        }

        public void Send(Byte[] data)
        {
            DoDisposeCheck();
            // Waits for any packet read in progress, since the receive loop holds the same lock.
            lock (SerialWrapperLock)
            {
                SerialWrapper.Write(data, 0, data.Length);
            }

            if (LogIsDebugEnabled)
            {
                Log.DebugFormat("{0}: Sent data via SerialWrapper: 0x{1}", ToString(), String.Concat(data.Select(d => d.ToString("X2")).ToArray()));
            }
        }

        public void StartReceive(Int32 packetTimeout)
        {
            DoDisposeCheck();
            // Returns at once; any exception from the loop is logged on the pool thread and ends
            // receiving, so the caller never sees it.
            ThreadPool.QueueUserWorkItem(_ =>
            {
                try
                {
                    Receive(packetTimeout);
                }
                catch (Exception ex)
                {
                    Log.Error(String.Format("{0}: Receive stopped by an unexpected error", ToString()), ex);
                }
            });
        }

        private void Receive(Int32 packetTimeout)
        {
            DoDisposeCheck();
            while (!ClosingOrDisposing && ProcessIncomingPacket(packetTimeout)) { ; }
        }

        /// <summary>
        /// Returns the header handler's ExpectingMorePackets answer for a packet that was read, and
        /// false when the header times out, the packet is too big, the port closes or a close or
        /// dispose begins.
        /// </summary>
        private Boolean ProcessIncomingPacket(Int32 packetTimeout)
        {
            UInt32 fullPacketSize = 0;
            Boolean expectingMorePackets = false;
            lock(SerialWrapperLock)
            {
                try
                {
                    // At this point, we are on a new (thread-pool) thread
                    try
                    {
                        // Only the header read uses packetTimeout, so a silent port ends the
                        // message instead of waiting forever.
                        BlockingRead(_readBuffer, 0, 2, packetTimeout);
                    }
                    catch (TimeoutException)
                    {
                        // Timeout waiting for the first 2 bytes - either the packets have stopped coming (end of message) or
                        // this is the first read and no response is available due to a previous sent error
                        return false;
                    }
                    if (ClosingOrDisposing) return false;
                    // We have the first 2 bytes of a packet - RaiseFreeData consumers to check the packet header now
                    fullPacketSize = (UInt32)2;
                    // The args wrap the live buffer, not a copy, so handlers must read the header
                    // during the event.
                    DataEventArgs dataEventArgs = new DataEventArgs(_readBuffer);
                    RaiseDataReceivedEvent(_readBuffer, dataEventArgs);
                    // Ask the free data consumers if we're expecting more data for this packet
                    expectingMorePackets = dataEventArgs.ExpectingMorePackets;

                    // Check if we're expecting more packets from this packet's header data
                    var remainingBytes = (Int32)dataEventArgs.PacketSize - 2;
                    // PacketSize 600 gives 598 remaining bytes, more than the 510 free after the
                    // header, so it is rejected.
                    if (remainingBytes > _readBuffer.Length - 2)
                    {
                        // The reported packet size does not fit the receive buffer
                        Log.WarnFormat("{0}: Reported packet size {1} exceeds the receive buffer size {2}", ToString(), dataEventArgs.PacketSize, _readBuffer.Length);
                        return false;
                    }
                    if (remainingBytes > 0)
                    {
                        // There is no packet timeout here: ReadByte retries on each read timeout,
                        // so the body is awaited until it arrives or a close begins.
                        BlockingRead(_readBuffer, 2, remainingBytes);
                        if (ClosingOrDisposing) return false;
                        fullPacketSize += (UInt32)remainingBytes;
                    }
                }
                catch (IOException)
                {
                    // An IO error while closing or disposing is dropped; otherwise it reaches
                    // StartReceive's handler, which logs it and ends the loop.
                    if (!ClosingOrDisposing)
                    {
                        throw;
                    }
                }
            }

            if (!IsPortOpen) return false;
            if(!Disposing)
            { // Don't challenge the receivers with another close request.
                // Copied because the next packet overwrites _readBuffer.
                var packet = new Byte[fullPacketSize];
                Array.Copy(_readBuffer, packet, fullPacketSize);
                PacketCompleteEvent.Fire(this, new DataEventArgs(packet));
                
                if (LogIsDebugEnabled)
                {
                    var packetData = String.Empty;
                    foreach (var b in packet)
                    {
                        packetData += b.ToString("X2");
                    }
                    Log.DebugFormat("Read data: 0x{0}", packetData);
                }
            }
            return expectingMorePackets;
        }

        private event EventHandler<DataEventArgs> PacketCompleteEvent;
        public event EventHandler<DataEventArgs> PacketComplete
        {
            add
            {
                DoDisposeCheck();
                lock (EventLock)
                {
                    PacketCompleteEvent += value;
                }
            }

            remove
            {
                DoDisposeCheck();
                lock (EventLock)
                {
                    PacketCompleteEvent -= value;
                }
            }
        }

        /// <summary>
        /// Reads count bytes from offset through ReadByte; if a close begins it returns early,
        /// leaving the rest of the range unchanged.
        /// </summary>
        private void BlockingRead(Byte[] buffer, Int32 offset, Int32 count)
        {
            // Blocking thread
            for (Int32 counter = offset; counter < (count + offset); counter++)
			{
				buffer[counter] = ReadByte();
                if (ClosingOrDisposing) return;
			}
        }

        /// <summary>
        /// Swaps in packetTimeout for these reads and restores the previous timeout in finally, so
        /// a TimeoutException reaches the caller with the port's timeout intact.
        /// </summary>
        private void BlockingRead(Byte[] buffer, Int32 offset, Int32 count, Int32 packetTimeout)
        {
            Int32 lastProtocolTimeout = SerialWrapper.ReadTimeout;
            try
            {
                SerialWrapper.ReadTimeout = packetTimeout;
                for (Int32 counter = offset; counter < (count + offset); counter++)
                {
                    buffer[counter] = (Byte)SerialWrapper.ReadByte();
                    if (ClosingOrDisposing) return;
                }
            }
            finally
            {
                SerialWrapper.ReadTimeout = lastProtocolTimeout;
            }
        }

        /// <summary>
        /// Retries after each read timeout until a byte arrives; on closing or disposing it returns
        /// 0, which callers tell apart from data only by checking ClosingOrDisposing.
        /// </summary>
        private Byte ReadByte()
        {
            while (!ClosingOrDisposing)
            {
                try
                {
                    return (Byte)SerialWrapper.ReadByte();
                }
                catch (TimeoutException)
                {
                    if (ClosingOrDisposing) return default(Byte);
                }
            }

            return default(Byte);
        }

        private Boolean ClosingOrDisposing
        {
            get { return (Closing || Disposing); }
        }

        private Boolean IsPortOpen
        {
            get { return _isPortOpen; }
            set { _isPortOpen = value; }
        }

        private object SerialWrapperLock { get; set; }
        protected ISerialWrapper SerialWrapper { get; set; }
        private object EventLock { get; set; }

        #region Implementation of IDisposable

        private void DoDisposeCheck()
        {
            if (Disposed)
            {
                throw new ObjectDisposedException(ToString());
            }
        }

        public void Dispose()
        {
            // Set before Dispose(true) so the receive loop starts to exit before Close waits for
            // SerialWrapperLock.
            Disposing = true;
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        protected Boolean Disposed
        {
            get { return _disposed; }
            private set { _disposed = value; }
        }

        private Boolean Disposing
        {
            get { return _disposing; }
            set { _disposing = value; }
        }

        private static readonly ILog Log = LogManager.GetLogger(typeof (SerialWorker));
        /// <summary>
        /// Read once when the type is initialised, so later changes to the log level do not switch
        /// debug output here.
        /// </summary>
        private static readonly Boolean LogIsDebugEnabled = Log.IsDebugEnabled;

        protected virtual void Dispose(Boolean disposing)
        {
            if (!Disposed)
            {
                // Kill the thread first
                Disposing = true;
                // Close runs its own DoDisposeCheck, which passes because Disposed is still false
                // at this point.
                Close();
                /******************************************************************
                 * ONLY DISPOSE THE SERIALWRAPPER ON DISPOSE                      *
                 * In the case where this object is being "Closed" (not disposed) *
                 * we need to hold onto our instance of the serialwrapper         *
                 * otherwise the radio can crash.                                 *
                 ******************************************************************/
                if (disposing)
                {
                    lock (SerialWrapperLock)
                    {
                        SerialWrapper.Dispose();
                    }
                }
                DataReceivedEvent = null;
                EventLock = null;
                SerialWrapper = null;
                SerialWrapperLock = null;
                // From here on Open, Close, Send, StartReceive, BaudRate and event subscription
                // throw ObjectDisposedException, and a second Dispose does nothing.
                Disposed = true;
            }
        }

        #endregion
    }
}
