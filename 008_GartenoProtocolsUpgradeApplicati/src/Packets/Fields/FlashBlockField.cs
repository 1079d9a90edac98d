using Garteno.Protocols.PacketStructure;

namespace Garteno.Protocols.UpgradeApplication.Packets.Fields
{
    /// <summary>
    /// Represents a flash block composite field.
    /// </summary>
    public class FlashBlockField : CompositeField
    {
        #region Public Constants

        /// <summary>
        /// Four bytes of address and four of length make four 16-bit words.
        /// </summary>
        public const int WordCount = 4;
        public const int StartAddressByteCount = 4;
        public const int BlockLengthByteCount = 4;

        #endregion

        /// <summary>
        /// Instantiate a flash block field.
        /// </summary>
        public FlashBlockField()
        {
            // The field is given a delegate to this class's own property.
            StartAddressField = new NumberField(() => StartAddress)
                                {
                                    Length = StartAddressByteCount,
                                    Name = "Block start address",
                                };

            BlockLengthField = new NumberField(() => BlockLength)
                                   {
                                       Length = BlockLengthByteCount,
                                       Name = "Block length",
                                   };

            // Order is the wire layout: start address then length.
            _fields.Add(StartAddressField);
            _fields.Add(BlockLengthField);
        }

        #region Start Address Field

        /// <summary>
        /// The block start address number field.
        /// </summary>
        private NumberField StartAddressField
        {
            get;
            set;
        }

        /// <summary>
        /// The block start address field.
        /// </summary>
        public uint StartAddress
        {
            get
            {
                return StartAddressField.Value;
            }
            set
            {
                StartAddressField.Value = value;
            }
        }

        #endregion

        #region Block Length Field

        /// <summary>
        /// The block length number field.
        /// </summary>
        private NumberField BlockLengthField
        {
            get;
            set;
        }

        /// <summary>
        /// The size of the block.
        /// </summary>
        public uint BlockLength
        {
            get
            {
                return BlockLengthField.Value;
            }
            set
            {
                BlockLengthField.Value = value;
            }
        }

        #endregion
    }
}
