/*
 * Lists the 16-bit response ids. Each static property constructs a new ResponseType with its fixed
 * id on every read, and the protected constructor limits other code to these values or to
 * subclasses.
 */
using Garteno.Protocols.PacketStructure;

namespace Garteno.Protocols.UpgradeApplication.Packets.Responses
{
    public class ResponseType : PacketType
    {
        protected ResponseType(ushort packetId) : base(packetId) { }

        /// <summary>
        /// The two radio prompts use ids outside the 0x8001 to 0x8111 range that the error and
        /// status responses occupy.
        /// </summary>
        public static ResponseType RadioBusy { get { return new ResponseType(0xAEAE); } }
        public static ResponseType RadioReady { get { return new ResponseType(0xAFAF); } }
        /// <summary>
        /// The ids from 0x8001 to 0x8003 belong to packet classes with PARSER_ names; those from
        /// 0x8101 upward belong to classes with RESP_ names.
        /// </summary>
        public static ResponseType CommandNotRecognised { get { return new ResponseType(0x8001); } }
        public static ResponseType ChecksumInvalid { get { return new ResponseType(0x8002); } }
        public static ResponseType IntercharTimeout { get { return new ResponseType(0x8003); } }
        public static ResponseType UnsupportedBaudRate { get { return new ResponseType(0x8101); } }
        public static ResponseType FlashBlockFailed { get { return new ResponseType(0x8103); } }
        public static ResponseType FlashBlockLocked { get { return new ResponseType(0x8104); } }
        public static ResponseType DataLengthIncorrect { get { return new ResponseType(0x8108); } }
        public static ResponseType NullWriteAddress { get { return new ResponseType(0x8109); } }
        public static ResponseType NetworkComponentUnknown { get { return new ResponseType(0x810A); } }
        public static ResponseType MemoryDeviceUnknown { get { return new ResponseType(0x810B); } }
        public static ResponseType NetworkTimeoutError { get { return new ResponseType(0x810C); } }
        public static ResponseType FlashValidationFailed { get { return new ResponseType(0x810D); } }
        public static ResponseType AuthenticationOk { get { return new ResponseType(0x810E); } }
        public static ResponseType AuthenticationError { get { return new ResponseType(0x810F); } }
        public static ResponseType InflateError { get { return new ResponseType(0x8110); } }
        public static ResponseType SupplyVoltageError { get { return new ResponseType(0x8111); } }
        /// <summary>
        /// Id 0 is the type that UnknownPacket passes to its base.
        /// </summary>
        public static ResponseType Unknown { get { return new ResponseType(0); } }
    }
}
