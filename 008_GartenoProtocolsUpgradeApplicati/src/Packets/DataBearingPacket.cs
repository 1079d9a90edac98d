/*
 * Lays out every data-bearing packet as a one-byte identifier, a one-byte word count, a block of
 * data fields and a two-byte checksum. The word count and the checksum are computed from the other
 * fields. The data block comes from a factory that reads the word count and asks the subclass
 * whether that count is legal before letting it build the fields. Subclasses supply only that
 * legality rule and the field builder.
 */
using System;
using System.Collections.Generic;
using Garteno.Protocols.PacketStructure;

namespace Garteno.Protocols.UpgradeApplication.Packets
{
    public abstract class DataBearingPacket : UpgradeApplicationPacket
    {
        private DataBearingPacket(PacketType packetType)
            : base(1, packetType)
        {
            WordCount = new BitField(CalculateWordCount)
            {
                BitLength = 8,
                Offset = 0,
                Name = "Word Count"
            };
            Fields.Add(WordCount);

            // The factory reads WordCount.Value when it runs, so the fields it builds follow the
            // word count present at that time rather than at construction.
            Func<IEnumerable<Field>> dataFieldsFactory = () => InitializeDataFields(WordCount.Value);
            DataFields = new CompositeField(dataFieldsFactory) {Name = "Data Fields"};
            Fields.Add(DataFields);

            Checksum = new NumberField(CalculateChecksum) {Length = 2, Name = "Checksum"};
            Fields.Add(Checksum);
        }

        protected DataBearingPacket(DataBearingType dataBearingType)
            : this((PacketType) dataBearingType)
        {
        }

        public NumberField Checksum { get; protected set; }
        public CompositeField DataFields { get; protected set; }
        public BitField WordCount { get; protected set; }

        protected abstract bool WordCountIsLegal(byte wordCount);
        protected abstract IEnumerable<Field> BuildDataFields(byte wordCount);

        /// <summary>
        /// Serialises Id, WordCount and DataFields in wire order and sums them as big-endian 16-bit
        /// words, letting the ushort wrap. For id 0x47, count 0x04 and eight zero data bytes, the
        /// sum is 0x4704 and the checksum is 0xFFFF − 0x4704 = 0xB8FB. A trailing odd byte would
        /// not be summed.
        /// </summary>
        protected uint CalculateChecksum()
        {
            var fields = new byte[Id.Length + WordCount.Length + DataFields.Length];
            var allFields = new List<Field>();
            allFields.AddRange(new Field[]{Id, WordCount, DataFields});

            var i = 0;
            foreach (var field in allFields)
            {
                i += field.Write(fields, i);
            }

            //Calculate the one's complement of the checksum
            ushort value = 0;
            var j = 1;
            while (j < fields.Length)
            {
                value += (ushort)((fields[j - 1] << 8) | fields[j]);
                j = j + 2;
            }
            return (ushort)(0xFFFF - value);
        }

        /// <summary>
        /// Half the total data byte length, rounded down, so 9 data bytes give 4 words. The byte
        /// cast keeps only the low 8 bits of larger totals.
        /// </summary>
        protected byte CalculateWordCount()
        {
            var totalByteCount = 0;
            foreach (var field in DataFields)
            {
                totalByteCount += field.Length;
            }
            //Don't want to check for illegal values as this is where we determine whether a value is legal or not
            return (byte)(totalByteCount/2);
        }

        /// <summary>
        /// An illegal count still yields one opaque field of 2 × count bytes. The data bytes stay
        /// accounted for instead of being split into the subclass's fields.
        /// </summary>
        private IEnumerable<Field> InitializeDataFields(byte wordCount)
        {
            var dataFields = new List<Field>();
            if (WordCountIsLegal(wordCount))
            {
                dataFields.AddRange(BuildDataFields(wordCount));
            }
            else
            {
                dataFields.Add(new DataField
                {
                    Length = 2*wordCount,
                    Name = "Illegal word count"
                });
            }
            return dataFields;
        }
    }
}
