using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text;
using Garteno.FirmwareImageParser;
using Garteno.Protocols.UpgradeApplication.Products;

namespace Garteno.UpgradeApplication.UserInterface.Facade
{
    /// <summary>
    /// The system configuration table of one radio, as an S-record image for the place its radio
    /// reports for it (the memory device and start address of its SystemConfigurationTableIdentity).
    /// In 16-bit words from that address: the image identity ("*/iBbbEl/*" and the module name with
    /// its version, one character a word, then a zero word); the read/write protection group (two
    /// words, 0 for none: the radio asks for that group's key before it is changed again); this
    /// radio's network id and priority; the number of radios linked; and for each of them its network
    /// id, priority, type (8 characters) and name (16 characters), one character a word.
    /// </summary>
    internal class SystemConfigurationTable
    {
        private const string Version = "1.0";
        private const int TypeLength = 8;
        private const int NameLength = 16;

        public SystemConfigurationTable(string hardware, SystemConfigurationTableIdentity identity, int targetNetworkId,
                                        int networkId, int priority, uint group,
                                        IEnumerable<MultiDeviceConfigBindingSource> radios)
        {
            Hardware = hardware;
            Identity = identity;
            TargetNetworkId = targetNetworkId;
            NetworkId = networkId;
            Priority = priority;
            Group = group;
            Radios = radios.ToList();
        }

        /// <summary>The identity the last configuration report gave for a table, if any.</summary>
        public static SystemConfigurationTableIdentity LastReportedIdentity { get; set; }

        public string Hardware { get; private set; }
        public SystemConfigurationTableIdentity Identity { get; private set; }
        public int TargetNetworkId { get; private set; }
        public int NetworkId { get; private set; }
        public int Priority { get; private set; }
        public uint Group { get; private set; }
        public IList<MultiDeviceConfigBindingSource> Radios { get; private set; }

        public string Id
        {
            get { return Identity.ModuleName + "_" + Version; }
        }

        /// <summary>
        /// The table as the component the commander uploads; it is made here, not loaded from a
        /// file.
        /// </summary>
        public IFirmwareComponent ToComponent()
        {
            var bytes = Encoding.ASCII.GetBytes(ToSRecords());
            using (var stream = new MemoryStream(bytes))
            {
                return new FirmwareComponentFactory().Build(stream, bytes.Length).Single();
            }
        }

        public string ToSRecords()
        {
            var words = new List<int>(Text(Id, Id.Length + 1));
            words.Add((int) (Group >> 16));
            words.Add((int) (Group & 0xFFFF));
            words.Add(NetworkId);
            words.Add(Priority);
            words.Add(Radios.Count);
            foreach (var radio in Radios)
            {
                words.Add(radio.NetworkId);
                words.Add(radio.Priority);
                words.AddRange(Text(radio.DeviceType.ToString(), TypeLength));
                words.AddRange(Text(radio.Name ?? string.Empty, NameLength));
            }
            var data = Encoding.ASCII.GetBytes("*/iBbbEl/*").Concat(words.SelectMany(w => new[] { (byte) (w >> 8), (byte) w })).ToList();

            var text = new StringBuilder();
            text.AppendFormat("MD \"{0}\" {1}\r\n", Hardware, Identity.MemoryDeviceId);
            text.AppendFormat("NTID {0}\r\n", TargetNetworkId);
            text.Append(Record("S0", new byte[] { 0, 0 }.Concat(Encoding.ASCII.GetBytes("HDR"))));
            for (var i = 0; i < data.Count; i += 32)
            {
                var address = Identity.StartAddress + (uint) (i / 2);
                var addressBytes = new[] { (byte) (address >> 16), (byte) (address >> 8), (byte) address };
                text.Append(Record("S2", addressBytes.Concat(data.Skip(i).Take(32))));
            }
            return text.Append(Record("S8", new byte[3])).ToString();
        }

        /// <summary>One character a word, cut or padded with zero words to the length.</summary>
        private static IEnumerable<int> Text(string text, int length)
        {
            return text.Take(length).Select(c => (int) c).Concat(Enumerable.Repeat(0, length)).Take(length);
        }

        private static string Record(string type, IEnumerable<byte> payload)
        {
            var bytes = new[] { (byte) (payload.Count() + 1) }.Concat(payload).ToArray();
            var checksum = (byte) ~bytes.Sum(b => b);
            return type + string.Concat(bytes.Concat(new[] { checksum }).Select(b => b.ToString("X2")).ToArray()) + "\r\n";
        }
    }
}
