/*
 * Names the command identifiers of the upgrade application protocol as data-bearing packet types.
 * Every identifier here fits in one byte below 0x80. So when it forms the high byte of a packet's
 * first word, bit 15 is clear and PacketType.IsDataBearing classifies the packet as data-bearing.
 */
namespace Garteno.Protocols.UpgradeApplication.Packets.Commands
{
    /// <summary>
    /// Each static property builds a new instance on every read, so two reads give different
    /// objects. Compare them with Equals, which matches on PacketId; == on this class compares
    /// references.
    /// </summary>
    public class CommandType : DataBearingType
    {
        //Highest Level Packets
        public static CommandType ConfirmReady
        {
            // A fresh instance per read means no caller can share or alter another caller's value.
            get { return new CommandType(0x38); }
        }

        public static CommandType ResetRadio
        {
            get { return new CommandType(0x36); }
        }

        public static CommandType SetBaudRate
        {
            get { return new CommandType(0x30); }
        }

        public static CommandType ReportConfiguration
        {
            get { return new CommandType(0x31); }
        }

        public static CommandType AuthoriseFWObsolete
        {
            get { return new CommandType(0x40); }
        }

        public static CommandType AuthoriseFWLoadQnum
        {
            get { return new CommandType(0x42); }
        }

        public static CommandType AuthoriseKey
        {
            get { return new CommandType(0x47); }
        }

        public static CommandType ReportVersion
        {
            get { return new CommandType(0x74); }
        }

        public static CommandType SelectMemory
        {
            get { return new CommandType(0x3A); }
        }

        public static CommandType ReportStructure
        {
            get { return new CommandType(0x37); }
        }


        public static CommandType ReportFlashRegions
        {
            get { return new CommandType(0x3E); }
        }

        public static CommandType ReportFlashCfiError
        {
            get { return new CommandType(0x3F); }
        }

        public static CommandType FlashUnlock
        {
            get { return new CommandType(0x32); }
        }

        public static CommandType FlashLock
        {
            get { return new CommandType(0x39); }
        }

        public static CommandType FlashLockdown
        {
            get { return new CommandType(0x7E); }
        }

        public static CommandType FlashErase
        {
            get { return new CommandType(0x33); }
        }

        public static CommandType FlashSetAddress
        {
            get { return new CommandType(0x34); }
        }

        public static CommandType FlashWrite
        {
            get { return new CommandType(0x35); }
        }

        public static CommandType FlashSetInflateAddress
        {
            get { return new CommandType(0x3C); }
        }

        public static CommandType FlashWriteInflateData
        {
            get { return new CommandType(0x3D); }
        }

        public static CommandType ReportUniqueId
        {
            get { return new CommandType(0x70); }
        }

        //OTP Packets
        public static CommandType ReportOtpData
        {
            get { return new CommandType(0x7F); }
        }

        public static CommandType ReportOtpLockData
        {
            get { return new CommandType(0x7C); }
        }

        public static CommandType ReportRestrictionsMask
        {
            get { return new CommandType(0x7D); }
        }

        public static CommandType ReportConfigTableInformation
        {
            get { return new CommandType(0x48); }
        }

        /// <summary>
        /// Protected, so instances come only from these properties or from subclasses.
        /// </summary>
        protected CommandType(ushort packetId)
            : base(packetId)
        {
        }
    }
}
