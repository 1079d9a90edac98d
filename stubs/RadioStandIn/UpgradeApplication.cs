// Part of the radio stand-in (see Program.cs): the radio's upgrade application, which serves the
// packets of Garteno.Protocols.UpgradeApplication while the radio is in upgrade mode.
using System;
using System.Collections.Generic;
using System.Linq;
using Ionic.Zlib;

namespace RadioStandIn
{
    /// <summary>
    /// Serves one command packet at a time: [id][word count][2 x word count data bytes][checksum],
    /// the checksum being 0xFFFF less the sum of the big-endian words before it. Replies are packets
    /// of the same form (messages) and two-byte responses; every command but Reset Radio ends with
    /// Radio Ready (AF AF).
    /// </summary>
    internal sealed class UpgradeApplication
    {
        private const ushort RadioBusy = 0xAEAE;
        private const ushort RadioReady = 0xAFAF;
        private const ushort CommandNotRecognised = 0x8001;
        private const ushort ChecksumInvalid = 0x8002;
        private const ushort UnsupportedBaudRate = 0x8101;
        private const ushort FlashBlockFailed = 0x8103;
        private const ushort FlashBlockLocked = 0x8104;
        private const ushort DataLengthIncorrect = 0x8108;
        private const ushort NullWriteAddress = 0x8109;
        private const ushort MemoryDeviceUnknown = 0x810B;
        private const ushort AuthenticationOk = 0x810E;
        private const ushort AuthenticationError = 0x810F;
        private const ushort InflateError = 0x8110;

        private const byte ConfigurationReport = 0x43;
        private const byte FlashUniqueId = 0x49;
        private const byte KeyRequired = 0x4B;
        private const byte FlashRegionsStructure = 0x52;
        private const byte SystemConfigurationInformation = 0x53;

        private static readonly int[] SupportedBaudRates = { 9600, 19200, 115200, 460800 };
        private static readonly Random RandomNumbers = new Random();

        private readonly Radio _radio;
        private readonly bool _unprotected;
        private readonly HashSet<uint> _authorisedGroups = new HashSet<uint>();
        private MemoryDevice _selected;
        private MemoryDevice _authorised;
        private MemoryDevice _keyRequiredFor;
        private byte[] _challenge;
        private long _writeAddress = -1;
        private long _inflateAddress = -1;
        private ZlibCodec _inflater;

        public UpgradeApplication(Radio radio, bool unprotected)
        {
            _radio = radio;
            _unprotected = unprotected;
        }

        public void ServeCommand()
        {
            var id = _radio.ReadByte();
            if (id == '^')
            {
                _radio.Restart();
                return;
            }
            if ((id & 0x80) != 0)
            {
                // A response word is never a command; it is skipped.
                _radio.ReadByte();
                return;
            }
            var wordCount = _radio.ReadByte();
            var data = new byte[2 * wordCount];
            for (var i = 0; i < data.Length; i++)
            {
                data[i] = (byte) _radio.ReadByte();
            }
            var checksum = (_radio.ReadByte() << 8) | _radio.ReadByte();
            if (checksum != Checksum(new[] { (byte) id, (byte) wordCount }.Concat(data).ToArray()))
            {
                Reply(ChecksumInvalid, RadioReady);
                return;
            }
            _radio.Log("command {0:X2} with {1} data bytes", id, data.Length);
            Serve((byte) id, data);
        }

        private void Serve(byte command, byte[] data)
        {
            switch (command)
            {
                case 0x38: // Confirm Ready
                    Reply(RadioReady);
                    break;
                case 0x30:
                    SetBaudRate(data);
                    break;
                case 0x31:
                    ReportConfiguration();
                    break;
                case 0x36: // Reset Radio: no reply, the radio restarts and shows its login prompt.
                    _radio.Restart();
                    break;
                case 0x3A:
                    SelectMemory(data);
                    break;
                case 0x42:
                    AuthoriseLoad(data);
                    break;
                case 0x47:
                    AuthoriseKey(data);
                    break;
                case 0x3E:
                    ReportFlashRegions();
                    break;
                case 0x32:
                    ForEachBlock(data, Unlock);
                    break;
                case 0x39:
                    ForEachBlock(data, block => block.IsLocked = true);
                    // Locking the blocks ends a write or an erase: a system configuration table
                    // in them now sets the radio's read/write protection.
                    if (_selected != null && _selected.TableBlockIn(data))
                    {
                        _radio.ReadSystemConfigurationTable(_selected);
                    }
                    break;
                case 0x33:
                    ForEachBlock(data, Erase);
                    break;
                case 0x34:
                    if (HasLength(data, 4))
                    {
                        _writeAddress = 2L * Number(data, 0, 4);
                        Reply(RadioReady);
                    }
                    break;
                case 0x35:
                    Write(data);
                    break;
                case 0x3C:
                    if (HasLength(data, 4))
                    {
                        _inflateAddress = 2L * Number(data, 0, 4);
                        _inflater = new ZlibCodec(CompressionMode.Decompress);
                        Reply(RadioReady);
                    }
                    break;
                case 0x3D:
                    Inflate(data);
                    break;
                case 0x70:
                    if (IsSelected())
                    {
                        SendMessage(FlashUniqueId, _selected.UniqueId);
                        Reply(RadioReady);
                    }
                    break;
                case 0x48:
                    ReportSystemConfigurationTable();
                    break;
                default:
                    Reply(CommandNotRecognised, RadioReady);
                    break;
            }
        }

        private void SetBaudRate(byte[] data)
        {
            if (!HasLength(data, 2))
            {
                return;
            }
            var rate = 1200 * (int) Number(data, 0, 2);
            if (!SupportedBaudRates.Contains(rate))
            {
                Reply(UnsupportedBaudRate, RadioReady);
                return;
            }
            // The radio changes rate without a word, lets the line settle and says Radio Ready at
            // the new rate.
            _radio.BaudRate = rate;
            System.Threading.Thread.Sleep(100);
            _radio.Log("baud rate {0}", rate);
            Reply(RadioReady);
        }

        private void ReportConfiguration()
        {
            foreach (var device in _radio.Devices)
            {
                foreach (var image in device.Images())
                {
                    SendMessage(ConfigurationReport, WideString(image.Value)
                        .Concat(Bytes(image.Key, 4))
                        .Concat(Bytes(0, 2)) // code status: OK
                        .Concat(new byte[] { device.NetworkId, device.Id, 0, (byte) (_radio.ProtectionGroup == 0 ? 0 : 1) })
                        .Concat(Bytes(_radio.ProtectionGroup, 4))
                        .Concat(Bytes(0, 2)) // operation mode: active
                        .ToArray());
                }
            }
            Reply(RadioReady);
        }

        private void SelectMemory(byte[] data)
        {
            if (!HasLength(data, 2))
            {
                return;
            }
            var device = _radio.FindDevice(data[0], data[1]);
            if (device == null)
            {
                Reply(MemoryDeviceUnknown, RadioReady);
                return;
            }
            _selected = device;
            ResetWrites();
            Reply(RadioReady);
        }

        /// <summary>
        /// Authorise FW Load Q-number: [network id][device id][Q code, one character a word]. A device
        /// takes only its own Q codes; a protected radio first asks for its key (Key Required).
        /// </summary>
        private void AuthoriseLoad(byte[] data)
        {
            if (data.Length < 4)
            {
                Reply(DataLengthIncorrect, RadioReady);
                return;
            }
            var device = _radio.FindDevice(data[0], data[1]);
            var qCode = new string(data.Skip(2).Where((b, i) => i % 2 == 1).TakeWhile(b => b != 0).Select(b => (char) b).ToArray());
            _radio.Log("authorise {0} for device {1}", qCode, data[1]);
            if (device == null)
            {
                Reply(MemoryDeviceUnknown, RadioReady);
            }
            else if (!device.Accepts(qCode))
            {
                Reply(AuthenticationError, RadioReady);
            }
            else if (_radio.ProtectionGroup != 0 && !_authorisedGroups.Contains(_radio.ProtectionGroup))
            {
                _keyRequiredFor = device;
                _challenge = new byte[8];
                RandomNumbers.NextBytes(_challenge);
                SendMessage(KeyRequired, new byte[] { 0, 1 }.Concat(Bytes(_radio.ProtectionGroup, 4)).Concat(_challenge).ToArray());
                Reply(RadioReady);
            }
            else
            {
                Authorise(device);
                Reply(AuthenticationOk, RadioReady);
            }
        }

        /// <summary>
        /// Authorise Key: the 8 bytes must be the radio's challenge encrypted with its own key. A radio
        /// without a key accepts none.
        /// </summary>
        private void AuthoriseKey(byte[] data)
        {
            if (!HasLength(data, 8))
            {
                return;
            }
            var accepted = _challenge != null && _radio.Key != null && Encrypt(_challenge, _radio.Key).SequenceEqual(data);
            _challenge = null;
            _radio.Log("key {0}", accepted ? "accepted" : "refused");
            if (accepted)
            {
                _authorisedGroups.Add(_radio.ProtectionGroup);
                Authorise(_keyRequiredFor);
                Reply(AuthenticationOk, RadioReady);
            }
            else
            {
                Reply(AuthenticationError, RadioReady);
            }
        }

        private void Authorise(MemoryDevice device)
        {
            _selected = device;
            _authorised = device;
            ResetWrites();
        }

        private void ResetWrites()
        {
            _writeAddress = -1;
            _inflateAddress = -1;
            _inflater = null;
        }

        private void ReportFlashRegions()
        {
            if (!IsSelected())
            {
                return;
            }
            var regions = _selected.Regions.SelectMany(r => Bytes(r.StartAddress, 4)
                .Concat(Bytes(r.BlockLength / 256, 2))
                .Concat(Bytes((uint) r.BlockCount - 1, 2)));
            SendMessage(FlashRegionsStructure, Bytes((uint) _selected.Regions.Count, 2).Concat(regions).ToArray());
            Reply(RadioReady);
        }

        private void ReportSystemConfigurationTable()
        {
            if (!IsSelected())
            {
                return;
            }
            if (_selected.SystemConfigurationTableAddress == null)
            {
                Reply(MemoryDeviceUnknown, RadioReady);
                return;
            }
            SendMessage(SystemConfigurationInformation,
                Bytes(_selected.SystemConfigurationTableAddress.Value, 4).Concat(WideString("SCT")).ToArray());
            Reply(RadioReady);
        }

        /// <summary>
        /// Flash Unlock/Lock/Erase: for each two-byte block id the radio says Radio Busy as it starts,
        /// then Flash Block Failed if the block could not be done.
        /// </summary>
        private void ForEachBlock(byte[] data, Func<FlashBlock, bool> operation)
        {
            if (!IsAuthorised())
            {
                return;
            }
            for (var i = 0; i + 1 < data.Length; i += 2)
            {
                var index = (int) Number(data, i, 2);
                Reply(RadioBusy);
                if (index >= _selected.Blocks.Count || !operation(_selected.Blocks[index]))
                {
                    Reply(FlashBlockFailed);
                }
            }
            Reply(RadioReady);
        }

        private bool Unlock(FlashBlock block)
        {
            if (block.IsProtected && !_unprotected)
            {
                return false;
            }
            block.IsLocked = false;
            return true;
        }

        private static bool Erase(FlashBlock block)
        {
            if (block.IsLocked)
            {
                return false;
            }
            block.Erase();
            return true;
        }

        private void Write(byte[] data)
        {
            if (!IsAuthorised())
            {
                return;
            }
            if (_writeAddress < 0)
            {
                Reply(NullWriteAddress, RadioReady);
                return;
            }
            var written = _selected.Program(_writeAddress, data, data.Length);
            _writeAddress += data.Length;
            if (written)
            {
                Reply(RadioReady);
            }
            else
            {
                Reply(FlashBlockLocked, RadioReady);
            }
        }

        /// <summary>Flash Write Inflate Data: the next piece of a zlib stream, inflated into flash.</summary>
        private void Inflate(byte[] data)
        {
            if (!IsAuthorised())
            {
                return;
            }
            if (_inflater == null)
            {
                Reply(NullWriteAddress, RadioReady);
                return;
            }
            _inflater.InputBuffer = data;
            _inflater.NextIn = 0;
            _inflater.AvailableBytesIn = data.Length;
            var output = new byte[4096];
            var result = ZlibConstants.Z_OK;
            while (result == ZlibConstants.Z_OK && (_inflater.AvailableBytesIn > 0 || _inflater.AvailableBytesOut == 0))
            {
                _inflater.OutputBuffer = output;
                _inflater.NextOut = 0;
                _inflater.AvailableBytesOut = output.Length;
                result = _inflater.Inflate(FlushType.None);
                var produced = output.Length - _inflater.AvailableBytesOut;
                if (!_selected.Program(_inflateAddress, output, produced))
                {
                    Reply(FlashBlockLocked, RadioReady);
                    return;
                }
                _inflateAddress += produced;
            }
            if (result == ZlibConstants.Z_STREAM_END)
            {
                _inflater = null;
            }
            else if (result != ZlibConstants.Z_OK && result != ZlibConstants.Z_BUF_ERROR)
            {
                Reply(InflateError, RadioReady);
                return;
            }
            Reply(RadioReady);
        }

        private bool IsSelected()
        {
            if (_selected == null)
            {
                Reply(MemoryDeviceUnknown, RadioReady);
                return false;
            }
            return true;
        }

        /// <summary>Flash may only be changed on the device the last authorisation was for.</summary>
        private bool IsAuthorised()
        {
            if (!IsSelected())
            {
                return false;
            }
            if (_selected != _authorised)
            {
                Reply(AuthenticationError, RadioReady);
                return false;
            }
            return true;
        }

        private bool HasLength(byte[] data, int length)
        {
            if (data.Length != length)
            {
                Reply(DataLengthIncorrect, RadioReady);
                return false;
            }
            return true;
        }

        private void Reply(params ushort[] responses)
        {
            _radio.Send(responses.SelectMany(r => Bytes(r, 2)).ToArray());
        }

        private void SendMessage(byte id, byte[] data)
        {
            var packet = new[] { id, (byte) (data.Length / 2) }.Concat(data).ToArray();
            _radio.Send(packet.Concat(Bytes(Checksum(packet), 2)).ToArray());
        }

        private static uint Checksum(byte[] packet)
        {
            ushort sum = 0;
            for (var i = 0; i + 1 < packet.Length; i += 2)
            {
                sum += (ushort) ((packet[i] << 8) | packet[i + 1]);
            }
            return (ushort) (0xFFFF - sum);
        }

        private static uint Number(byte[] data, int offset, int length)
        {
            uint value = 0;
            for (var i = offset; i < offset + length; i++)
            {
                value = (value << 8) | data[i];
            }
            return value;
        }

        private static IEnumerable<byte> Bytes(uint value, int length)
        {
            return Enumerable.Range(0, length).Select(i => (byte) (value >> (8 * (length - 1 - i))));
        }

        /// <summary>A string with one character a word (high byte zero), ending in a zero word.</summary>
        private static IEnumerable<byte> WideString(string text)
        {
            return text.SelectMany(c => new[] { (byte) 0, (byte) c }).Concat(new byte[2]);
        }

        /// <summary>
        /// The Tiny Encryption Algorithm over the 8-byte challenge, its two big-endian words taken in
        /// reverse order, with the 16-byte key as four big-endian words.
        /// </summary>
        internal static byte[] Encrypt(byte[] challenge, byte[] key)
        {
            var k = Enumerable.Range(0, 4).Select(i => Number(key, 4 * i, 4)).ToArray();
            uint v0 = Number(challenge, 4, 4), v1 = Number(challenge, 0, 4), sum = 0;
            for (var i = 0; i < 32; i++)
            {
                sum += 0x9E3779B9;
                v0 += ((v1 << 4) + k[0]) ^ (v1 + sum) ^ ((v1 >> 5) + k[1]);
                v1 += ((v0 << 4) + k[2]) ^ (v0 + sum) ^ ((v0 >> 5) + k[3]);
            }
            return Bytes(v0, 4).Concat(Bytes(v1, 4)).ToArray();
        }
    }
}
