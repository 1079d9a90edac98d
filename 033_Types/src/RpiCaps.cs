/*
 * Capability flags, each a distinct single bit, so several can combine by bitwise OR into one
 * mask.
 */
namespace Types
{
  public enum RpiCaps : int
  {
    WriteSelected = 0x0001,
    IndividualWriteCommands = 0x0002,
    Baud28800 = 0x0008,
    Baud38400 = 0x0010,
    Baud115200 = 0x0020,
    Baud460800 = 0x0080,
    ExtendedErrorCodes = 0x0040,
    BinaryRpi255BytePacket = 0x0004,
  }
}
