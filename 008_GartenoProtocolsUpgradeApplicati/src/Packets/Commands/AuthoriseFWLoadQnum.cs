/*
 * Builds and parses the data-bearing packet that carries a network ID byte, a device ID byte and a
 * wide string, in that order. When a packet is parsed, the word count decides how much of the
 * payload goes to the string.
 */
using System;
using Garteno.Protocols.PacketStructure;
using Garteno.Protocols.UpgradeApplication.Packets.Fields;
using Garteno.Utilities;

namespace Garteno.Protocols.UpgradeApplication.Packets.Commands
{
    public class AuthoriseFWLoadQnum : DataBearingPacket
    {
        public AuthoriseFWLoadQnum()
            : base(CommandType.AuthoriseFWLoadQnum)
        {
            Name = "UA_AUTHORISE_FW_LOAD_QNUM";
            // Both IDs start at zero until they are assigned.
            NetworkIdField = new BitField { BitLength = 8, Offset = 0, Value = 0, Name = "Network ID" } ;
            DeviceIdField = new BitField { BitLength = 8, Offset = 0, Value = 0, Name = "Device ID" };
            QnumberField = new WideAsciiStringField();
            DataFields.AppendField(NetworkIdField);
            DataFields.AppendField(DeviceIdField);
            DataFields.AppendField(QnumberField);
        }

        public AuthoriseFWLoadQnum(byte networkId, byte deviceId, String qnumber)
            : this()
        {
            // Only the string is null-checked; the IDs are plain bytes.
            Guard.ArgumentNotNull(qnumber, "qnumber");
            NetworkId = networkId;
            DeviceId = deviceId;
            Qnumber = qnumber;
        }


        BitField DeviceIdField { get; set; }

        /// <summary>
        /// Device ID
        /// </summary>
        public byte DeviceId
        {
            get { return DeviceIdField.Value; }
            set { DeviceIdField.Value = value; }
        }

        BitField NetworkIdField { get; set; }

        /// <summary>
        /// Network ID
        /// </summary>
        public byte NetworkId
        {
            get { return NetworkIdField.Value; }
            set { NetworkIdField.Value = value; }
        }

        WideAsciiStringField QnumberField { get; set; }

        /// <summary>
        /// Q Number
        /// </summary>
        public String Qnumber
        {
            get { return QnumberField.AsciiString; }
            set { QnumberField.AsciiString = value; }
        }

        /// <summary>
        /// Requires at least two words: one for the two ID bytes and one or more for the string.
        /// </summary>
        protected override bool WordCountIsLegal(byte wordCount)
        {
            return wordCount > 1;
        }

        protected override System.Collections.Generic.IEnumerable<Field> BuildDataFields(byte wordCount)
        {
            // Replaces the string field with one sized to the remaining words while reusing the ID
            // fields, so Qnumber afterwards reads the parsed text. A word count of 5 gives a
            // string of 2 × 4 = 8 bytes.
            QnumberField = new WideAsciiStringField(2 * (wordCount - 1));
            return new System.Collections.Generic.List<Field> { NetworkIdField, DeviceIdField, QnumberField };
        }
    }
}
