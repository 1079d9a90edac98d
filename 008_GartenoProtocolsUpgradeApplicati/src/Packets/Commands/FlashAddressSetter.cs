using System.Collections.Generic;
using Garteno.Protocols.PacketStructure;
using Garteno.Protocols.UpgradeApplication.Packets.Fields;
using Garteno.Protocols.UpgradeApplication.Properties;

namespace Garteno.Protocols.UpgradeApplication.Packets.Commands
{
    /// <summary>
    /// Provides a base class for address setting commands.
    /// </summary>
    public abstract class FlashAddressSetter : DataBearingPacket
    {
        /// <summary>
        /// Initialises a new instance of the <see cref="FlashAddressSetter"/> class.
        /// </summary>
        /// <param name="commandType">The command type.</param>
        protected FlashAddressSetter(CommandType commandType) : base(commandType)
        {
            // Four bytes hold the whole uint address, which is two 16-bit words on the wire.
            FlashAddressField = new NumberField
            {
                Length = 4,
                Name = "The Flash Address",
            };

            // The field is appended once here; BuildDataFields returns this same instance rather
            // than a new one.
            DataFields.AppendField(FlashAddressField);
        }

        /// <summary>
        /// Initialises a new instance of the <see cref="FlashAddressSetter"/> class.
        /// </summary>
        /// <param name="commandType"></param>
        /// <param name="flashAddress"></param>
        protected FlashAddressSetter(CommandType commandType, uint flashAddress)
            : this(commandType)
        {
            // Set after the chained constructor has created the field, since the property writes
            // through to it.
            FlashAddress = flashAddress;
        }

        /// <summary>
        /// The flash address of this command instance.
        /// </summary>
        public uint FlashAddress
        {
            get
            {
                // The property has no storage of its own; the field's value is what gets sent and
                // parsed.
                return FlashAddressField.Value;
            }
            set
            {
                FlashAddressField.Value = value;
            }
        }

        /// <summary>
        /// Pointer to flash address field.
        /// </summary>
        private NumberField FlashAddressField
        {
            get;
            set;
        }

        /// <summary>
        /// This end of the packet is fixed at four bytes and there is no variation in that format.
        /// </summary>
        protected override bool WordCountIsLegal(byte wordCount)
        {
            // Two words give the four address bytes; any other count means the packet is not of
            // this form.
            const int ShortFormWordCount = 2;
            return wordCount == ShortFormWordCount;
        }

        /// <summary>
        /// This end of the packet is fixed at 4 bytes and there is no variation in that format.
        /// </summary>
        protected override IEnumerable<Field> BuildDataFields(byte wordCount)
        {
            // Reuses the existing field so values parsed into it show up through FlashAddress.
            return new List<Field>{FlashAddressField};
        }
    }
}
