/*
 * Carries raw flash bytes as a raw-data packet; the data constructor appends the given bytes with
 * AddData, and the data field is labelled "Data Read".
 */
using System.Collections.Generic;

using Garteno.Protocols.PacketStructure;

namespace Garteno.Protocols.UpgradeApplication.Packets.Messages
{
    public class FlashData : RawDataPacket
    {
        public FlashData() : base(MessageType.FlashData)
        {
            Name = "MSG_FLASH_DATA";
        }

        public FlashData(IEnumerable<byte> data) : this()
        {
            AddData(data);
        }

        protected override string DataFieldName
        {
            get
            {
                return "Data Read";
            }
        }
    }
}
