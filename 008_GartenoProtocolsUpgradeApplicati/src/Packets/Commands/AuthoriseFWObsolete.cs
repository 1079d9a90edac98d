/*
 * Packet for the firmware-obsolete authorisation command, whose whole payload is one wide string.
 */
using System;
using Garteno.Protocols.PacketStructure;
using Garteno.Protocols.UpgradeApplication.Packets.Fields;
using Garteno.Utilities;

namespace Garteno.Protocols.UpgradeApplication.Packets.Commands
{
    public class AuthoriseFWObsolete : DataBearingPacket
    {
        public AuthoriseFWObsolete()
            : base(CommandType.AuthoriseFWObsolete)
        {
            Name = "UA_AUTHORISE_FW_OBSOLETE";
            QnumberField = new WideAsciiStringField();
            DataFields.AppendField(QnumberField);
        }

        public AuthoriseFWObsolete(String qnumber)
            : this()
        {
            Qnumber = qnumber;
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

        protected override bool WordCountIsLegal(byte wordCount)
        {
            // Requires at least one word, and all of them are given to the string.
            return wordCount > 0;
        }

        protected override System.Collections.Generic.IEnumerable<Field> BuildDataFields(byte wordCount)
        {
            // Sizes the string to the full payload, so a word count of 3 gives a 6-byte field.
            // Because the property is replaced, Qnumber then reads the parsed text.
            QnumberField = new WideAsciiStringField(2 * wordCount);
            return new System.Collections.Generic.List<Field> { QnumberField };
        }
    }
}
