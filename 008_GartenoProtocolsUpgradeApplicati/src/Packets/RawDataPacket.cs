/*
 * Base for data-bearing packets whose payload is an open-ended byte sequence. Bytes added through
 * AddData accumulate in a list. The data field copies the list out and renames itself each time
 * its value is read. Any word count is accepted.
 */
using System.Collections.Generic;
using System.Linq;
using Garteno.Protocols.PacketStructure;

namespace Garteno.Protocols.UpgradeApplication.Packets
{
    public abstract class RawDataPacket : DataBearingPacket
    {
        protected RawDataPacket(DataBearingType dataBearingType)
            : base(dataBearingType)
        {
            DataList = new List<byte>();
            DataField = new DataField(() =>
                                           {
                                               DataField.Name = DataFieldName;
                                               return DataList.ToArray();
                                           });
            DataFields.AppendField(DataField);
        }

        DataField DataField { get; set; }

        List<byte> DataList { get; set; }

        /// <summary>
        /// Returns a copy of the accumulated bytes while the field's value is no longer than the
        /// list, and the field's own value otherwise.
        /// </summary>
        public IEnumerable<byte> Data
        {
            get
            {
                //Can't perform equality check because it won't mean anything until the packet has been transmitted
                return (DataField.Value.Count() <= DataList.Count)
                           ? DataList.ToArray()
                           : DataField.Value;
            }
        }

        protected abstract string DataFieldName { get; }

        /// <summary>
        /// The word count is derived from the total byte length, so five added bytes give a count
        /// of 2.
        /// </summary>
        public void AddData(IEnumerable<byte> data)
        {
            DataList.AddRange(data);
        }

        public void AddData(byte data)
        {
            DataList.Add(data);
        }

        protected override bool WordCountIsLegal(byte wordCount)
        {
            return true;
        }

        /// <summary>
        /// Sizes a new data field to 2 × wordCount bytes, so a count of 3 gives 6 bytes.
        /// </summary>
        protected override IEnumerable<Field> BuildDataFields(byte wordCount)
        {
            var dataFields = new List<Field>();
            dataFields.Add(new DataField(true)
                               {
                                   Name = DataFieldName, 
                                   Length = 2 * wordCount
                               });
            return dataFields;
        }
    }
}
