/*
 * Packet for the key-authorisation command, carrying a fixed eight-byte block of response data.
 */
using Garteno.Protocols.PacketStructure;
using Garteno.Utilities;

namespace Garteno.Protocols.UpgradeApplication.Packets.Commands
{
    public class AuthoriseKey : DataBearingPacket
    {
        public AuthoriseKey()
            : base(CommandType.AuthoriseKey)
        {
            Name = "UA_AUTHORISE_KEY";
            // Fixed at 8 bytes, which is exactly the four words that WordCountIsLegal accepts.
            ResponseDataField = new DataField {Length = 8, Name = "Response Data"};
            DataFields.AppendField(ResponseDataField);
        }

        public AuthoriseKey(byte[] data)
            : this()
        {
            Guard.ArgumentNotNull(data, "data");
            ResponseData = data;
        }


        DataField ResponseDataField { get; set; }

        /// <summary>
        /// Response Data
        /// </summary>
        public byte[] ResponseData
        {
            get { return ResponseDataField.Value; }
            set { ResponseDataField.Value = value; }
        }


        protected override bool WordCountIsLegal(byte wordCount)
        {
            return wordCount == 4;
        }

        protected override System.Collections.Generic.IEnumerable<Field> BuildDataFields(byte wordCount)
        {
            // Returns the same fixed field whatever the count, because only a count of 4 passes
            // the legality check. Any other count is handled by the base class as an illegal
            // block.
            return new System.Collections.Generic.List<Field> { ResponseDataField };
        }
    }
}
