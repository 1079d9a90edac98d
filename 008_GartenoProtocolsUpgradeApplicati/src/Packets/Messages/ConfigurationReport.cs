/*
 * Models the configuration report message: a string id, a 4-byte code definition address, a 2-byte
 * code status, one-byte network and device ids, then optional fields for a null byte, an algorithm
 * id, a group id and an operation mode. The public properties read and write through the field
 * objects, so the properties and the packet's fields stay in step. The constructor appends the
 * fields to DataFields in wire order. BuildDataFields returns the same order for any word count
 * and reuses every field instance except the id string.
 */
using System.Collections.Generic;

using Garteno.Protocols.PacketStructure;
using Garteno.Protocols.UpgradeApplication.Packets.Fields;
using Garteno.Utilities;

namespace Garteno.Protocols.UpgradeApplication.Packets.Messages
{
    public class ConfigurationReport : DataBearingPacket
    {
        /// <summary>
        /// WordCountIsLegal rejects any count below this, so a 3-word report is refused.
        /// </summary>
        const int MinimumWordCount = 4;

        public ConfigurationReport() : base(MessageType.ConfigurationReport)
        {
            Name = "MSG_CONFIGURATION_REPORT";

            IdStringField = new WideAsciiStringField(string.Empty);
            CodeDefinitionAddressField = new NumberField { Length = 4, Value = 0, Name = "Code Definition Address" };   
            CodeStatusReportField = new NumberField { Length = 2, Value = 0, Name = "Code Status" };
            // The last six fields are optional variants built with Checksum.Length;
            // ReadWriteProtectionSupported later asks the group id one whether it was read.
            NetworkIdField = new OptionalBitField(Checksum.Length) { BitLength = 8, Offset = 0, Value = 0, Name = "Network ID" };   
            DeviceIdField = new OptionalBitField(Checksum.Length) { BitLength = 8, Offset = 0, Value = 0, Name = "Device ID" };
            NullField = new OptionalBitField(Checksum.Length) { BitLength = 8, Name = "Null field" };
            AlgorithmIdField = new OptionalBitField(Checksum.Length) { BitLength = 8, Name = "Algorithm Id" };
            GroupIdField = new OptionalNumberField(Checksum.Length) { Length = 4, Name = "Key Id" };
            // Operation mode starts at int.MaxValue, so OperationMode returns
            // (OperationMode)int.MaxValue until another value replaces it.
            OperationModeField = new OptionalNumberField(Checksum.Length) { Length = 2, Name = "Operation Mode", Value = int.MaxValue };

            DataFields.AppendField(IdStringField);
            DataFields.AppendField(CodeDefinitionAddressField);
            DataFields.AppendField(CodeStatusReportField);
            DataFields.AppendField(NetworkIdField);
            DataFields.AppendField(DeviceIdField);
            DataFields.AppendField(NullField);
            DataFields.AppendField(AlgorithmIdField);
            DataFields.AppendField(GroupIdField);
            DataFields.AppendField(OperationModeField);
        }

        /// <summary>
        /// Sets only the writable properties. AlgorithmId, GroupId and OperationMode have no
        /// setters and keep the defaults from the parameterless constructor, which runs first
        /// through this().
        /// </summary>
        public ConfigurationReport(string componentId, uint codeDefinitionAddress, CodeStatus codeStatus, byte networkId, byte deviceId) : this()
        {
            IdString = componentId;
            CodeDefinitionAddress = codeDefinitionAddress;
            CodeStatusReport = codeStatus;
            NetworkId = networkId;
            DeviceId = deviceId;
        }

        NumberField CodeDefinitionAddressField { get; set; }

        public uint CodeDefinitionAddress
        {
            get
            {
                return CodeDefinitionAddressField.Value;
            }
            set
            {
                CodeDefinitionAddressField.Value = value;
            }
        }

        NumberField CodeStatusReportField { get; set; }

        public CodeStatus CodeStatusReport
        {
            get
            {
                // The status goes through int in both directions, so the enum's integer value is
                // what the 2-byte number holds; a status of 1 is stored as 1u.
                return (CodeStatus)(int)CodeStatusReportField.Value;
            }
            set
            {
                CodeStatusReportField.Value = (uint)(int)value;
            }
        }

        BitField DeviceIdField { get; set; }

        public byte DeviceId
        {
            get
            {
                return DeviceIdField.Value;
            }
            set
            {
                DeviceIdField.Value = value;
            }
        }

        WideAsciiStringField IdStringField { get; set; }

        public string IdString
        {
            get
            {
                return IdStringField.AsciiString;
            }
            set
            {
                IdStringField.AsciiString = value;
            }
        }

        BitField NetworkIdField { get; set; }

        public byte NetworkId
        {
            get
            {
                return NetworkIdField.Value;
            }
            set
            {
                NetworkIdField.Value = value;
            }
        }

        BitField NullField { get; set; }
        BitField AlgorithmIdField { get; set; }

        public byte AlgorithmId
        {
            get
            {
                return AlgorithmIdField.Value;
            }
        }

        OptionalNumberField GroupIdField { get; set; }

        public uint GroupId
        {
            get
            {
                return GroupIdField.Value;
            }
        }

        OptionalNumberField OperationModeField { get; set; }

        public OperationMode OperationMode
        {
            get
            {
                return (OperationMode)(int)OperationModeField.Value;
            }
        }

        /// <summary>
        /// True only when the optional group id field reports that it was read.
        /// </summary>
        public bool ReadWriteProtectionSupported
        {
            get
            {
                return GroupIdField.WasRead;
            }
        }

        protected override bool WordCountIsLegal(byte wordCount)
        {
            return wordCount >= MinimumWordCount;
        }

        /// <summary>
        /// A fresh string field with no preset text replaces the constructor's field, so IdString
        /// afterwards reads the text this list parses. The other eight fields are the same
        /// instances the constructor created, and wordCount is not used here.
        /// </summary>
        protected override IEnumerable<Field> BuildDataFields(byte wordCount)
        {
            IdStringField = new WideAsciiStringField();

            return new List<Field>()
                {
                    IdStringField,
                    CodeDefinitionAddressField,
                    CodeStatusReportField,
                    NetworkIdField,
                    DeviceIdField,
                    NullField,
                    AlgorithmIdField,
                    GroupIdField,
                    OperationModeField
            };
        }
    }
}
