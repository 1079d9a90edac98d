/*
 * Round-trip checks for the Garteno.Utilities helpers: TEA encryption, hex text grouped in blocks,
 * the synchronised queue's find-and-remove and timed dequeue, and a thread event queue that is
 * disposed over and over as soon as it is made.
 */
using System;
using System.Linq;
using System.Text;
using System.Threading.Tasks;
using Garteno.Utilities;
using Xunit;

namespace GartenoUtilities.Tests
{
    public class UtilitiesTests
    {
        [Fact]
        public void TeaEncryptsAndDecryptsBack()
        {
            // A 16-byte key of the bytes 1 to 16 and an 8-byte plain text, so the text fills
            // exactly one 64-bit TEA block.
            var key = Enumerable.Range(1, 16).Select(i => (byte)i).ToArray();
            var plain = Encoding.ASCII.GetBytes("8 bytes!");
            var cipher = TinyEncryptionAlgorithm.Encrypt(plain, key);
            Assert.NotEqual(plain, cipher);
            Assert.Equal(plain, TinyEncryptionAlgorithm.Decrypt(cipher, key));
        }

        [Fact]
        public void HexFormatFormatsInBlocksAndParsesBack()
        {
            // Two bytes per block with blocks joined by a space: 01 AB FF 10 becomes "01AB" and
            // "FF10", in upper-case digits.
            var format = new HexFormat(2, " ");
            var text = format.Format(new byte[] { 0x01, 0xAB, 0xFF, 0x10 });
            Assert.Equal("01AB FF10", text);
            Assert.Equal(new byte[] { 0x01, 0xAB, 0xFF, 0x10 }, format.Parse(text));
        }

        [Fact]
        public void ASynchronisedQueueEmptiedByFindAndRemoveFirstWaitsOnDequeue()
        {
            var queue = new SynchronisedQueue<string>("test");
            queue.Enqueue("only");
            Assert.Equal("only", queue.FindAndRemoveFirst(s => s == "only"));
            // The removal has emptied the queue, so the 100 ms dequeue times out and gives null.
            Assert.Null(queue.Dequeue(100));
        }

        /// <summary>
        /// Disposed at once, before its thread has run: the thread still stops, and Dispose returns.
        /// </summary>
        [Fact]
        public void AThreadEventQueueDisposedAtOnceStops()
        {
            var disposing = Task.Run(() =>
            {
                for (int i = 0; i < 200; i++)
                {
                    new ThreadEventQueue<string>("test", s => 0).Dispose();
                }
            });
            // The 200 create-and-dispose rounds run on another task, so a hang fails the test
            // after 20 seconds instead of blocking it.
            Assert.True(disposing.Wait(TimeSpan.FromSeconds(20)));
        }
    }
}
