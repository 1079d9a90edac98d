/*
 * Common base that starts every upgrade application packet's field list with an identifier field.
 * That field holds the packet type's ID and is sized by the subclass; DataBearingPacket uses one
 * byte.
 */
using System.Collections.Generic;
using Garteno.Protocols.PacketStructure;

namespace Garteno.Protocols.UpgradeApplication.Packets
{
    public abstract class UpgradeApplicationPacket : Packet
    {
        protected UpgradeApplicationPacket(int lengthOfIdFieldInBytes, PacketType packetType)
        {
            Id = new NumberField {Length = lengthOfIdFieldInBytes,
                                  Value = (uint)packetType.PacketId,
                                  Name = "Packet Identifier"};
            PacketId = packetType;
            Fields = new List<Field>();
            Fields.Add(Id);
        }

        public virtual PacketType PacketId { get; protected set; }
        public NumberField Id { get; private set; }
    }
}
