// Part of the radio stand-in (see Program.cs): the pseudo-terminal that stands in for the serial
// line between the radio and the program under test.
using System;
using System.Runtime.InteropServices;

namespace RadioStandIn
{
    /// <summary>
    /// The radio's end (the master) of a pseudo-terminal; the other end is the "serial port" that the
    /// program under test opens. The line speed that program sets on its end can be read back.
    /// </summary>
    internal sealed class PseudoTerminal
    {
        private const int OpenReadWrite = 2;
        private const int OpenNoControllingTerminal = 0x100;
        private const short PollIn = 1;
        private const int SetNow = 0;

        private readonly int _master;
        private readonly int _farEnd;
        private readonly byte[] _buffer = new byte[4096];
        private int _count;
        private int _next;

        public PseudoTerminal()
        {
            _master = posix_openpt(OpenReadWrite | OpenNoControllingTerminal);
            if (_master < 0 || grantpt(_master) != 0 || unlockpt(_master) != 0)
            {
                throw new InvalidOperationException("No pseudo-terminal could be opened.");
            }
            Path = Marshal.PtrToStringAnsi(ptsname(_master));

            // The radio holds the far end open too, so the line stays up while the program under test
            // has its port closed, and it sets the line raw: no echo, no line editing.
            _farEnd = open(Path, OpenReadWrite | OpenNoControllingTerminal);
            var attributes = new byte[256];
            tcgetattr(_farEnd, attributes);
            cfmakeraw(attributes);
            tcsetattr(_farEnd, SetNow, attributes);
        }

        public string Path { get; private set; }

        /// <summary>
        /// The baud rate the program under test has set on its port (0 for a rate not listed).
        /// </summary>
        public int FarEndBaudRate
        {
            get
            {
                var attributes = new byte[256];
                tcgetattr(_master, attributes);
                switch (cfgetospeed(attributes))
                {
                    case 13: return 9600;
                    case 14: return 19200;
                    case 4098: return 115200;
                    case 4100: return 460800;
                    default: return 0;
                }
            }
        }

        /// <summary>
        /// The next byte from the line, or -1 when none arrives within the timeout (milliseconds).
        /// </summary>
        public int ReadByte(int timeout)
        {
            if (_next == _count)
            {
                var fds = new[] { new PollFd { Fd = _master, Events = PollIn } };
                if (poll(fds, 1, timeout) <= 0)
                {
                    return -1;
                }
                var read = (long) ReadBytes(_master, _buffer, (IntPtr) _buffer.Length);
                if (read <= 0)
                {
                    return -1;
                }
                _count = (int) read;
                _next = 0;
            }
            return _buffer[_next++];
        }

        public void Write(byte[] data)
        {
            WriteBytes(_master, data, (IntPtr) data.Length);
        }

        [StructLayout(LayoutKind.Sequential)]
        private struct PollFd
        {
            public int Fd;
            public short Events;
            public short Revents;
        }

        [DllImport("libc")] private static extern int posix_openpt(int flags);
        [DllImport("libc")] private static extern int grantpt(int fd);
        [DllImport("libc")] private static extern int unlockpt(int fd);
        [DllImport("libc")] private static extern IntPtr ptsname(int fd);
        [DllImport("libc")] private static extern int open(string path, int flags);
        [DllImport("libc", EntryPoint = "read")] private static extern IntPtr ReadBytes(int fd, byte[] buffer, IntPtr count);
        [DllImport("libc", EntryPoint = "write")] private static extern IntPtr WriteBytes(int fd, byte[] buffer, IntPtr count);
        [DllImport("libc")] private static extern int poll([In, Out] PollFd[] fds, uint count, int timeout);
        [DllImport("libc")] private static extern int tcgetattr(int fd, byte[] attributes);
        [DllImport("libc")] private static extern int tcsetattr(int fd, int actions, byte[] attributes);
        [DllImport("libc")] private static extern void cfmakeraw(byte[] attributes);
        [DllImport("libc")] private static extern uint cfgetospeed(byte[] attributes);
    }
}
