// Part of the radio stand-in (see Program.cs): the configuration database of the radio's body, the
// items of each partition as the programming mode stores them.
using System;
using System.Collections.Generic;
using System.Linq;

namespace RadioStandIn
{
    /// <summary>
    /// Partition 0 (calibration), partition 1 (the main database) and partition 2 (a portable's
    /// head, empty until programmed), each item's data as it was
    /// written. Values are packed least significant bit first. Items 1 and 2 describe the others:
    /// item 1 a record of 40 bits an item (item 16 bits, record count 16, number of fields 8),
    /// item 2 a record of 56 bits a field (item 16, field index 8, data type 8, bits 8 (of an
    /// element for strings and arrays), most elements 16). A string or array field of variable
    /// length (types 10 and 11) starts with its element count in as few bits as hold the most
    /// elements; a fixed one (12, 14) always has the most.
    /// </summary>
    internal sealed class ConfigurationDatabase
    {
        private readonly Dictionary<int, Dictionary<int, byte[]>> _partitions = new Dictionary<int, Dictionary<int, byte[]>>();

        /// <summary>
        /// A new radio: its serial number (item 34) and database version (item 39) in the main
        /// database, which items 1 and 2 describe.
        /// </summary>
        public ConfigurationDatabase(uint serialNumber, ushort databaseVersion)
        {
            _partitions[0] = new Dictionary<int, byte[]>();
            _partitions[2] = new Dictionary<int, byte[]>();
            var itemTable = new BitWriter();
            var fieldTable = new BitWriter();
            foreach (var item in new[] { new[] { 34, 32 }, new[] { 39, 16 } })
            {
                itemTable.Write(item[0], 16).Write(1, 16).Write(1, 8);
                fieldTable.Write(item[0], 16).Write(0, 8).Write(0, 8).Write(item[1], 8).Write(0, 16);
            }
            _partitions[1] = new Dictionary<int, byte[]>
            {
                { 1, itemTable.ToArray() },
                { 2, fieldTable.ToArray() },
                { 34, BitConverter.GetBytes(serialNumber) },
                { 39, BitConverter.GetBytes(databaseVersion) },
            };
        }

        public bool HasPartition(int partition)
        {
            return _partitions.ContainsKey(partition);
        }

        public Dictionary<int, byte[]> Partition(int partition)
        {
            return _partitions[partition];
        }

        public void Replace(int partition, Dictionary<int, byte[]> items)
        {
            _partitions[partition] = items;
        }

        /// <summary>
        /// Whether items 1 and 2 of the partition describe the item.
        /// </summary>
        public bool Describes(int partition, int item)
        {
            return _partitions.ContainsKey(partition) && _partitions[partition].ContainsKey(item) &&
                   RecordCount(partition, item) >= 0 && Fields(partition, item).Any();
        }

        /// <summary>
        /// The values of the fields firstField to lastField of the records first to last (from 0),
        /// packed one after the other.
        /// </summary>
        public byte[] ReadFields(int partition, int item, int first, int last, int firstField, int lastField)
        {
            var fields = Fields(partition, item).ToList();
            var data = new BitReader(_partitions[partition][item]);
            var selected = new BitWriter();
            var records = Math.Min(last, RecordCount(partition, item) - 1);
            for (var record = 0; record <= records; record++)
            {
                foreach (var field in fields)
                {
                    var bits = data.Copy(field);
                    if (record >= first && field[0] >= firstField && field[0] <= lastField)
                    {
                        foreach (var bit in bits)
                        {
                            selected.Write(bit, 1);
                        }
                    }
                }
            }
            return selected.ToArray();
        }

        private int RecordCount(int partition, int item)
        {
            byte[] table;
            if (!_partitions[partition].TryGetValue(1, out table))
            {
                return -1;
            }
            var reader = new BitReader(table);
            while (reader.BitsLeft >= 40)
            {
                int id = (int) reader.Read(16), count = (int) reader.Read(16);
                reader.Read(8);
                if (id == item)
                {
                    return count;
                }
            }
            return -1;
        }

        /// <summary>
        /// The fields of the item as item 2 gives them: index, data type, bits, most elements.
        /// </summary>
        private IEnumerable<int[]> Fields(int partition, int item)
        {
            byte[] table;
            if (!_partitions[partition].TryGetValue(2, out table))
            {
                yield break;
            }
            var reader = new BitReader(table);
            while (reader.BitsLeft >= 56)
            {
                var field = new[] { (int) reader.Read(16), (int) reader.Read(8), (int) reader.Read(8), (int) reader.Read(8), (int) reader.Read(16) };
                if (field[0] == item)
                {
                    yield return field.Skip(1).ToArray();
                }
            }
        }

        private sealed class BitReader
        {
            private readonly byte[] _data;
            private int _position;

            public BitReader(byte[] data)
            {
                _data = data;
            }

            public int BitsLeft
            {
                get { return _data.Length * 8 - _position; }
            }

            public long Read(int bits)
            {
                long value = 0;
                for (var i = 0; i < bits; i++, _position++)
                {
                    if (_position / 8 < _data.Length && ((_data[_position / 8] >> (_position % 8)) & 1) != 0)
                    {
                        value |= 1L << i;
                    }
                }
                return value;
            }

            /// <summary>
            /// The bits of the next value of the field (index, type, bits, most elements).
            /// </summary>
            public List<long> Copy(int[] field)
            {
                int type = field[1], bits = field[2], most = field[3];
                var count = 1;
                var copied = new List<long>();
                if (type == 10 || type == 11 || type == 12 || type == 14)
                {
                    var elementBits = bits > 0 ? bits : 8;
                    count = most;
                    if (type == 10 || type == 11)
                    {
                        var countBits = 1;
                        while ((1L << countBits) <= most)
                        {
                            countBits++;
                        }
                        count = (int) Read(countBits);
                        copied.AddRange(Bits(count, countBits));
                    }
                    bits = elementBits;
                }
                for (var i = 0; i < count; i++)
                {
                    copied.AddRange(Bits(Read(bits), bits));
                }
                return copied;
            }

            private static IEnumerable<long> Bits(long value, int count)
            {
                return Enumerable.Range(0, count).Select(i => (value >> i) & 1);
            }
        }

        private sealed class BitWriter
        {
            private readonly List<byte> _data = new List<byte>();
            private int _position;

            public BitWriter Write(long value, int bits)
            {
                for (var i = 0; i < bits; i++, _position++)
                {
                    if (_position % 8 == 0)
                    {
                        _data.Add(0);
                    }
                    if (((value >> i) & 1) != 0)
                    {
                        _data[_position / 8] |= (byte) (1 << (_position % 8));
                    }
                }
                return this;
            }

            public byte[] ToArray()
            {
                return _data.ToArray();
            }
        }
    }
}
