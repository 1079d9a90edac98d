/*
 * Holds raw bytes copied straight between the buffer and its array, with bounds checks that throw
 * IndexOutOfRangeException, which Packet.Read turns into a MalformedPacketException. Read resolves
 * the length first and takes exactly Length bytes; Write resolves the deferred value and writes
 * exactly Length bytes, cutting a fixed-length value short or zero-padding a shorter one.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;

namespace Garteno.Protocols.PacketStructure
{
    public class DataField : ArrayField<byte>
    {
        public DataField() : base() { }
        public DataField(Boolean fixedLength) : base(fixedLength) { }
        public DataField(Func<Int32> deferredLength) : base(deferredLength) { }
        public DataField(Func<Byte[]> deferredValue) : base(deferredValue) { }
        public DataField(Func<Byte[]> deferredValue, Boolean fixedLength) : base(deferredValue, fixedLength) { }
        public DataField(Func<Int32> deferredLength, Func<Byte[]> deferredValue) : base(deferredLength, deferredValue) { }

        public override Int32 Read(byte[] source, Int32 offset)
        {
            ResolveFieldLength();
            Int32 length = Length;

            // Bounds checks
            if (offset < 0 || source.Length < (offset + length))
            {
                throw new IndexOutOfRangeException();
            }

            Byte[] result = new Byte[Length];
            Array.Copy(source, offset, result, 0, length);
            Value = result;

            return length;
        }

        public override Int32 Write(byte[] output, Int32 offset)
        {
            ResolveValue();
            Int32 length = Length;

            // Bounds checks
            if (offset < 0 || output.Length < (offset + length))
            {
                throw new IndexOutOfRangeException();
            }

            Byte[] outBuffer = null;
            Byte[] value = Value;

            if (value != null)
            {
                // Fixed-length fields send only the first Length bytes; otherwise the value is
                // used whole and the copy below takes its first Length bytes.
                outBuffer = FixedLength ? value.Take(length).ToArray()  : value;
            }

            // A shorter or missing value is copied into a zeroed buffer so the tail is written as
            // zero bytes; example: value AB with Length 3 writes AB 00 00.
            if (value == null || value.Length < length)
            {
                outBuffer = new Byte[length];
                if (value != null)
                {
                    value.CopyTo(outBuffer, 0);
                }
            }

            Array.Copy(outBuffer, 0, output, offset, length);
            return length;
        }

        public override string ToString()
        {
            StringBuilder result = new StringBuilder();
            Byte[] value = Value;

            // An empty value prints as the name and colon alone, without the 0x prefix.
            if (value.Length != 0)
            {
                result.Append("0x");
                foreach (Byte b in Value)
                {
                    result.Append(b.ToString("X2"));
                }
            }

            return String.Format("{0}: {1}",
                Name,
                result.ToString());
        }
    }
}
