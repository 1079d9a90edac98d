using System.Collections.Generic;
using Garteno.Protocols.PacketStructure;

namespace Garteno.Protocols.UpgradeApplication.Packets.Commands
{
    /// <summary>
    /// Provides a select memory command.
    /// </summary>
    public class SelectMemory : DataBearingPacket
    {
        /// <summary>
        /// Instantiates a new <see cref="SelectMemory"/>.
        /// </summary>
        public SelectMemory() : base(CommandType.SelectMemory)
        {
            // Both IDs start at zero until set.
            Name = "UA_SELECT_MEMORY";

            // Two eight-bit fields together make the single 16-bit word this command allows.
            NetworkIdField = new BitField
                          {
                              BitLength = 8,
                              Offset = 0,
                              Value = 0,
                              Name = "Network ID",
                          };

            // Offset is zero here as well, as for the network ID field.
            DeviceIdField = new BitField
                                {
                                    BitLength = 8,
                                    Offset = 0,
                                    Value = 0,
                                    Name = "Device ID",
                                };

            // Order sets the wire layout: network ID first, then device ID.
            DataFields.AppendField(NetworkIdField);
            // Appended second, so it follows the network ID in the data word.
            DataFields.AppendField(DeviceIdField);
        }

        /// <summary>
        /// Instantiates and sets a new <see cref="SelectMemory"/> instance.
        /// </summary>
        /// <param name="networkComponentId">The network component ID.</param>
        /// <param name="deviceId">The device ID.</param>
        public SelectMemory(byte networkComponentId, byte deviceId) : this()
        {
            // Written through the fields that the chained constructor created.
            NetworkId = networkComponentId;
            DeviceId = deviceId;
        }

        /// <summary>
        /// The device ID bitfield.
        /// </summary>
        private BitField DeviceIdField
        {
            get;
            set;
        }

        /// <summary>
        /// The device ID.
        /// </summary>
        public byte DeviceId
        {
            get
            {
                // The property only forwards to the field, which holds the value.
                return DeviceIdField.Value;
            }
            set
            {
                DeviceIdField.Value = value;
            }
        }

        /// <summary>
        /// The network ID bitfield.
        /// </summary>
        private BitField NetworkIdField
        {
            get;
            set;
        }

        /// <summary>
        /// The network ID.
        /// </summary>
        public byte NetworkId
        {
            get
            {
                // The property only forwards to the field, which holds the value.
                return NetworkIdField.Value;
            }
            set
            {
                NetworkIdField.Value = value;
            }
        }

        /// <summary>
        /// The word count must be one for this command.
        /// </summary>
        /// <param name="wordCount">The word count to test.</param>
        /// <returns>True if the word count is one, false otherwise.</returns>
        protected override bool WordCountIsLegal(byte wordCount)
        {
            const int LegalWordCount = 1;
            // One word holds both eight-bit IDs.
            return wordCount == LegalWordCount;
        }

        /// <summary>
        /// Defines the network ID and the device ID.
        /// </summary>
        /// <param name="wordCount"> </param>
        /// <returns>The new fields.</returns>
        protected override IEnumerable<Field> BuildDataFields(byte wordCount)
        {
            // Same instances and order as in the constructor, so parsed values reach the
            // properties.
            return new List<Field>{NetworkIdField, DeviceIdField};
        }
    }
}
