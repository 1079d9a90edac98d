/*
 * Simulates a serial port in memory. Write copies bytes to the paired instance in
 * ReceiveSerialWrapper, whose PutDataOnSerialPort appends them to its own byte queue and raises
 * DataReceived, all synchronously on the writing thread. ReadByte, Read, ReadTo and
 * DiscardInBuffer then consume that queue. IsOpen is fixed at true, and Open and Close only check
 * disposal. After Dispose the queue, handlers and lock are dropped, and the port operations throw
 * ObjectDisposedException.
 */
using System;
using System.Collections.Generic;
using System.IO.Ports;
using System.Linq;
using log4net;

namespace Garteno.Utilities.IO.Serial
{
    /// <summary>
    /// Provides a serial interface that does not talk to hardware. 
    /// This is useful for scenario testing, mocking, software only comms, etc.
    /// </summary>
    /// <remarks>
    /// To use this interface pair two TestSerialWrapper instances together 
    /// using the ReceiveSerialWrapper property like so:
    /// serialWrapper1.ReceiveSerialWrapper = serialWrapper2;
    /// serialWrapper2.ReceiveSerialWrapper = serialWrapper1;
    /// Then any write to one serial port object will be read on the other.
    /// </remarks>
    public class TestSerialWrapper : ISerialWrapper, IDisposable
    {
        /// <summary>
        /// Created on first use by the SerialQueue getter. After Dispose it is null, and the getter
        /// throws instead of recreating it.
        /// </summary>
        private Queue<byte> _serialQueue;
        private Queue<byte> SerialQueue
        {
            get
            {
                PerformDisposeCheck();

                if (_serialQueue == null)
                {
                    _serialQueue = new Queue<byte>();
                }
                return _serialQueue;
            }
        }

        private object _dataReceivedEventLock;
        private object DataReceivedEventLock
        {
            get
            {
                PerformDisposeCheck();

                if (_dataReceivedEventLock == null)
                {
                    _dataReceivedEventLock = new object();
                }
                return _dataReceivedEventLock;
            }
        }

        private EventHandler<EventArgs> DataReceivedEvent { get; set; }

        /// <summary>
        /// Must be set before Write is called, because writes go to this peer and not to this
        /// instance's own queue. A disposed peer makes Write throw ObjectDisposedException from its
        /// PutDataOnSerialPort.
        /// </summary>
        public TestSerialWrapper ReceiveSerialWrapper { get; set; }

        private ILog Log { get; set; }

        #region Constructors

        public TestSerialWrapper(ILog log)
        {
            Log = log;
        }

        #endregion Constructors

        #region Public Methods For Interacting With Attached SerialWrapper
        /// <summary>
        /// Puts data onto the sending serial port buffer to be read by
        /// the receiving serial port. Data read will cause an event to
        /// be raised.
        /// </summary>
        /// <param name="data">Data to place on the serial port to be read.</param>
        public void PutDataOnSerialPort(IEnumerable<byte> data)
        {
            PerformDisposeCheck();

            if (Log.IsDebugEnabled)
            {
                // Each byte becomes two upper-case hex digits, so bytes 0x0A and 0xFF are logged
                // as 0x0AFF.
                var blah = data.Select(b => b.ToString("X2"));
                Log.DebugFormat("Data arrived on serial port:\n\t0x{0}", string.Concat(blah.ToArray()));
            }

            foreach (var b in data)
            {
                SerialQueue.Enqueue(b);
            }

            // Raised once per call after all bytes are queued, so handlers see the whole chunk in
            // BytesToRead.
            RaiseDataReceivedEvent();
        }

        private void RaiseDataReceivedEvent()
        {
            PerformDisposeCheck();

            Log.DebugFormat("Raised a data received event from the serial port.");
            EventFiringProxy.Fire(DataReceivedEvent, this, EventArgs.Empty);
        }


        #endregion Public Methods

        #region ISerialWrapper

        public int BytesToRead
        {
            get
            {
                PerformDisposeCheck();

                return SerialQueue.Count;
            }
        }

        public int BytesToWrite
        {
            get
            {
                PerformDisposeCheck();

                // Always zero, because Write hands bytes to the peer immediately instead of
                // buffering them.
                return 0;
            }
        }

        public int BaudRate
        {
            get;
            set;
        }

        public bool IsOpen
        {
            get
            {
                PerformDisposeCheck();

                return true;
            }
        }

        public void Open()
        {
            PerformDisposeCheck();
        }

        public void Close()
        {
            PerformDisposeCheck();
        }

        public event EventHandler<EventArgs> DataReceived
        {
            add
            {
                PerformDisposeCheck();

                lock (DataReceivedEventLock)
                {
                    DataReceivedEvent += value;
                }
            }
            remove
            {
                PerformDisposeCheck();

                lock (DataReceivedEventLock)
                {
                    DataReceivedEvent -= value;
                }
            }
        }

        public int ReadByte()
        {
            PerformDisposeCheck();

            // Returns 0 to 255. On an empty queue, Dequeue throws InvalidOperationException rather
            // than returning -1.
            return SerialQueue.Dequeue();
        }

        public int Read(byte[] buffer, int offset, int count)
        {
            PerformDisposeCheck();

            // Never reads partially: asking for more bytes than are queued, or more than fit after
            // offset, throws. With 2 bytes queued, a count of 3 fails; with buffer length 5,
            // offset 2 and count 3, it fills indexes 2 to 4.
            if (offset + count > buffer.Length || count > SerialQueue.Count)
            {
                throw new ArgumentOutOfRangeException();
            }


            var index = offset;
            for ( ; index < offset + count; ++index )
            {
                buffer[index] = SerialQueue.Dequeue();
            }

            return index - offset;
        }

        public void Write(byte[] buffer, int offset, int bytesToWrite)
        {
            PerformDisposeCheck();

            if (offset + bytesToWrite > buffer.Length)
            {
                throw new ArgumentOutOfRangeException();
            }

            // The slice is copied into a new array, so the caller may reuse buffer once Write
            // returns. A buffer of length 10 with offset 4 allows at most 6 bytes.
            var data = new byte[bytesToWrite];
            Array.Copy(buffer, offset, data, 0, bytesToWrite);
            ReceiveSerialWrapper.PutDataOnSerialPort(data);
        }

        public string PortName { get; set; }

        public int ReadBufferSize { get; set; }

        public int WriteBufferSize { get; set; }

        public string ReadTo(string value)
        {
            PerformDisposeCheck();

            var text = new System.Text.StringBuilder();
            // Takes one byte at a time, widening each to a char, and rechecks the tail after every
            // byte. The terminator is therefore matched by ordinal comparison of those chars.
            while (!text.ToString().EndsWith(value, StringComparison.Ordinal))
            {
                if (SerialQueue.Count == 0)
                {
                    // Does not wait for ReadTimeout. Bytes taken before the queue ran dry have
                    // already left the queue and are not returned.
                    throw new TimeoutException();
                }
                text.Append((char)SerialQueue.Dequeue());
            }
            // Strips the terminator: with a newline terminator and queued text OK plus a newline,
            // the result is OK. Bytes after the terminator stay queued.
            return text.ToString(0, text.Length - value.Length);
        }

        public void Write(string text)
        {
            // ASCII encoding turns characters outside 0 to 127 into a question mark before the
            // bytes go to the peer.
            var data = System.Text.Encoding.ASCII.GetBytes(text);
            Write(data, 0, data.Length);
        }

        public void DiscardInBuffer()
        {
            PerformDisposeCheck();

            SerialQueue.Clear();
        }

        public void DiscardOutBuffer()
        {
            PerformDisposeCheck();
        }

        #region Not Implemented

        private void PerformDisposeCheck()
        {
            if (Disposed)
            {
                throw new ObjectDisposedException(ToString());
            }
        }

        public int ReadTimeout
        {
            get;
            set;
        }

        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        protected bool Disposed
        {
            get;
            private set;
        }

        /// <summary>
        /// The disposing flag is not consulted: only managed references are dropped, and the
        /// Disposed flag makes later calls no-ops.
        /// </summary>
        protected virtual void Dispose(bool disposing)
        {
            if (!Disposed)
            {
                if (DataReceivedEvent != null)
                {
                    DataReceivedEvent = null;
                }
                if (_dataReceivedEventLock != null)
                {
                    _dataReceivedEventLock = null;
                }
                if (_serialQueue != null)
                {
                    _serialQueue = null;
                }
                Disposed = true;
            }
        }
        #endregion

        #endregion ISerialWrapper

    }
}
