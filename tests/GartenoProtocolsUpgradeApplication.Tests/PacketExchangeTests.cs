using Garteno.Protocols.UpgradeApplication.Packets.Commands;
using Xunit;

namespace GartenoProtocolsUpgradeApplication.Tests
{
    /// <summary>
    /// Upgrade-application packets and their exchange, without a radio.
    /// </summary>
    public class PacketExchangeTests
    {
        [Fact]
        public void AnEraseReadFromItsBytesKeepsItsFlashBlockIds()
        {
            var sent = new FlashErase();
            sent.AddFlashBlockId(5);
            sent.AddFlashBlockId(0x1234);

            var received = new FlashErase();
            received.Read(sent.ToArray(), 0);

            Assert.Equal(new uint[] { 5, 0x1234 }, received.FlashBlockIds);
        }
    }
}
