/*
 * A data-bearing packet whose data section must stay empty: parsing accepts only a word count of
 * zero and builds no data fields.
 */
using System.Collections.Generic;
using Garteno.Protocols.PacketStructure;

namespace Garteno.Protocols.UpgradeApplication.Packets.Commands
{
    public class EmptyDataBearingPacket : DataBearingPacket
    {
        public EmptyDataBearingPacket(DataBearingType type) : base(type) {}

        protected override bool WordCountIsLegal(byte wordCount)
        {
            return wordCount == 0;
        }

        protected override IEnumerable<Field> BuildDataFields(byte wordCount)
        {
            return new List<Field>();
        }
    }
}
