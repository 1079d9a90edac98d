/*
 * Encodes bytes as pairs of hexadecimal ASCII characters, two buffer bytes per value. HexAsciiByte
 * wraps one byte and converts it to and from a two-character uppercase hex form; HexAsciiField is
 * an array of these whose Length is counted in characters, double the element count kept by the
 * base class. Read parses Length/2 pairs from the buffer and Write emits two characters per value,
 * returning the bytes written.
 */
using System;
using System.Linq;
using System.Text;

namespace Garteno.Protocols.PacketStructure
{
    /// <summary>
    /// Hex Ascii value.
    /// </summary>
    public struct HexAsciiByte
    {
        public HexAsciiByte(Byte value)
        {
            this._b = value;
        }

        public static HexAsciiByte Parse(String hexAscii)
        {
            // Exactly two characters are required; base-16 conversion accepts either letter case
            // and throws FormatException on non-hex input, so "3f" parses to 63.
            if (hexAscii.Length != 2)
            {
                throw new ArgumentOutOfRangeException("hexAscii");
            }

            Byte value = System.Convert.ToByte(hexAscii, 16);
            return new HexAsciiByte(value);
        }

        public static HexAsciiByte Parse(Char[] hexAscii)
        {
            return HexAsciiByte.Parse(new String(hexAscii));
        }

        public Char[] ToCharArray()
        {
            // Pads to two digits and uppercases, so 10 becomes "0A" and 255 becomes "FF".
            const Char pad = '0';
            return System.Convert.ToString(this._b, 16).PadLeft(2, pad).ToUpper().ToCharArray();
        }

        public Byte ToByte()
        {
            return this._b;
        }

        public override string ToString()
        {
            return this._b.ToString(new Formatter());
        }

        public static Boolean TryParse(String hexAscii, out HexAsciiByte value)
        {
            // Any exception from Parse, such as wrong length, null or non-hex input, gives false
            // with a default value of zero.
            value = new HexAsciiByte();
            Boolean result = false;
            try
            {
                value = Parse(hexAscii);
                result = true;
            }
            catch (Exception) { }
            return result;
        }

        public static Boolean TryParse(Char[] hexAscii, out HexAsciiByte value)
        {
            return TryParse(new String(hexAscii), out value);
        }

        private class Formatter : IFormatProvider, ICustomFormatter
        {
            #region IFormatProvider Members

            public Object GetFormat(Type formatType)
            {
                if (formatType == typeof(ICustomFormatter)) return this;
                else return null;
            }

            #endregion

            #region ICustomFormatter Members
            public String Format(String format, Object arg, IFormatProvider formatProvider)
            {
                Byte b = (Byte)arg;
                const Char pad = '0';
                return System.Convert.ToString(b, 16).PadLeft(2, pad).ToUpper();
            }
            #endregion
        }

        private Byte _b;
    }

    /// <summary>
    /// Holds a list of hex ascii bytes.
    /// </summary>
    public class HexAsciiField : ArrayField<HexAsciiByte>
    {
        public HexAsciiField() : base() { }
        public HexAsciiField(Boolean fixedLength) : base(fixedLength) { }
        public HexAsciiField(Func<HexAsciiByte[]> deferredValue) : base(deferredValue) { }
        public HexAsciiField(Func<Int32> deferredLength) : base(deferredLength) { }
        public HexAsciiField(Func<Int32> deferredLength, Func<HexAsciiByte[]> deferredValue) : base(deferredLength, deferredValue) { }
        public HexAsciiField(Func<HexAsciiByte[]> deferredValue, Boolean fixedLength) : base(deferredValue, fixedLength) { }

        /// <summary>
        /// Counted in characters, two for each value.
        /// </summary>
        public override Int32 Length
        {
            get
            {
                // Example: three stored values give Length 6; setting 7 stores 3, because the
                // division truncates.
                return base.Length * 2;
            }
            set
            {
                base.Length = value / 2;
            }
        }
        #region Field Strategy Implementation

        public override Int32 Read(byte[] source, Int32 offset)
        {
            ResolveFieldLength();

            Int32 i = offset;
            // Length is in characters, so halving it gives the number of values, each taking two
            // buffer bytes.
            Int32 count = this.Length / 2;
            HexAsciiByte[] result = new HexAsciiByte[count];

            for (Int32 n = 0; n < count; n++)
            {
                // The first index reads the current byte and ++i the next; the i++ below then
                // moves past the pair.
                result[n] = HexAsciiByte.Parse(new Char[] { System.Convert.ToChar(source[i]), System.Convert.ToChar(source[++i]) });
                i++;
            }
            this.Value = result;

            // Returns characters consumed, twice the number of values parsed.
            return this.Length;
        }

        public override Int32 Write(byte[] output, Int32 offset)
        {
            ResolveValue();

            Int32 i = offset;
            foreach (HexAsciiByte b in this.Value)
            {
                Char[] ba = b.ToCharArray();
                output[i] = System.Convert.ToByte(ba[0]);
                output[++i] = System.Convert.ToByte(ba[1]);
                i++;
            }
            // Returns bytes actually written, two per value in Value, which can differ from Length
            // in fixed-length mode.
            return i - offset;
        }
        #endregion

        public override string ToString()
        {
            StringBuilder result = new StringBuilder();
            HexAsciiByte[] value = this.Value;
            if (value.Length != 0)
            {
                result.Append("0x");
                foreach (HexAsciiByte b in Value)
                {
                    // Shows the underlying byte values, not their ASCII characters.
                    result.Append(b.ToByte().ToString("X2"));
                }
            }

            return String.Format("{0}: {1}",
                Name,
                result.ToString());
        }
    }
}
