/*
 * Parses the flash structure message as a list of flash block fields, one for every four data
 * words.
 */
using System.Collections.Generic;

using Garteno.Protocols.PacketStructure;
using Garteno.Protocols.UpgradeApplication.Packets.Fields;

namespace Garteno.Protocols.UpgradeApplication.Packets.Messages
{
    public class FlashStructure : DataBearingPacket
    {
        public FlashStructure() : base(MessageType.FlashStructure)
        {
            Name = "MSG_FLASH_STRUCTURE";
            FlashBlocksList = new List<Field>();
        }

        List<Field> FlashBlocksList { get; set; }

        public IEnumerable<Field> FlashBlocks
        {
            get
            {
                return FlashBlocksList;
            }
        }

        public void AddFlashBlock(FlashBlockField flashBlock)
        {
            FlashBlocksList.Add(flashBlock);
        }

        /// <summary>
        /// Zero is legal and gives an empty block list; 12 words give three blocks, and 10 words
        /// are rejected.
        /// </summary>
        protected override bool WordCountIsLegal(byte wordCount)
        {
            return (wordCount % 4) == 0;
        }

        protected override IEnumerable<Field> BuildDataFields(byte wordCount)
        {
            // The list is replaced rather than cleared, so blocks added earlier with AddFlashBlock
            // are dropped and FlashBlocks then shows only the parsed blocks.
            FlashBlocksList = new List<Field>();

            for (int ii = 0; ii < (wordCount / 4); ii++)
            {
                AddFlashBlock(new FlashBlockField());
            }

            return FlashBlocksList;
        }
    }

}
