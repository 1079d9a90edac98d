/*
 * Encodes a character array as one byte per character, converting each byte to its char code on
 * read and each char back to a byte on write. Reading resolves the length first and consumes
 * exactly Length bytes; writing resolves the deferred value first and emits every character of
 * Value.
 */
using System;

namespace Garteno.Protocols.PacketStructure
{
    public class AsciiField : ArrayField<char>
    {
        public AsciiField()
            : base()
        {
        }

        public AsciiField(Boolean fixedLength)
            : base(fixedLength)
        {
        }

        public AsciiField(Func<Int32> calculateLength)
            : base(calculateLength)
        {
        }

        public AsciiField(Func<Char[]> calculateValue)
            : base(calculateValue)
        {
        }

        public AsciiField(Func<Char[]> calculateValue, bool fixedLength)
            : base(calculateValue, fixedLength)
        {
        }

        public AsciiField(Func<int> calculateLength, Func<Char[]> calculateValue)
            : base(calculateLength, calculateValue)
        {
        }

        public override int Read(byte[] source, int offset)
        {
            ResolveFieldLength();

            Int32 length = Length;
            Char[] result = new Char[length];

            // Starts at -1 because it is pre-incremented before use, so the first byte lands in
            // index 0.
            Int32 readCount = -1;
            for (Int32 i = offset; i < (offset + length); i++)
            {
                result[++readCount] = System.Convert.ToChar(source[i]);
            }
            Value = result;

            return length;
        }

        public override int Write(byte[] output, int offset)
        {
            ResolveValue();

            Int32 length = this.Length;
            Int32 current = offset;

            foreach (Char newChar in Value)
            {
                // Convert.ToByte throws OverflowException for any char above 255, so only
                // single-byte characters can be written.
                output[current] = System.Convert.ToByte(newChar);
                ++current;
            }

            // Returns Length, which in variable-length mode matches the characters just written.
            return length;
        }

        public override string ToString()
        {
            return String.Format("{0}: {1}", Name, new string(this.Value));
        }
    }
}
