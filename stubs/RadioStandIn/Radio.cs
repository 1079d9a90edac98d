// Part of the radio stand-in (see Program.cs): the radio terminal itself, its login handshake,
// resets, power cycles and line rate. In upgrade mode it hands the line to UpgradeApplication, in
// programming mode to ProgrammingMode, in test mode to TestMode.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Threading;

namespace RadioStandIn
{
    /// <summary>
    /// A radio with its memory devices. In its normal (application) mode it answers '^' with a reset
    /// and its login prompt 'v', '!' (or '&amp;@*' for unprotected mode) with its hardware id and
    /// '*', then '?' and Radio Ready as its upgrade application starts, '#' with the prompt '&gt;'
    /// of its programming mode, and '%' with the prompt '-' of its test mode.
    /// </summary>
    internal sealed class Radio
    {
        /// <summary>How long the radio takes to restart before it shows its login prompt.</summary>
        private const int RestartTime = 300;

        private const uint SerialNumber = 12345678;

        private volatile bool _powerCycleRequested;

        public Radio()
        {
            HardwareId = "TMAB2";
            BaudRate = 19200;

            var main = new MemoryDevice(0, 0, "QMA2B", "TMAB2", "QMA2A", "SCT");
            main.AddRegion(0x000000, 0x800, 2, true);
            main.AddRegion(0x010000, 0x800, 8, false);
            main.SystemConfigurationTableAddress = 0x013800;
            main.Load(0x000000, "QMA2B_1.0.0.0");
            main.Load(0x000800, "TMAB2_1.0");
            main.Load(0x010000, "QMA2A_1.0.0.0");
            main.Load(0x013800, "SCT_1.0");

            var fpga = new MemoryDevice(0, 1, "QMA2F");
            fpga.AddRegion(0x000000, 0x800, 4, true);
            fpga.Load(0x000000, "QMA2F_1.0.0.0");

            Devices = new List<MemoryDevice> { main, fpga };

            IdentificationString = "TMAB12-H601 0000";
            Database = new ConfigurationDatabase(SerialNumber, 1);
            Features = new Dictionary<int, string>();
        }

        public PseudoTerminal Line { get; set; }
        public IList<MemoryDevice> Devices { get; private set; }
        public string HardwareId { get; private set; }

        /// <summary>The rate the radio's serial port runs at.</summary>
        public int BaudRate { get; set; }

        /// <summary>The radio's authorisation key, or null when it has none.</summary>
        public byte[] Key { get; set; }

        /// <summary>
        /// The read/write protection group; 0 when the radio is not protected. It is set at the start
        /// (--group) and by each system configuration table written to the radio.
        /// </summary>
        public uint ProtectionGroup { get; set; }

        public bool Verbose { get; set; }

        /// <summary>
        /// The hardware identification string the programming mode reports (product code, band,
        /// option, revision); it tells the programming software the model.
        /// </summary>
        public string IdentificationString { get; set; }

        /// <summary>The configuration the programming mode reads and writes.</summary>
        public ConfigurationDatabase Database { get; private set; }

        /// <summary>
        /// The licensed features, their licence data by feature code; none unless the radio is
        /// started with them.
        /// </summary>
        public IDictionary<int, string> Features { get; private set; }

        /// <summary>Set while the upgrade application runs; null in the radio's normal mode.</summary>
        private UpgradeApplication UpgradeApplication { get; set; }

        /// <summary>Set while the radio is in programming mode.</summary>
        private ProgrammingMode ProgrammingMode { get; set; }

        /// <summary>Set while the radio is in test mode.</summary>
        private TestMode TestMode { get; set; }

        /// <summary>
        /// What the radio tells of itself in item 0 of its programming mode, a line each: the
        /// hardware identification string, the software (a 9-character code and the version), the
        /// programming and calibration database versions (4 digits each), the partition size
        /// (4 bytes), the control head and the serial number.
        /// </summary>
        public IEnumerable<byte[]> Identity()
        {
            return new[]
            {
                Encoding.ASCII.GetBytes(IdentificationString),
                Encoding.ASCII.GetBytes("QMA1B01001.00.00"),
                Encoding.ASCII.GetBytes("00010001"),
                new byte[] { 0, 0, 0x80, 0 },
                Encoding.ASCII.GetBytes("TMAC5"),
                Encoding.ASCII.GetBytes(SerialNumber.ToString("00000000")),
            };
        }

        public void Run()
        {
            while (true)
            {
                try
                {
                    if (UpgradeApplication != null)
                    {
                        UpgradeApplication.ServeCommand();
                    }
                    else if (ProgrammingMode != null)
                    {
                        ProgrammingMode.ServeCommand();
                    }
                    else if (TestMode != null)
                    {
                        TestMode.ServeCommand();
                    }
                    else
                    {
                        ServeApplicationMode();
                    }
                }
                catch (PowerCycledException)
                {
                    Log("power cycled");
                    Restart();
                }
            }
        }

        /// <summary>Switches the radio off and on; taken from the control thread.</summary>
        public void PowerCycle()
        {
            _powerCycleRequested = true;
        }

        private void ServeApplicationMode()
        {
            switch (ReadByte())
            {
                case '^':
                    Restart();
                    break;
                case '!':
                    StartUpgradeApplication(false);
                    break;
                case '&':
                    if (ReadByte(100) == '@' && ReadByte(100) == '*')
                    {
                        StartUpgradeApplication(true);
                    }
                    break;
                case '#':
                    Log("programming mode");
                    ProgrammingMode = new ProgrammingMode(this);
                    Send(new[] { (byte) '>' });
                    break;
                case '%':
                    Log("test mode");
                    TestMode = new TestMode(this);
                    Send(new[] { (byte) '-' });
                    break;
            }
        }

        private void StartUpgradeApplication(bool unprotected)
        {
            Log(unprotected ? "unprotected upgrade mode" : "upgrade mode");
            // '*' invites an upgrade application to be loaded; none comes, so the radio aborts the
            // load ('?') and starts its own, which says Radio Ready.
            Send(Encoding.ASCII.GetBytes(HardwareId + "*?"));
            Send(new byte[] { 0xAF, 0xAF });
            UpgradeApplication = new UpgradeApplication(this, unprotected);
        }

        /// <summary>
        /// Restarts the radio in its normal mode at 19200 baud; it then sends its login prompt.
        /// </summary>
        public void Restart()
        {
            Log("restart");
            UpgradeApplication = null;
            ProgrammingMode = null;
            TestMode = null;
            BaudRate = 19200;
            Thread.Sleep(RestartTime);
            _powerCycleRequested = false;
            Send(new[] { (byte) 'v' });
        }

        /// <summary>
        /// Takes from the system configuration table just written to the device the read/write
        /// protection group (the two words after the table's identity; 0: none) and the radio's
        /// network id (the next word), which all its devices then answer to. Without a table the
        /// radio is not protected.
        /// </summary>
        public void ReadSystemConfigurationTable(MemoryDevice device)
        {
            var table = device.WordsAfterImage(device.SystemConfigurationTableAddress.Value, 3);
            ProtectionGroup = table == null ? 0 : (uint) ((table[0] << 16) | table[1]);
            if (table != null)
            {
                foreach (var each in Devices)
                {
                    each.NetworkId = (byte) table[2];
                }
            }
            Log("system configuration table: protection group {0:X8}, network id {1}", ProtectionGroup, device.NetworkId);
        }

        public MemoryDevice FindDevice(byte networkId, byte deviceId)
        {
            return Devices.FirstOrDefault(d => d.NetworkId == networkId && d.Id == deviceId);
        }

        /// <summary>
        /// The next byte the radio receives. Bytes sent at another rate than the radio's arrive
        /// garbled, so they are dropped. Returns -1 after the timeout (milliseconds; -1 waits on).
        /// </summary>
        public int ReadByte(int timeout = -1)
        {
            var waited = 0;
            while (timeout < 0 || waited < timeout)
            {
                if (_powerCycleRequested)
                {
                    throw new PowerCycledException();
                }
                var value = Line.ReadByte(50);
                if (value < 0)
                {
                    waited += 50;
                }
                else if (Line.FarEndBaudRate == BaudRate)
                {
                    return value;
                }
            }
            return -1;
        }

        /// <summary>
        /// Sends bytes at the radio's rate. They are lost unless the far end listens at that rate;
        /// a far end that is still changing its rate is given a second to follow.
        /// </summary>
        public void Send(byte[] data)
        {
            for (var waited = 0; Line.FarEndBaudRate != BaudRate; waited += 10)
            {
                if (waited >= 1000)
                {
                    Log("sent at {0} baud to a line at {1}: lost", BaudRate, Line.FarEndBaudRate);
                    return;
                }
                Thread.Sleep(10);
            }
            Line.Write(data);
        }

        public void Log(string format, params object[] args)
        {
            if (Verbose)
            {
                Console.Error.WriteLine("radio: " + format, args);
            }
        }

        private sealed class PowerCycledException : Exception
        {
        }
    }
}
