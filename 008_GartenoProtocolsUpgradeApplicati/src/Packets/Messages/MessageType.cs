/*
 * Lists the message type ids of the data-bearing messages. Each static property builds a new
 * MessageType with its fixed id every time it is read.
 */
using Garteno.Protocols.PacketStructure;

namespace Garteno.Protocols.UpgradeApplication.Packets.Messages
{
    public class MessageType : DataBearingType
    {
        public static MessageType ConfigurationReport { get { return new MessageType(0x43); } }
        public static MessageType FlashStructure { get { return new MessageType(0x46); } }
        public static MessageType FlashRegionsStructure { get { return new MessageType(0x52); } }
        public static MessageType FlashUniqueId { get { return new MessageType(0x49); } }
        public static MessageType FlashOtpData { get { return new MessageType(0x4F); } }
        public static MessageType FlashOtpLockData { get { return new MessageType(0x4C); } }
        public static MessageType FlashData { get { return new MessageType(0x44); } }
        public static MessageType KeyRequired { get { return new MessageType(0x4B); } }
        public static MessageType SystemConfigurationInformation { get { return new MessageType(0x53); } }

        /// <summary>
        /// Protected, so outside code gets instances only through the static properties or a
        /// subclass.
        /// </summary>
        protected MessageType(ushort packetId) : base(packetId) { }
    }
}
