/*
 * Emulates a serial line for tests by handing each write, decoded as Latin-1, to the radio
 * function and queuing its answer as bytes for reads. The input queue is both the lock and the
 * monitor. Write appends, enqueues and pulses under it, and ReadByte waits on it. Read and ReadTo
 * loop over ReadByte, so they block until the answer to an earlier write has been queued.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.Threading;
using Garteno.Utilities.IO.Serial;

namespace GartenoTerminalsLoginManager.Tests
{
    /// <summary>
    /// A serial line with a scripted radio on the far end: every write is handed to the radio,
    /// whose answer is queued for reading. Reads wait up to ReadTimeout and then throw
    /// TimeoutException, as SerialPort does. Bytes are chars 0-255 (Latin-1).
    /// </summary>
    internal class ScriptedPort : ISerialWrapper
    {
        private static readonly Encoding Latin1 = Encoding.GetEncoding(28591);
        private readonly Queue<byte> _input = new Queue<byte>();
        private readonly StringBuilder _written = new StringBuilder();
        private readonly Func<string, string> _radio;

        public ScriptedPort(Func<string, string> radio)
        {
            _radio = radio;
            BaudRate = 19200;
            // -1 makes reads wait with no limit until a test sets a timeout.
            ReadTimeout = -1;
        }

        public string Written { get { lock (_input) return _written.ToString(); } }

        public int BytesToRead { get { lock (_input) return _input.Count; } }
        public int BytesToWrite { get { return 0; } }
        public int ReadBufferSize { get; set; }
        public int WriteBufferSize { get; set; }
        public string PortName { get; set; }
        public int BaudRate { get; set; }
        public bool IsOpen { get; private set; }
        public int ReadTimeout { get; set; }
        public event EventHandler<EventArgs> DataReceived { add { } remove { } }

        public void Open() { IsOpen = true; }
        public void Close() { IsOpen = false; }
        public void Dispose() { IsOpen = false; }

        public int ReadByte()
        {
            lock (_input)
            {
                // The deadline is fixed once per call, so a wakeup that finds the queue still
                // empty waits only for what is left: with ReadTimeout 500 and a wake after 200 ms,
                // the next wait is 300 ms.
                var deadline = DateTime.UtcNow.AddMilliseconds(ReadTimeout);
                while (_input.Count == 0)
                {
                    var left = ReadTimeout < 0 ? Timeout.Infinite : (int)Math.Max(0, (deadline - DateTime.UtcNow).TotalMilliseconds);
                    // Monitor.Wait returns false when time runs out without a pulse. A left of 0
                    // means the deadline has passed, so ReadTimeout 0 on an empty queue throws at
                    // once.
                    if (left == 0 || !Monitor.Wait(_input, left))
                    {
                        throw new TimeoutException();
                    }
                }
                return _input.Dequeue();
            }
        }

        public int Read(byte[] buffer, int offset, int count)
        {
            // Every one of the count bytes is filled, blocking or throwing partway, so count is
            // returned unchanged.
            for (var i = 0; i < count; i++) buffer[offset + i] = (byte)ReadByte();
            return count;
        }

        public string ReadTo(string value)
        {
            var text = new StringBuilder();
            while (!text.ToString().EndsWith(value, StringComparison.Ordinal))
            {
                text.Append((char)ReadByte());
            }
            // The terminator is dropped: "OK>" read to ">" returns "OK".
            return text.ToString(0, text.Length - value.Length);
        }

        public void Write(byte[] buffer, int offset, int bytesToWrite)
        {
            var text = Latin1.GetString(buffer, offset, bytesToWrite);
            lock (_input)
            {
                _written.Append(text);
                // The radio function runs inside the lock, and its whole answer is queued before
                // PulseAll wakes any reader; a null answer queues nothing.
                foreach (var b in Latin1.GetBytes(_radio(text) ?? "")) _input.Enqueue(b);
                Monitor.PulseAll(_input);
            }
        }

        public void Write(string text)
        {
            var bytes = Latin1.GetBytes(text);
            Write(bytes, 0, bytes.Length);
        }

        /// <summary>
        /// Only unread answers are cleared; Written keeps its history.
        /// </summary>
        public void DiscardInBuffer() { lock (_input) _input.Clear(); }
        public void DiscardOutBuffer() { }
    }
}
