using System.Collections.Generic;
using Garteno.Protocols.UpgradeApplication.Properties;

namespace Garteno.Protocols.UpgradeApplication.Packets.Fields
{
    /// <summary>
    /// A fixed set of baud rates, each kept as one cached instance so they can be compared by
    /// reference.
    /// </summary>
    public class BaudRate
    {
        /// <summary>
        /// Cached baud-rate instances. The packet value is the serial port value divided by 1200.
        /// </summary>
        private static BaudRate _is460800 = null, _is115200 = null, _is19200 = null, _is9600 = null, _none = null;

        /// <summary>
        /// Lookup a baud-rate by the packet value.
        /// </summary>
        /// <param name="fromPacket"></param>
        /// <returns></returns>
        public static BaudRate LookupByPacketValue(ushort fromPacket)
        {
            // The tables are built lazily on the first lookup of either kind.
            if (PacketValueLookup == null)
            {
                // Both tables are built together, so one null check covers both.
                BuildValueLookups();
            }

            BaudRate result;
            if (!PacketValueLookup.TryGetValue(fromPacket, out result))
            {
                // Values not in the table are refused rather than turned into new instances.
                throw new System.NotSupportedException(string.Format(Resources.UnsupportedPacketBaudRate, fromPacket));
            }

            return result;
        }

        /// <summary>
        /// Lookups a baud rate based on its serial port value.
        /// </summary>
        /// <param name="fromSerialPort">Serial port int value for baud rate</param>
        /// <returns>returns the actual BaudRate instance</returns>
        public static BaudRate LookupBySerialPortValue(int fromSerialPort)
        {
            if (SerialPortValueLookup == null)
            {
                BuildValueLookups();
            }

            BaudRate result;
            if (!SerialPortValueLookup.TryGetValue(fromSerialPort, out result))
            {
                // Only the five listed serial rates are accepted.
                throw new System.NotSupportedException(string.Format(Resources.UnsupportedBaudRate, fromSerialPort));
            }

            return result;
        }

        /// <summary>
        /// Generates the value lookups.
        /// </summary>
        private static void BuildValueLookups()
        {
            PacketValueLookup = new Dictionary<ushort, BaudRate>();
            SerialPortValueLookup = new Dictionary<int, BaudRate>();

            // Adding a rate whose packet value matches an existing one makes Dictionary.Add throw.
            AddBaudRateToLookups(None);
            AddBaudRateToLookups(Is9600);
            AddBaudRateToLookups(Is19200);
            AddBaudRateToLookups(Is115200);
            AddBaudRateToLookups(Is460800);
        }

        /// <summary>
        /// Adds the given baud rate to the lookup tables.
        /// </summary>
        /// <param name="baudRate">The baud-rate to add.</param>
        private static void AddBaudRateToLookups(BaudRate baudRate)
        {
            // Packet values: 0, 8, 16, 96 and 384; each must be unique.
            PacketValueLookup.Add(baudRate.ForPacket, baudRate);
            SerialPortValueLookup.Add(baudRate.ForSerialPort, baudRate);
        }

        /// <summary>
        /// Value to represent the baud-rate in an upgrade application packet.
        /// </summary>
        public ushort ForPacket { get; private set; }

        /// <summary>
        /// Value to represent the baud-rate for a system serial port class.
        /// </summary>
        public int ForSerialPort { get; private set; }

        /// <summary>
        /// Value for no baud-rate (custom serial ports).
        /// </summary>
        public static BaudRate None
        {
            get
            {
                if (_none == null)
                {
                    _none = new BaudRate(0);
                }
                return _none;
            }
        }

        /// <summary>
        /// Value for a baud-rate of 9600 bps.
        /// </summary>
        public static BaudRate Is9600
        {
            get
            {
                if (_is9600 == null)
                {
                    _is9600 = new BaudRate(9600);
                }
                return _is9600;
            }
        }

        /// <summary>
        /// Value for a baud-rate of 19200 bps.
        /// </summary>
        public static BaudRate Is19200
        {
            get
            {
                if (_is19200 == null)
                {
                    _is19200 = new BaudRate(19200);
                }
                return _is19200;
            }
        }

        /// <summary>
        /// Value for a baud-rate of 115200 bps.
        /// </summary>
        public static BaudRate Is115200
        {
            get
            {
                if (_is115200 == null)
                {
                    _is115200 = new BaudRate(115200);
                }
                return _is115200;
            }
        }

        /// <summary>
        /// Value for a baud-rate of 460800 bps.
        /// </summary>
        public static BaudRate Is460800
        {
            get
            {
                if (_is460800 == null)
                {
                    _is460800 = new BaudRate(460800);
                }
                return _is460800;
            }
        }

        /// <summary>
        /// Lookup of transformation from packet value to baud-rates.
        /// </summary>
        private static IDictionary<ushort, BaudRate> PacketValueLookup { get; set; }

        /// <summary>
        /// Lookup of transformation from serial port values to baud-rates.
        /// </summary>
        private static IDictionary<int, BaudRate> SerialPortValueLookup { get; set; }

        /// <summary>
        /// Initialises a new instance of the <see cref="BaudRate"/> class.
        /// </summary>
        /// <param name="forSerialPort">The serial port value for this baud-rate.</param>
        protected BaudRate(int forSerialPort)
        {
            // Integer division; 460800 / 1200 = 384, and a rate that is not a multiple of 1200
            // would be truncated.
            ForPacket = (ushort) (forSerialPort/1200);
            ForSerialPort = forSerialPort;
        }

        /// <summary>
        /// <see cref="System.Object.ToString()"/>
        /// </summary>
        public override string ToString()
        {
            return string.Format("[{0},{1}]", ForSerialPort, ForPacket);
        }
    }
}
