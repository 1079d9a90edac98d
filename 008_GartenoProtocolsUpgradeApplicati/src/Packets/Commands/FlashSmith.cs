using System;
using System.Collections.Generic;
using System.Linq;
using Garteno.Protocols.PacketStructure;

namespace Garteno.Protocols.UpgradeApplication.Packets.Commands
{
    /// <summary>
    /// Provides a base class for flash smithing commands.
    /// </summary>
    public abstract class FlashSmith : DataBearingPacket
    {
        /// <summary>
        /// The number of bytes that can identify a flash block for this command type.
        /// </summary>
        protected abstract int BlockIdentifierByteCount { get; }

        /// <summary>
        /// Constructs a <see cref="FlashSmith"/> packet
        /// .
        /// </summary>
        /// <param name="commandType">The command type.</param>
        protected FlashSmith(CommandType commandType)
            : base(commandType)
        {
            // The virtual property is read before the derived constructor runs, so it must return
            // a constant; a value outside 1 to 4 cannot fit the uint a block ID is stored in.
            if(BlockIdentifierByteCount > 4 || BlockIdentifierByteCount < 1)
            {
                throw new ArgumentOutOfRangeException("BlockIdentifierByteCount");
            }

            // Set the blocks list
            BlocksToManipulateField = new CompositeField();
            // Blocks are appended to this composite later, so it must exist and be attached before
            // any AddFlashBlock call.
            DataFields.AppendField(BlocksToManipulateField);
        }

        /// <summary>
        /// Initialises a new instance of the <see cref="FlashSmith"/> class.
        /// </summary>
        /// <param name="commandType"></param>
        /// <param name="blocksToManipulate"></param>
        protected FlashSmith(CommandType commandType, IEnumerable<Field> blocksToManipulate)
            : this(commandType)
        {
            // Runs after the chained constructor so the composite exists to receive the blocks.
            AddFlashBlocks(blocksToManipulate);
        }

        #region Properties

        /// <summary>
        /// Composite field that contains all the block information of the erase packet.
        /// </summary>
        protected CompositeField BlocksToManipulateField
        {
            get; 
            set;
        }

        #endregion Properties

        #region Methods

        /// <summary>
        /// Adds the given flash block identifier as bytes in big-endian format.
        /// </summary>
        /// <param name="flashBlock">The flash block identifier.</param>
        public void AddFlashBlockId(uint flashBlock)
        {
            // Each block is named by its one-based position, counted before it is appended: the
            // first added becomes "Flash Block 1".
            BlocksToManipulateField.AppendField(new NumberField
                                                {
                                                    Length = BlockIdentifierByteCount, 
                                                    Value = flashBlock, 
                                                    Name = string.Format("Flash Block {0}", BlocksToManipulateField.Count() + 1)
                                                }
                                               );
        }

        /// <summary>
        /// Adds the given flash blocks.
        /// </summary>
        /// <param name="flashBlocks">The flash blocks.</param>
        public void AddFlashBlocks(IEnumerable<Field> flashBlocks)
        {
            // Fields are appended in the order given; an empty sequence adds nothing.
            flashBlocks.ToList().ForEach(f => BlocksToManipulateField.AppendField(f));
        }

        /// <summary>
        /// There are a variable number of flash block IDs in this field and its size is determined by the block size MSB.
        /// </summary>
        protected override bool WordCountIsLegal(byte wordCount)
        {
            // Every word count is accepted, including zero, which yields an empty block list.
            return true;
        }

        /// <summary>
        /// Build up the blocks field based on the number of words.
        /// </summary>
        protected override IEnumerable<Field> BuildDataFields(byte wordCount)
        {
            // Create the blocks to manipulate fields
            BlocksToManipulateField = new CompositeField();
            // One two-byte field is built per word, so a word count of 3 gives three blocks and
            // six bytes.
            for (int i = 0; i < wordCount; i++)
            {
                // Parsing replaces the composite, so blocks added before this call are dropped. The
                // new fields are NumberField, as AddFlashBlockId makes them, so the ids read back.
                BlocksToManipulateField.AppendField(new NumberField
                                            {
                                                Name = "Flash Block",
                                                Length = 2,
                                            }
                                           );
            }

            // The new composite becomes the property value, but the one first appended to
            // DataFields in the constructor is not swapped out here.
            return BlocksToManipulateField;
        }

        #endregion Methods
    }
}
