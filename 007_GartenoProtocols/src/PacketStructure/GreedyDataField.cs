namespace Garteno.Protocols.PacketStructure
{
    /// <summary>
    /// If you use this field type in a packet, make sure it appears at the end of your packet.  This field
    /// uses all the remaining bytes in the packet during a read operation so the offset field will always
    /// have an ending index of source.Length - 1.
    /// </summary>
    public class GreedyDataField : DataField
    {
        /// <summary>
        /// Sets Length to all remaining bytes before reading. For example, a 10-byte source read at
        /// offset 4 gives 6 bytes.
        /// </summary>
        public override int Read(byte[] source, int offset)
        {
            Length = source.Length - offset;
            return base.Read(source, offset);
        }
    }
}
