/*
 * Tests the packet-structure field types through SamplePacket, which has one field of each kind.
 * The packet is written, its exact bytes are checked, and the bytes are read back into a fresh
 * packet. Fields go on the wire in Fields-list order. A field's length can come from a delegate
 * evaluated when it is read or written, as Data's comes from Len. Short input and values wider
 * than their field must be refused.
 */
using System;
using System.Linq;
using Garteno.Protocols.PacketStructure;
using Xunit;

namespace GartenoProtocols.Tests
{
    public class PacketStructureTests
    {
        private class Words : ListField<NumberField>
        {
            /// <summary>
            /// The expected bytes show the list as a one-byte count (2) followed by the elements.
            /// </summary>
            public Words() : base(1) { }
            /// <summary>
            /// Called for each element when the list is read back, so every element is two bytes.
            /// </summary>
            protected override NumberField Create() { return new NumberField { Length = 2 }; }
        }

        // Id(2) | Kind:3 Flags:5 | Len(1) | Data(Len) | Name(fixed 4 chars) | Words(count + 2 each) | Hex | rest
        private class SamplePacket : Packet
        {
            public NumberField Id = new NumberField { Length = 2, Name = "Id" };
            /// <summary>
            /// Kind and Flags share one byte. Kind 5 (101) fills the top three bits and Flags 0x11
            /// (10001) the low five, giving 0xB1.
            /// </summary>
            public BitField Kind = new BitField { BitLength = 3, Offset = 0, Name = "Kind" };
            public BitField Flags = new BitField { BitLength = 5, Offset = 3, Name = "Flags" };
            public NumberField Len = new NumberField { Length = 1, Name = "Len" };
            public DataField Data;
            /// <summary>
            /// With the true argument, a shorter value is padded with zero bytes to Length: "AB" is
            /// written as 'A', 'B', 0, 0 and reads back as "AB\0\0".
            /// </summary>
            public AsciiField Text = new AsciiField(true) { Length = 4, Name = "Text" };
            public Words List = new Words();
            /// <summary>
            /// Two bytes, each written as two ASCII hex digits: 0x0A gives "0A" and 0xF1 gives
            /// "F1".
            /// </summary>
            public HexAsciiField Hex = new HexAsciiField(() => 2) { Name = "Hex" };
            public GreedyDataField Rest = new GreedyDataField { Name = "Rest" };

            public SamplePacket()
            {
                // Built in the constructor because its length delegate reads the instance field
                // Len, which a field initialiser may not reference.
                Data = new DataField(() => (int)Len.Value) { Name = "Data" };
                Fields = new Field[] { Id, Kind, Flags, Len, Data, Text, List, Hex, Rest }.ToList();
            }
        }

        [Fact]
        public void ChainedFieldsWriteAndReadBack()
        {
            var sent = new SamplePacket();
            sent.Id.Value = 0x1234;
            sent.Kind.Value = 5;
            sent.Flags.Value = 0x11;
            sent.Data.Value = new byte[] { 0xAA, 0xBB, 0xCC };
            // Data's length is taken from Len, not from the data, so the two must agree.
            sent.Len.Value = 3;
            sent.Text.Value = "AB".ToCharArray();
            sent.List.Add(new NumberField { Length = 2, Value = 0x0102 });
            sent.List.Add(new NumberField { Length = 2, Value = 0x0304 });
            sent.Hex.Value = new[] { new HexAsciiByte(0x0A), new HexAsciiByte(0xF1) };
            sent.Rest.Value = new byte[] { 9, 8 };

            var bytes = sent.ToArray();

            // Numbers are big-endian: Id 0x1234 is written as 0x12, 0x34.
            Assert.Equal(new byte[]
            {
                0x12, 0x34, 0xB1, 3, 0xAA, 0xBB, 0xCC, (byte)'A', (byte)'B', 0, 0,
                2, 1, 2, 3, 4, (byte)'0', (byte)'A', (byte)'F', (byte)'1', 9, 8
            }, bytes);

            var received = new SamplePacket();
            // Read returns the number of bytes consumed, which is all of them because Rest takes
            // the remainder.
            Assert.Equal(bytes.Length, received.Read(bytes, 0));
            Assert.Equal(0x1234u, received.Id.Value);
            Assert.Equal(5, received.Kind.Value);
            Assert.Equal(0x11, received.Flags.Value);
            Assert.Equal(new byte[] { 0xAA, 0xBB, 0xCC }, received.Data.Value);
            Assert.Equal("AB\0\0", new string(received.Text.Value));
            Assert.Equal(new uint[] { 0x0102, 0x0304 }, received.List.Values.Select(f => f.Value).ToArray());
            Assert.Equal(new byte[] { 0x0A, 0xF1 }, received.Hex.Value.Select(h => h.ToByte()).ToArray());
            Assert.Equal(new byte[] { 9, 8 }, received.Rest.Value);
        }

        [Fact]
        public void ShortInputIsAMalformedPacket()
        {
            // Len says 5 bytes of Data, but only one follows.
            var bytes = new byte[] { 0x12, 0x34, 0xB1, 5, 0xAA };
            Assert.Throws<MalformedPacketException>(() => new SamplePacket().Read(bytes, 0));
        }

        [Fact]
        public void FieldValuesOutsideTheirWidthAreRefused()
        {
            var bits = new BitField { BitLength = 3 };
            // Three bits hold 0 to 7, so 8 is refused.
            Assert.Throws<ArgumentOutOfRangeException>(() => bits.Value = 8);
            // A five-byte NumberField is refused as soon as Length is set.
            Assert.Throws<ArgumentOutOfRangeException>(() => new NumberField { Length = 5 });
            var text = new AsciiField(true) { Length = 2 };
            // Three characters do not fit a two-character field.
            Assert.Throws<ArgumentOutOfRangeException>(() => text.Value = "ABC".ToCharArray());
        }
    }
}
