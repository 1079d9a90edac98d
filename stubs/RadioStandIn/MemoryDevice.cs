// Part of the radio stand-in (see Program.cs): one memory device of the radio (a flash chip), with
// its blocks, their lock state and contents, and the firmware images found in them.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;

namespace RadioStandIn
{
    /// <summary>
    /// A 16-bit flash memory device. Addresses count 16-bit words, as in the S-records written to it.
    /// A firmware image is known by its identity: the tag "*/iBbbEl/*" followed by its id string
    /// ("QCODE_VERSION", one character per word or per byte), as the image files carry it.
    /// </summary>
    internal sealed class MemoryDevice
    {
        private static readonly byte[] IdentityTag = Encoding.ASCII.GetBytes("*/iBbbEl/*");

        public MemoryDevice(byte networkId, byte id, params string[] acceptedQCodes)
        {
            NetworkId = networkId;
            Id = id;
            AcceptedQCodes = acceptedQCodes;
            Regions = new List<FlashRegion>();
            Blocks = new List<FlashBlock>();
            UniqueId = new byte[] { 0x52, 0x41, 0x44, 0x49, 0x4F, 0x00, networkId, id };
        }

        public byte NetworkId { get; set; }
        public byte Id { get; private set; }

        /// <summary>The Q codes of the firmware this device may be loaded with.</summary>
        public IEnumerable<string> AcceptedQCodes { get; private set; }

        public IList<FlashRegion> Regions { get; private set; }

        /// <summary>All blocks in region order; a block's index is its id in flash commands.</summary>
        public IList<FlashBlock> Blocks { get; private set; }

        /// <summary>Where the system configuration table lives, or null when the device has none.</summary>
        public uint? SystemConfigurationTableAddress { get; set; }

        public byte[] UniqueId { get; private set; }

        /// <summary>
        /// Adds a region of equal blocks, locked and erased. Blocks of a protected region can only be
        /// unlocked in unprotected upgrade mode.
        /// </summary>
        public void AddRegion(uint startAddress, uint blockLength, int blockCount, bool isProtected)
        {
            Regions.Add(new FlashRegion { StartAddress = startAddress, BlockLength = blockLength, BlockCount = blockCount });
            for (var i = 0; i < blockCount; i++)
            {
                var block = new FlashBlock
                {
                    StartAddress = (uint) (startAddress + i * blockLength),
                    Length = blockLength,
                    Data = new byte[2 * blockLength],
                    IsLocked = true,
                    IsProtected = isProtected
                };
                block.Erase();
                Blocks.Add(block);
            }
        }

        public bool Accepts(string qCode)
        {
            return AcceptedQCodes.Contains(qCode);
        }

        /// <summary>Puts a factory image (just its identity) at a word address.</summary>
        public void Load(uint address, string id)
        {
            var identity = IdentityTag.Concat(id.SelectMany(c => new[] { (byte) 0, (byte) c })).Concat(new byte[2]);
            var block = BlockAt(address);
            identity.ToArray().CopyTo(block.Data, (int) (2 * (address - block.StartAddress)));
        }

        public FlashBlock BlockAt(uint address)
        {
            return Blocks.FirstOrDefault(b => address >= b.StartAddress && address < b.StartAddress + b.Length);
        }

        /// <summary>
        /// Programs bytes from a byte address (twice the word address) on. Flash bits only go from 1
        /// to 0, so unerased flash keeps what was there. Fails at a locked or missing block.
        /// </summary>
        public bool Program(long byteAddress, byte[] data, int count)
        {
            for (var i = 0; i < count; i++, byteAddress++)
            {
                var block = BlockAt((uint) (byteAddress / 2));
                if (block == null || block.IsLocked)
                {
                    return false;
                }
                block.Data[byteAddress - 2 * block.StartAddress] &= data[i];
            }
            return true;
        }

        /// <summary>The images in this device: each identity found in its blocks, with its address.</summary>
        public IEnumerable<KeyValuePair<uint, string>> Images()
        {
            foreach (var block in Blocks)
            {
                for (var i = 0; i + IdentityTag.Length <= block.Data.Length; i++)
                {
                    var j = 0;
                    while (j < IdentityTag.Length && block.Data[i + j] == IdentityTag[j])
                    {
                        j++;
                    }
                    if (j == IdentityTag.Length)
                    {
                        var id = ReadId(block.Data, i + IdentityTag.Length);
                        if (id.Length > 0)
                        {
                            yield return new KeyValuePair<uint, string>((uint) (block.StartAddress + i / 2), id);
                        }
                    }
                }
            }
        }

        /// <summary>True when the two-byte block ids hold the block of the system configuration table.</summary>
        public bool TableBlockIn(byte[] blockIds)
        {
            if (SystemConfigurationTableAddress == null)
            {
                return false;
            }
            var table = Blocks.IndexOf(BlockAt(SystemConfigurationTableAddress.Value));
            for (var i = 0; i + 1 < blockIds.Length; i += 2)
            {
                if (((blockIds[i] << 8) | blockIds[i + 1]) == table)
                {
                    return true;
                }
            }
            return false;
        }

        /// <summary>
        /// The words that follow the identity of the image at a word address (its tag, its id one
        /// character a word and a zero word), or null when no image starts there.
        /// </summary>
        public ushort[] WordsAfterImage(uint address, int count)
        {
            var block = BlockAt(address);
            var i = (int) (2 * (address - block.StartAddress));
            if (i + IdentityTag.Length > block.Data.Length || !IdentityTag.SequenceEqual(block.Data.Skip(i).Take(IdentityTag.Length)))
            {
                return null;
            }
            for (i += IdentityTag.Length; i + 1 < block.Data.Length && (block.Data[i] != 0 || block.Data[i + 1] != 0); i += 2)
            {
            }
            i += 2;
            var words = new ushort[count];
            for (var w = 0; w < count && i + 1 < block.Data.Length; w++, i += 2)
            {
                words[w] = (ushort) ((block.Data[i] << 8) | block.Data[i + 1]);
            }
            return words;
        }

        /// <summary>Reads an id string: one character a word (high byte zero) or one a byte.</summary>
        private static string ReadId(byte[] data, int offset)
        {
            var step = 1;
            if (offset < data.Length && data[offset] == 0)
            {
                offset++;
                step = 2;
            }
            var id = new StringBuilder();
            for (var i = offset; i < data.Length && id.Length < 32 && data[i] > 0x20 && data[i] < 0x7F; i += step)
            {
                id.Append((char) data[i]);
            }
            return id.ToString();
        }
    }

    internal sealed class FlashRegion
    {
        public uint StartAddress { get; set; }
        public uint BlockLength { get; set; }
        public int BlockCount { get; set; }
    }

    internal sealed class FlashBlock
    {
        public uint StartAddress { get; set; }
        public uint Length { get; set; }
        public byte[] Data { get; set; }
        public bool IsLocked { get; set; }
        public bool IsProtected { get; set; }

        public void Erase()
        {
            for (var i = 0; i < Data.Length; i++)
            {
                Data[i] = 0xFF;
            }
        }
    }
}
