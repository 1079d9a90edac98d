/*
 * Parses the key required message: a null byte, an algorithm id byte, a 4-byte group id and an
 * 8-byte random number. The constructor creates these fields but does not append them to
 * DataFields. BuildDataFields returns them in that order, whatever the word count.
 */
using System;
using System.Collections.Generic;

using Garteno.Protocols.PacketStructure;

namespace Garteno.Protocols.UpgradeApplication.Packets.Messages
{
    public class KeyRequired : DataBearingPacket
    {
        /// <summary>
        /// The fields add up to 1 + 1 + 4 + 8 = 14 bytes, which is 7 words at two bytes a word;
        /// shorter counts are rejected.
        /// </summary>
        const int MinimumWordCount = 7;

        public KeyRequired() : base(MessageType.KeyRequired)
        {
            Name = "MSG_KEY_REQUIRED";

            NullField = new BitField() { BitLength = 8, Name = "Null field" };
            AlgorithmIdField = new BitField() { BitLength = 8, Name = "Algorithm Id" };
            GroupIdField = new NumberField { Length = 4, Name = "Group Id" };
            RandomNumberField = new DataField { Length = 8, Name = "Random number" };
        }


        /// <summary>
        /// No property exposes this byte; it only holds its place in the field list.
        /// </summary>
        BitField NullField { get; set; }
        BitField AlgorithmIdField { get; set; }

        public byte AlgorithmId
        {
            get
            {
                return AlgorithmIdField.Value;
            }
        }

        NumberField GroupIdField { get; set; }
        public uint GroupId
        {
            get
            {
                return GroupIdField.Value;
            }

            // Only code in the same assembly can set the group id and the random number; the
            // algorithm id has no setter at all.
            internal set
            {
                GroupIdField.Value = value;
            }
        }

        DataField RandomNumberField { get; set; }
        public byte[] RandomNumber
        {
            get
            {
                return RandomNumberField.Value;
            }

            internal set
            {
                RandomNumberField.Value = value;
            }
        }

        protected override bool WordCountIsLegal(byte wordCount)
        {
            return wordCount >= MinimumWordCount;
        }

        protected override IEnumerable<Field> BuildDataFields(byte wordCount)
        {
            return new List<Field>()
            {
                NullField,
                AlgorithmIdField,
                GroupIdField,
                RandomNumberField
            };
        }
    }
}
