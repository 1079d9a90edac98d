using Garteno.Protocols.PacketStructure;

namespace Garteno.Protocols.UpgradeApplication.Packets.Fields
{
    /// <summary>
    /// A bit field that exists outside the normal packet structure framework determined
    /// size.
    /// </summary>
    public class OptionalBitField : BitField
    {
        /// <summary>
        /// The number of bytes that are excluded from the end of the packet for a checksum.
        /// </summary>
        protected virtual int ChecksumSizeBytes
        {
            get; 
            private set;
        }

        /// <summary>
        /// Returns true if this field was read successfully.
        /// </summary>
        public bool WasRead
        {
            get;
            private set;
        }

        /// <summary>
        /// Instantiates a new bit field that may exceed its own byte structure.
        /// </summary>
        /// <param name="checksumSizeBytes">The checksum size bytes.</param>
        public OptionalBitField(int checksumSizeBytes)
        {
            ChecksumSizeBytes = checksumSizeBytes;
        }

        public override int Read(byte[] source, int offset)
        {
            int bytesRead = 0;
            // Read only if the field fits before the trailing checksum; otherwise nothing is
            // consumed and WasRead stays false.
            if((source.Length - offset - ChecksumSizeBytes) >= Length)
            {
                bytesRead = base.Read(source, offset);
                WasRead = true;
            }
            // Returns zero when skipped, so following fields start at the same offset.
            return bytesRead;
        }
    }
}
