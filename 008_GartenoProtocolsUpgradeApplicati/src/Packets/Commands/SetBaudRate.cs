using System.Collections.Generic;
using Garteno.Protocols.PacketStructure;
using Garteno.Protocols.UpgradeApplication.Packets.Fields;

namespace Garteno.Protocols.UpgradeApplication.Packets.Commands
{
    /// <summary>
    /// Sets the UA baud rate.
    /// </summary>
    public class SetBaudRate : DataBearingPacket
    {
        /// <summary>
        /// Initialise a new instance of the <see cref="SetBaudRate"/>.
        /// </summary>
        public SetBaudRate()
            : base(CommandType.SetBaudRate)
        {
            // Defaults to 19200 until another rate is set.
            Name = "UA_SET_BAUD_RATE";

            // Two bytes hold the packet value, e.g. 19200 / 1200 = 16.
            RequiredBaudRateField = new NumberField
            {
                Length = 2,
                Value = BaudRate.Is19200.ForPacket,
                Name = "Required Baud Rate",
            };

            // This is the only data field, so the packet is one word.
            DataFields.AppendField(RequiredBaudRateField);
        }

        /// <summary>
        /// Initialise a new instance of the <see cref="SetBaudRate"/> with the given values.
        /// </summary>
        /// <param name="baudRate">The baud-rate to set.</param>
        public SetBaudRate(BaudRate baudRate) : this()
        {
            // Replaces the 19200 default set by the chained constructor.
            RequiredBaudRate = baudRate;
        }

        /// <summary>
        /// The required baud rate field.
        /// </summary>
        private NumberField RequiredBaudRateField
        {
            get;
            set;
        }

        /// <summary>
        /// The requrested baud rate.
        /// </summary>
        public BaudRate RequiredBaudRate
        {
            get
            {
                // Throws NotSupportedException if the received value is not a known rate.
                return BaudRate.LookupByPacketValue((ushort) RequiredBaudRateField.Value);
            }
            set
            {
                // Stores the packet form, the serial rate divided by 1200.
                RequiredBaudRateField.Value = value.ForPacket;
            }
        }

        /// <summary>
        /// The word count must be one for this packet.
        /// </summary>
        protected override bool WordCountIsLegal(byte wordCount)
        {
            const int LegalWordCount = 1;
            // One word holds the two-byte packet value.
            return wordCount == LegalWordCount;
        }

        /// <summary>
        /// Builds the data fields for this packet.
        /// </summary>
        /// <param name="wordCount"> </param>
        protected override IEnumerable<Field> BuildDataFields(byte wordCount)
        {
            // Reuses the constructor's field so a parsed value is read through RequiredBaudRate.
            return new List<Field> {RequiredBaudRateField};
        }
    }
}
