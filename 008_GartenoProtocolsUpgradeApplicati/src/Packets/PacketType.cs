/*
 * Identifies packet types from the first 16-bit word of a packet. Bit 15 clear means data-bearing,
 * with the ID in the high byte and the word count in the low byte.
 */
namespace Garteno.Protocols.UpgradeApplication.Packets
{
    public class PacketType
    {
        public virtual ushort PacketId { get; protected set; }

        protected PacketType(ushort packetId)
        {
            PacketId = packetId;
        }

        protected PacketType()
        {
        }

        public static bool IsDataBearing(ushort firstWord)
        {
            return !(firstWord & 0x8000).Equals(0x8000);
        }

        public static PacketType GetPacketType(ushort firstWord)
        {
            if (IsDataBearing(firstWord))
            {
                return new PacketType((ushort) (firstWord >> 8));
            }
            return new PacketType(firstWord);
        }

        /// <summary>
        /// Gives the whole packet length in bytes. A data-bearing word counts two bytes of ID and
        /// count, two per data word and a two-byte checksum, so 0x4704 gives 2 × 4 + 4 = 12. Any
        /// other word is just the word itself.
        /// </summary>
        public static uint CalculateByteCount(ushort firstWord)
        {
            if (IsDataBearing(firstWord))
            {
                return (uint) ((2*(firstWord & 0xFF)) + 4);
            }
            return 2;
        }

        /// <summary>
        /// Equality rests on PacketId alone, so a plain PacketType from GetPacketType equals the
        /// CommandType with the same ID.
        /// </summary>
        public override bool Equals(object obj)
        {
            var compareTo = obj as PacketType;
            return (null != compareTo) && GetHashCode() == compareTo.GetHashCode();
        }

        public override int GetHashCode()
        {
            return PacketId; 
        }
    }

    public abstract class DataBearingType : PacketType
    {
        protected DataBearingType(ushort packetId)
            : base(packetId)
        {
        }
    }
}
