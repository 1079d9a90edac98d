/*
 * Converts between unsigned 16-bit values and two-byte arrays in a chosen byte order. Instances
 * are made only through GetBigEndian and GetLittleEndian. Each creates its converter on the first
 * call and returns that same instance afterwards.
 */
using System;

namespace Garteno.Utilities
{
    public class GulliversBitConverter
    {
        private readonly bool _useBigEndian;
        private static GulliversBitConverter _bigEndianConverter;
        private static GulliversBitConverter _littleEndianConverter;

        private GulliversBitConverter(bool useBigEndian)
        {
            _useBigEndian = useBigEndian;
        }

        public static GulliversBitConverter GetBigEndian()
        {
            if (_bigEndianConverter == null)
            {
                _bigEndianConverter = new GulliversBitConverter(true);
            }
            return _bigEndianConverter;
        }

        public static GulliversBitConverter GetLittleEndian()
        {
            if (_littleEndianConverter == null)
            {
                _littleEndianConverter = new GulliversBitConverter(false);
            }
            return _littleEndianConverter;
        }

        public UInt16 ToUInt16(byte[] value, int start)
        {
            // Declare variables
            byte msb;
            // Big endian takes the high byte first: bytes {0x12, 0x34} give 0x1234, while little
            // endian reads them as 0x3412. The array must have both indexes start and start + 1.
            byte lsb;

            // What Endianness have we got?
            if (_useBigEndian)
            {
                // Big endian
                msb = (value[start]);
                lsb = (value[start + 1]);
            }
            else
            {
                // Little endian
                msb = (value[start + 1]);
                lsb = (value[start]);
            }

            // Initialise return value
            UInt16 retval = 0;

            // Assemble short
            retval = (UInt16)((msb << 8) + ((lsb)));

            // Return
            return retval;
        }

        public byte[] GetBytes(UInt16 value)
        {
            byte[] retVal = new byte[2];

            if (_useBigEndian)
            {
                // GetBytes reverses ToUInt16 for the same converter: 0x1234 becomes {0x12, 0x34}
                // in big endian and {0x34, 0x12} in little endian.
                retVal[0] = (byte)(value >> 8);
                retVal[1] = (byte)(value & 0xff);
            }
            else
            {
                retVal[1] = (byte)(value >> 8);
                retVal[0] = (byte)(value & 0xff);
            }

            return retVal;
        }
    }
}
