/*
 * Carries an 8-byte unique id in a single data field. The constructor appends that field to
 * DataFields, and BuildDataFields returns the same field again.
 */
using System.Collections.Generic;
using System.Linq;
using Garteno.Protocols.PacketStructure;

namespace Garteno.Protocols.UpgradeApplication.Packets.Messages
{
    public class FlashUniqueId : DataBearingPacket
    {
        public FlashUniqueId() : base(MessageType.FlashUniqueId)
        {
            Name = "MSG_FLASH_UNIQUE_ID";            
            UniqueIdField = new DataField(true) { Length = 8, Name = "Unique ID" };
            DataFields.AppendField(UniqueIdField);
        }

        public FlashUniqueId(IEnumerable<byte> uniqueId) : this()
        {
            // The bytes are copied into a new array before they are stored in the field.
            UniqueIdField.Value = uniqueId.ToArray();
        }

        DataField UniqueIdField { get; set; }

        public IEnumerable<byte> UniqueId
        {
            get
            {
                return UniqueIdField.Value;
            }
        }

        protected override bool WordCountIsLegal(byte wordCount)
        {
            // Exactly 4 words, matching the 8 bytes of the id field; any other count is rejected.
            return wordCount == 4;
        }

        protected override IEnumerable<Field> BuildDataFields(byte wordCount)
        {
            return new List<Field>
            {
                UniqueIdField
            };
        }
    }
}
