// Part of the radio stand-in (see Program.cs): the radio's programming mode, which its normal mode
// enters on '#' (answering the prompt '>'). It serves the text commands of the data provider
// (006's RadioComms), each ending in CR and answered with its reply and the prompt '>'; an error is
// "{Cnn}". '^' resets the radio at any time. The configuration it reads and programs is the
// radio's own (ConfigurationDatabase) and stays over resets.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Text;

namespace RadioStandIn
{
    internal sealed class ProgrammingMode
    {
        private const int CommandNotRecognised = 1;
        private const int ChecksumInvalid = 2;
        private const int OutOfSequence = 3;
        private const int ItemUnknown = 4;
        private const int ItemSizeMismatch = 5;
        private const int PartitionUnknown = 14;
        private const int FeatureCannotBeEnabled = 20;
        private const int InvalidDevice = 22;
        private const int AuthorisationRejected = 25;

        private static readonly Random RandomNumbers = new Random();

        private readonly Radio _radio;
        private int _partition = 1;
        private byte[] _challenge;
        private bool _authorised;
        private Dictionary<int, byte[]> _session;
        private int _writingItem = -1;
        private int _nextSequence;
        private List<byte> _written;
        private int[] _selection;

        public ProgrammingMode(Radio radio)
        {
            _radio = radio;
        }

        private ConfigurationDatabase Database
        {
            get { return _radio.Database; }
        }

        public void ServeCommand()
        {
            var line = new StringBuilder();
            while (true)
            {
                var value = _radio.ReadByte();
                if (value == '^')
                {
                    _radio.Restart();
                    return;
                }
                if (value == '\r')
                {
                    break;
                }
                line.Append((char) value);
            }
            _radio.Log("programming command \"{0}\"", line);
            Serve(line.ToString());
        }

        private void Serve(string command)
        {
            if (command.Length == 0)
            {
                Reply(string.Empty);
                return;
            }
            // A protected radio asks for its key before its data is read or written; its identity
            // (item 0) it tells anyone.
            if ("rxbwf".IndexOf(command[0]) >= 0 && command != "r00" && _radio.ProtectionGroup != 0 && !_authorised)
            {
                _challenge = new byte[8];
                RandomNumbers.NextBytes(_challenge);
                Reply("ac" + Hex(_challenge));
                return;
            }
            switch (command[0])
            {
                case 'a':
                    Authorise(command);
                    break;
                case 'l':
                    if (command != "ld")
                    {
                        Error(CommandNotRecognised);
                        break;
                    }
                    // The device list, a record a device ("00", the data length, the data, the
                    // checksum): one device, id 0, a radio body (FF), the main device (0), FF.
                    Reply("000400FF00FF" + Checksum("000400FF00FF"));
                    break;
                case 'd':
                    if (Number(command, 1, 2, 10) == 0)
                    {
                        Reply(string.Empty);
                    }
                    else
                    {
                        Error(InvalidDevice);
                    }
                    break;
                case 'p':
                    SelectPartition(Number(command, 1, 2, 10));
                    break;
                case 'r':
                    if (command == "rs")
                    {
                        ReadSelected();
                    }
                    else
                    {
                        ReadItem(Number(command, 1, 2, 16));
                    }
                    break;
                case 'x':
                    Select(command);
                    break;
                case 'b':
                    _session = Database.Partition(_partition).ToDictionary(i => i.Key, i => i.Value);
                    _writingItem = -1;
                    Reply(string.Empty);
                    break;
                case 'i':
                    // The partition's statistics (most item, items, fields) before its items.
                    if (_session == null)
                    {
                        Error(OutOfSequence);
                    }
                    else
                    {
                        Reply(string.Empty);
                    }
                    break;
                case 'w':
                    Write(command.Substring(1));
                    break;
                case 'e':
                    EndProgramming();
                    break;
                case 'f':
                    Feature(command.Substring(1));
                    break;
                default:
                    Error(CommandNotRecognised);
                    break;
            }
        }

        private void Authorise(string command)
        {
            var accepted = command.StartsWith("ar") && _challenge != null && _radio.Key != null &&
                           command.Substring(2) == Hex(UpgradeApplication.Encrypt(_challenge, _radio.Key));
            _challenge = null;
            _authorised = accepted;
            _radio.Log(accepted ? "key accepted" : "key refused");
            if (accepted)
            {
                Reply(string.Empty);
            }
            else
            {
                Error(AuthorisationRejected);
            }
        }

        private void SelectPartition(int partition)
        {
            if (Database.HasPartition(partition))
            {
                _partition = partition;
                Reply(string.Empty);
            }
            else
            {
                Error(PartitionUnknown);
            }
        }

        /// <summary>
        /// Item 0 is the radio's identity, a packet a line; an item never written has no data.
        /// </summary>
        private void ReadItem(int item)
        {
            if (item == 0)
            {
                Reply(string.Join("\r", _radio.Identity().Select((line, i) => Packet(0, i, line))));
                return;
            }
            byte[] data;
            Reply(Database.Partition(_partition).TryGetValue(item, out data) ? Packets(item, data) : string.Empty);
        }

        /// <summary>
        /// "x" item (2 hex digits), first and last record (4 each, from 0), first and last field (2
        /// each): the values "rs" reads. The item must be described in items 1 and 2.
        /// </summary>
        private void Select(string command)
        {
            var item = Number(command, 1, 2, 16);
            if (command.Length != 15 || !Database.Describes(_partition, item))
            {
                Error(ItemUnknown);
                return;
            }
            _selection = new[] { item, Number(command, 3, 4, 16), Number(command, 7, 4, 16), Number(command, 11, 2, 16), Number(command, 13, 2, 16) };
            Reply(string.Empty);
        }

        private void ReadSelected()
        {
            if (_selection == null)
            {
                Error(OutOfSequence);
                return;
            }
            var s = _selection;
            Reply(Packets(s[0], Database.ReadFields(_partition, s[0], s[1], s[2], s[3], s[4])));
        }

        /// <summary>
        /// A packet of an item's data: packet 0 starts the item, the next ones follow on.
        /// </summary>
        private void Write(string packet)
        {
            var fields = ParsePacket(packet);
            if (fields == null)
            {
                Error(ChecksumInvalid);
                return;
            }
            int item = fields.Item1, sequence = fields.Item2;
            if (_session == null || (sequence != 0 && (item != _writingItem || sequence != _nextSequence)))
            {
                Error(OutOfSequence);
                return;
            }
            if (fields.Item3 == null)
            {
                Error(ItemSizeMismatch);
                return;
            }
            if (sequence == 0)
            {
                _writingItem = item;
                _written = new List<byte>();
            }
            _written.AddRange(fields.Item3);
            _session[item] = _written.ToArray();
            _nextSequence = sequence % 127 + 1;
            Reply(string.Empty);
        }

        private void EndProgramming()
        {
            if (_session == null)
            {
                Error(OutOfSequence);
                return;
            }
            Database.Replace(_partition, _session);
            _radio.Log("partition {0} programmed: items {1}", _partition, string.Join(" ", _session.Keys.OrderBy(k => k)));
            _session = null;
            Reply(string.Empty);
        }

        /// <summary>
        /// "f" operation, data and checksum: 02 and a feature code reads the feature's licence
        /// ("00" and the licence data, or "01" when not licensed); 00 and a licence enables a
        /// feature, which this radio refuses, having no licences to check against; 01 and a
        /// feature code disables it.
        /// </summary>
        private void Feature(string command)
        {
            if (command.Length < 4 || Checksum(command.Substring(0, command.Length - 2)) != command.Substring(command.Length - 2))
            {
                Error(ChecksumInvalid);
                return;
            }
            var data = command.Substring(2, command.Length - 4);
            switch (command.Substring(0, 2))
            {
                case "02":
                    string licence;
                    var code = Number(data, 0, 2, 16);
                    Reply(_radio.Features.TryGetValue(code, out licence) ? "00" + licence : "01");
                    break;
                case "00":
                    Error(FeatureCannotBeEnabled);
                    break;
                case "01":
                    Reply(_radio.Features.Remove(Number(data, 0, 2, 16)) ? "00" + data : "01");
                    break;
                default:
                    Error(CommandNotRecognised);
                    break;
            }
        }

        private void Reply(string text)
        {
            _radio.Send(Encoding.ASCII.GetBytes(text.Length == 0 ? ">" : text + "\r>"));
        }

        private void Error(int code)
        {
            _radio.Log("error C{0:00}", code);
            _radio.Send(Encoding.ASCII.GetBytes(string.Format("{{C{0:00}}}\r>", code)));
        }

        /// <summary>
        /// The item's data in packets of 32 bytes, a line each.
        /// </summary>
        private static string Packets(int item, byte[] data)
        {
            var packets = new List<string>();
            for (int offset = 0, sequence = 0; offset < data.Length; offset += 32, sequence = sequence % 127 + 1)
            {
                packets.Add(Packet(item, sequence, data.Skip(offset).Take(32).ToArray()));
            }
            return string.Join("\r", packets);
        }

        /// <summary>
        /// "IISSLL" (item, sequence, length) then the data, in hex, and the checksum.
        /// </summary>
        private static string Packet(int item, int sequence, byte[] data)
        {
            var text = item.ToString("X2") + sequence.ToString("X2") + data.Length.ToString("X2") + Hex(data);
            return text + Checksum(text);
        }

        /// <summary>
        /// Item, sequence and data of a packet; null when it is not one, and null data when its
        /// length is not the one it gives.
        /// </summary>
        private static Tuple<int, int, byte[]> ParsePacket(string packet)
        {
            if (packet.Length < 8 || !packet.All(Uri.IsHexDigit) || Checksum(packet.Substring(0, packet.Length - 2)) != packet.Substring(packet.Length - 2))
            {
                return null;
            }
            var length = Number(packet, 4, 2, 16);
            var data = packet.Length != 2 * length + 8
                ? null
                : Enumerable.Range(0, length).Select(i => (byte) Number(packet, 6 + 2 * i, 2, 16)).ToArray();
            return Tuple.Create(Number(packet, 0, 2, 16), Number(packet, 2, 2, 16), data);
        }

        /// <summary>
        /// Two hex digits that bring the sum of the line's character codes to a multiple of 256.
        /// </summary>
        private static string Checksum(string line)
        {
            return ((256 - line.Sum(c => c) % 256) % 256).ToString("X2");
        }

        private static int Number(string text, int start, int length, int radix)
        {
            if (text.Length < start + length)
            {
                return -1;
            }
            int value;
            return int.TryParse(text.Substring(start, length), radix == 16 ? NumberStyles.HexNumber : NumberStyles.None, CultureInfo.InvariantCulture, out value) ? value : -1;
        }

        private static string Hex(IEnumerable<byte> data)
        {
            return string.Concat(data.Select(b => b.ToString("X2")).ToArray());
        }
    }
}
