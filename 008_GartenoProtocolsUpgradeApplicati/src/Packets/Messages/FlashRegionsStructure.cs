/*
 * Parses the flash regions structure message: a 2-byte region count followed by a composite of
 * region entries. BuildDataFields sizes that composite from the word count through
 * ResolveFlashRegions, then returns the two fields. FlashRegions exposes only the well-formed
 * region entries.
 */
using System.Collections.Generic;
using System.Linq;

using Garteno.Protocols.PacketStructure;
using Garteno.Protocols.UpgradeApplication.Packets.Fields;

namespace Garteno.Protocols.UpgradeApplication.Packets.Messages
{
    public class FlashRegionsStructure : DataBearingPacket
    {
        const int NumberOfRegionsWordCount = 1;

        public FlashRegionsStructure() : base(MessageType.FlashRegionsStructure)
        {
            Name = "MSG_FLASH_REGIONS_STRUCTURE";

            NumberOfRegionsField = new NumberField
            {
                Length = 2,
                Name = "Number of regions"
            };

            FlashRegionsField = new CompositeField
            {
                Name = "Flash Regions"
            };
        }

        NumberField NumberOfRegionsField { get; set; }

        public uint NumberOfRegions
        {
            get
            {
                return NumberOfRegionsField.Value;
            }
        }

        CompositeField FlashRegionsField { get; set; }

        /// <summary>
        /// OfType skips the error field, so a malformed word count yields an empty sequence.
        /// </summary>
        public IEnumerable<FlashRegionField> FlashRegions
        {
            get
            {
                return FlashRegionsField.GetFields().OfType<FlashRegionField>();
            }
        }

        /// <summary>
        /// The words after the 1-word count must split into 4-word regions. With 9 words, 8 remain
        /// and two FlashRegionField entries are added. With 7 words, 6 remain and one 12-byte
        /// "Incorrect word count" field is added. The region count comes from the word count, not
        /// from the NumberOfRegions value.
        /// </summary>
        void ResolveFlashRegions(byte wordCount)
        {
            int wordCountForFlashRegions = wordCount - NumberOfRegionsWordCount;

            // A negative remainder only arises from a word count of 0, which WordCountIsLegal
            // rejects.
            if ((wordCountForFlashRegions < 0) || ((wordCountForFlashRegions % 4) != 0))
            {
                FlashRegionsField.AppendField(new DataField
                {
                    Length = 2 * wordCountForFlashRegions,
                    Name = "Incorrect word count"
                });
            }
            else
            {
                for (int ii = 0; ii < (wordCountForFlashRegions / 4); ii++)
                {
                    FlashRegionsField.AppendField(new FlashRegionField());
                }
            }
        }

        protected override bool WordCountIsLegal(byte wordCount)
        {
            return wordCount >= NumberOfRegionsWordCount;
        }

        protected override IEnumerable<Field> BuildDataFields(byte wordCount)
        {
            ResolveFlashRegions(wordCount);

            return new List<Field>
            {
                NumberOfRegionsField,
                FlashRegionsField
            };
        }
    }
}
