using System.Collections.Generic;

namespace Garteno.Protocols.UpgradeApplication.Packets.Commands
{
    /// <summary>
    /// Describes a confirm ready packet.
    /// </summary>
    public class ConfirmReady : RawDataPacket
    {
        /// <summary>
        /// Initialises a new instance of the <see cref="ConfirmReady"/> class.
        /// </summary>
        /// <param name="junkData"></param>
        public ConfirmReady(IEnumerable<byte> junkData)
            : this()
        {
            // The junk bytes are added after the parameterless constructor has set the command
            // type and name, so the data lands in the field that constructor prepared.
            AddData(junkData);
        }

        /// <summary>
        /// Initialises a new instance of the <see cref="ConfirmReady"/> class.
        /// </summary>
        public ConfirmReady() : base(CommandType.ConfirmReady)
        {
            // This name is only set by the parameterless constructor, which the other constructor
            // chains to.
            Name = "UA_CONFIRM_READY";
        }

        /// <summary>
        /// The name of the data field.
        /// </summary>
        protected override string DataFieldName
        {
            // Used as the display name of the raw data field in this packet.
            get { return "Junk Data"; }
        }
    }
}
