/*
 * Parses the system configuration table information message: a 4-byte start address followed by a
 * module name string. The properties read and write through the field objects. The constructor
 * creates both fields without appending them to DataFields, and BuildDataFields returns them with
 * the address first.
 */
using System.Collections.Generic;
using Garteno.Protocols.PacketStructure;
using Garteno.Protocols.UpgradeApplication.Packets.Fields;

namespace Garteno.Protocols.UpgradeApplication.Packets.Messages
{
    public class SystemConfigurationTableInformation : DataBearingPacket
    {
        /// <summary>
        /// The 4-byte address takes 2 of these 3 words, leaving at least one word for the module
        /// name.
        /// </summary>
        const int MinimumWordCount = 3;

        public SystemConfigurationTableInformation() : base(MessageType.SystemConfigurationInformation)
        {
            this.Name = "MSG_SCT_INFORMATION";
            StartAddressField = new NumberField { Length = 4, Value = 0, Name = "Start Address" };
            this.ModuleNameField = new WideAsciiStringField(string.Empty) {  };
        }

        WideAsciiStringField ModuleNameField { get; set; }

        public string ModuleName
        {
            get
            {
                return ModuleNameField.AsciiString;
            }
            set
            {
                ModuleNameField.AsciiString = value;
            }
        }

        NumberField StartAddressField { get; set; }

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

        protected override bool WordCountIsLegal(byte wordCount)
        {
            return wordCount >= MinimumWordCount;
        }

        protected override IEnumerable<Field> BuildDataFields(byte wordCount)
        {
            // A fresh name field replaces the constructor's field, so a ModuleName set earlier is
            // not in the returned list, and ModuleName afterwards reads the parsed text.
            this.ModuleNameField = new WideAsciiStringField();

            return new List<Field>()
                {
                    StartAddressField,
                    ModuleNameField
            };
        }
    }

}
