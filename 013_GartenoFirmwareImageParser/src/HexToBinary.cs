/*
 * Converts two uppercase ASCII hex characters to a byte through a table built once and shared by
 * every caller. The table index is the first character's code shifted left eight bits plus the
 * second's; for example "A3" gives 0x41 << 8 + 0x33 = 0x4133, which holds 0xA3.
 */
using System;
using System.Text;

namespace Garteno.FirmwareImageParser
{
    public class HexToBinary
    {
        private byte[] _lookup;

        private static HexToBinary _hexToBinary;
        /// <summary>
        /// Creates the shared converter on the first call and returns the same instance afterwards.
        /// </summary>
        public static HexToBinary GetConverter()
        {
            if (_hexToBinary == null)
            {
                _hexToBinary = new HexToBinary();
            }
            return _hexToBinary;
        }

        private HexToBinary()
        {
            _lookup = new byte[0xFFFF];
            // Only the uppercase pairs produced by "X2" are filled in; every other index keeps the
            // default value 0.
            for (int i = 0x00; i <= 0xFF; i++)
            {
                var byteStr = i.ToString("X2");
                var ab = Encoding.ASCII.GetBytes(byteStr);
                int index = (ab[0] << 8) + ab[1];
                _lookup[index] = (byte)i;
            }
        }

        /// <summary>
        /// Reads the two bytes at startIndex and startIndex + 1; the caller must make sure both
        /// exist.
        /// </summary>
        public byte Convert(byte[] data, int startIndex)
        {
            int index = (data[startIndex] << 8) + data[startIndex + 1];
            return _lookup[index];
        }
    }
}
