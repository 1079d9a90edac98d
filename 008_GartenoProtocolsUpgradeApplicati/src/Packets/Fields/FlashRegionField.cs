using Garteno.Protocols.PacketStructure;

namespace Garteno.Protocols.UpgradeApplication.Packets.Fields
{
    /// <summary>
    /// Represents a flash region field.
    /// </summary>
    public class FlashRegionField : CompositeField
    {
        #region Public Constants

        public const int WordCount = 4;
        public const int StartAddressByteCount = 4;

        #endregion

        /// <summary>
        /// A flash region field instance.
        /// </summary>
        public FlashRegionField()
        {
            // Layout is four address bytes, two for length and two for count: eight bytes, four
            // words.
            StartAddressField = new NumberField(() =>StartAddress)
                                {
                                    Length = StartAddressByteCount,
                                    Name = "Start address",
                                };

            // Sent as the block size divided by 256.
            BlockLengthField = new NumberField(() => BlockLength)
                                   {
                                       Length = sizeof (ushort),
                                       Name = "Block length / 256",
                                   };

            // Sent as one less than the count, so zero means a single block.
            NumberOfBlocksField = new NumberField(() => NumberOfBlocks)
                                      {
                                          Length = sizeof (ushort),
                                          Name = "Number of blocks - 1",
                                      };

            // Order is the wire layout: address, length, then block count.
            _fields.Add(StartAddressField);
            _fields.Add(BlockLengthField);
            _fields.Add(NumberOfBlocksField);
        }

        #region Start Address Field

        /// <summary>
        /// The number field that represents the start address.
        /// </summary>
        private NumberField StartAddressField
        {
            get;
            set;
        }

        public uint StartAddress
        {
            get
            {
                return StartAddressField.Value;
            }
        }

        #endregion

        #region Block Length Field

        /// <summary>
        /// The number field that represents the block length.
        /// </summary>
        private NumberField BlockLengthField
        {
            get;
            set;
        }

        /// <summary>
        /// The size, in bytes, of each block in the flash region.
        /// </summary>
        public uint BlockLength
        {
            // * 256 because that is what the protocol does
            get
            {
                // Scales the wire value up: 0x0100 gives 65536 bytes per block.
                return BlockLengthField.Value*256;
            }
        }

        #endregion

        #region Number Of Blocks Field

        /// <summary>
        /// The number field that represents the number of blocks.
        /// </summary>
        private NumberField NumberOfBlocksField
        {
            get;
            set;
        }

        /// <summary>
        /// The number of blocks in the flash region.
        /// </summary>
        public uint NumberOfBlocks
        {
            get
            {
                // A wire value of 0 gives one block; 0xFFFF gives 65536.
                return NumberOfBlocksField.Value + 1;
            }
        }

        #endregion
    }
}
