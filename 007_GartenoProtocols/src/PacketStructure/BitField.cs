/*
 * Represents a run of one to eight bits inside a single byte, with Offset counted from the most
 * significant bit. Read masks and shifts the bits out of source[offset]; Write clears those bits
 * in output[offset] and ORs in the new value, so several bit fields can share one byte. Both
 * return 1 only when the field ends on the byte's last bit, so the containing field moves to the
 * next byte after the last bit field of an octet. BitLength must be set before reading or
 * assigning Value, since it defines both the allowed range and the mask, and Offset plus BitLength
 * must not exceed 8.
 */
using System;
using System.Linq;

using Garteno.Utilities;

namespace Garteno.Protocols.PacketStructure
{
    public class BitField : Field
    {
        private Byte _value;
        private Byte _offset;
        private Byte _bitLength;
        private Func<Byte> _tellMeLater;
        private Range<Byte> _valueRange = new Range<byte>(0, 0);

        public BitField()
        {
            _tellMeLater = null;
        }

        public BitField(Func<Byte> getValueToWrite)
        {
            _tellMeLater = getValueToWrite;
        }

        public Byte Offset
        {
            get { return _offset; }
            set
            {
                if (value > 7)
                {
                    throw new ArgumentOutOfRangeException();
                }

                _offset = value;
            }
        }

        public Byte BitLength
        {
            get { return _bitLength; }
            set
            {
                if (value > 8 || value == 0)
                {
                    throw new ArgumentOutOfRangeException();
                }
                _bitLength = value;

                // The largest value is 2^bits - 1: 3 bits allow 0 to 7, and 8 bits allow 0 to 255,
                // which still fits the byte cast.
                this._valueRange = new Range<Byte>(
                    this.Name, 0, (Byte)((Math.Pow(2, (Double)this._bitLength)) - 1));
            }
        }

        public Byte Value
        {
            get { return _value; }
            set
            {
                if (!this._valueRange.Includes(value))
                {
                    throw new ArgumentOutOfRangeException(
                        String.Format("Maximum value for '{0}' is {1} ({2}-bit field).",
                        Name,
                        _valueRange.Max,
                        this._bitLength));
                }
                _value =value;
            }
        }

        public override object GetValue()
        {
            return Value;
        }

        public override Int32 Length
        {
            get
            {
                // Example: offset 5 with 3 bits ends on the last bit and counts as one byte;
                // offset 0 with 3 bits counts as zero.
                if ((_offset + _bitLength) == 8)
                {
                    return 1;
                }
                else
                {
                    return 0;
                }
            }
            set
            {
                throw new InvalidOperationException();
            }
        }

        public override int Read(byte[] source, int offset)
        {
            // Example with 3 bits at offset 2: the mask is 0x38, so byte 0xAC gives 0x28, shifted
            // right by 3 to 5.
            Byte value = (Byte)(source[offset] & MASK_LOOKUP[_bitLength - 1][_offset]);
            value >>= (8 - (_bitLength + _offset));
            Value = value;

            // Adjust return value to indicate whether this field
            // occupies the entire octet.
            Int32 result = 0;
            if ((_offset + _bitLength) == 8)
            {
                result = 1;
            }

            return result;
        }

        public override int Write(byte[] output, int offset)
        {
            ResolveValue();

            // Only this field's bits are cleared, leaving neighbouring fields in the same byte
            // intact.
            Byte current = (Byte)(output[offset] & ~MASK_LOOKUP[_bitLength - 1][_offset]);
            // Shifting left by 8 - bits puts the value at the top of the byte, then right by
            // offset moves it into place: 5 in 3 bits at offset 2 becomes 0xA0, then 0x28.
            Byte newValue = (Byte)(Value << (8 - _bitLength) >> _offset);
            newValue |= current;
            output[offset] = newValue;

            // Adjust return value to indicate whether this field
            // occupies the entire octet.
            Int32 result = 0;
            if ((_offset + _bitLength) == 8)
            {
                result = 1;
            }

            return result;
        }

        private void ResolveValue()
        {
            if (_tellMeLater != null)
            {
                Value = _tellMeLater();
            }
        }

        /// <summary>
        /// Row n-1 holds the masks for an n-bit field, one per starting offset, so each row is one
        /// shorter as the field grows.
        /// </summary>
        private static Byte[][] MASK_LOOKUP = new Byte[][]
        {
            new Byte[]{ 0x80, 0x40, 0x20, 0x10, 0x8, 0x4, 0x2, 0x1 },
            new Byte[]{ 0xC0, 0x60, 0x30, 0x18, 0xC, 0x6, 0x3 },
            new Byte[]{ 0xE0, 0x70, 0x38, 0x1C, 0xE, 0x7 },
            new Byte[]{ 0xF0, 0x78, 0x3C, 0x1E, 0xF },
            new Byte[]{ 0xF8, 0x7C, 0x3E, 0x1F },
            new Byte[]{ 0xFC, 0x7E, 0x3F },
            new Byte[]{ 0xFE, 0x7F },
            new Byte[]{ 0xFF }
        };
    }
}
