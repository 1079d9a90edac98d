/*
 * Builds S-record text for the upgrade tests: an S0 header, S2 data records of up to 32 bytes at
 * 24-bit word addresses, and an S8 end record. SRecordFile also writes the text to the folder as
 * id.srec and returns the path.
 */
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text;

namespace GartenoProtocolsUpgradeApplication.Tests
{
    internal static class Images
    {
        /// <summary>
        /// An S-record image file of 16-bit words from a word address on: the identity tag and the id
        /// (one character a word), then a counting pattern.
        /// </summary>
        public static string SRecordFile(string folder, string id, uint address, int words)
        {
            var path = Path.Combine(folder, id + ".srec");
            File.WriteAllText(path, SRecords(id, address, words));
            return path;
        }

        public static string SRecords(string id, uint address, int words)
        {
            // Each id character becomes two bytes, a zero and then the character, and two zero
            // bytes end the id.
            var data = Encoding.ASCII.GetBytes("*/iBbbEl/*")
                .Concat(id.SelectMany(c => new[] { (byte) 0, (byte) c })).Concat(new byte[2]).ToList();
            // Pads to 2 * words bytes with a count-based pattern. Nothing is added if the tag and
            // id are already longer.
            while (data.Count < 2 * words)
            {
                data.Add((byte) (data.Count % 251));
            }
            var text = new StringBuilder(Record("S0", new byte[] { 0, 0 }.Concat(Encoding.ASCII.GetBytes("HDR"))));
            for (var i = 0; i < data.Count; i += 32)
            {
                // Addresses count words, so each 32-byte record advances 16 words. From 0x10000,
                // the second record starts at 0x10010.
                var wordAddress = address + (uint) (i / 2);
                var addressBytes = new[] { (byte) (wordAddress >> 16), (byte) (wordAddress >> 8), (byte) wordAddress };
                text.Append(Record("S2", addressBytes.Concat(data.Skip(i).Take(32))));
            }
            return text.Append(Record("S8", new byte[3])).ToString();
        }

        private static string Record(string type, IEnumerable<byte> payload)
        {
            // The count byte covers the payload plus the checksum byte.
            var bytes = new[] { (byte) (payload.Count() + 1) }.Concat(payload).ToArray();
            // The checksum is the ones' complement of the low byte of the sum of the count,
            // address and data bytes.
            var checksum = (byte) ~bytes.Sum(b => b);
            return type + string.Concat(bytes.Concat(new[] { checksum }).Select(b => b.ToString("X2")).ToArray()) + "\r\n";
        }
    }
}
