/*
 * Each capability is a single bit, so sets combine with bitwise OR: 0x0030 means both 38400 and
 * 115200 baud.
 */
namespace Types
{
    public enum RpiCaps
    {
        WriteSelected = 0x0001, // SupportsWriteSelected
        IndividualWriteCommands = 0x0002, // SupportsIndividualWriteCommand
        BinaryRpi255BytePacket = 0x0004, // SupportsBinaryRPI255BytePacket
        Baud28800 = 0x0008, // SupportsBaud28800
        Baud38400 = 0x0010, // SupportsBaud38400
        Baud115200 = 0x0020, // SupportsBaud115200
        ExtendedErrorCodes = 0x0040, // SupportsExtendedErrorCodes
        Baud460800 = 0x0080 // SupportsBaud460800
    }
}
