/*
 * Tests the voice annunciation manager against wave files built on the fly and an in-memory
 * configuration item. MakeWave writes small PCM files into a temporary folder, and the manager
 * hands out slot numbers for them. It appends them to a radio file, which AnnunciationReader reads
 * back, and a manager reopened from that file drops the slots the configuration no longer uses. A
 * theory checks that files with the wrong channel count, sample width, rate or extension are
 * refused without changing any state.
 */
using System;
using System.IO;
using System.Linq;
using Garteno.VoiceAnnunciation;
using Xunit;

namespace GartenoVoiceAnnunciation.Tests
{
    public class AnnunciationManagerTests : IDisposable
    {
        private const string SlotField = "DSDBM_VOICE_ANNUNCIATION_DESIRED_SLOT_NUMBER";
        /// <summary>
        /// xUnit builds a new instance for each test, so every test gets its own empty folder,
        /// created by the constructor and deleted with its contents by Dispose.
        /// </summary>
        private readonly string _folder = Path.Combine(Path.GetTempPath(), "va-tests-" + Guid.NewGuid().ToString("N"));

        public AnnunciationManagerTests()
        {
            Directory.CreateDirectory(_folder);
        }

        public void Dispose()
        {
            Directory.Delete(_folder, true);
        }

        /// <summary>
        /// Writes a PCM wave file: a tone of the given length in samples.
        /// </summary>
        private string MakeWave(string name, short channels, short bitsPerSample, int sampleRate, int samples, int tone)
        {
            string path = Path.Combine(_folder, name);
            // Bytes per sample frame: one channel of 16 bits gives 2, so 8000 samples make 16000
            // data bytes.
            int blockAlign = channels * bitsPerSample / 8;
            int dataLength = samples * blockAlign;
            using (var writer = new BinaryWriter(File.Create(path)))
            {
                writer.Write("RIFF".ToCharArray());
                // The RIFF size counts everything after this field: the 36 header bytes that
                // follow plus the data.
                writer.Write(36 + dataLength);
                writer.Write("WAVEfmt ".ToCharArray());
                writer.Write(16);
                // Format tag 1 is uncompressed PCM; the fields after it are channels, sample rate,
                // byte rate, block align and bits per sample.
                writer.Write((short)1);
                writer.Write(channels);
                writer.Write(sampleRate);
                writer.Write(sampleRate * blockAlign);
                writer.Write((short)blockAlign);
                writer.Write(bitsPerSample);
                writer.Write("data".ToCharArray());
                writer.Write(dataLength);
                for (int i = 0; i < dataLength; i++)
                {
                    // Each tone gives different sample bytes, so files of the same length still
                    // differ in content and in checksum.
                    writer.Write((byte)((i * tone) & 0xFF));
                }
            }
            return path;
        }

        [Fact]
        public void AddedAnnunciationsAreWrittenToTheFileReadBackAndTheUnusedOnesRemoved()
        {
            var item = new FakeDbItem();
            var manager = new AnnunciationManager(item.Item, null);
            string hello = MakeWave("hello.wav", 1, 16, 8000, 8000, 3);
            // Four seconds: kept to the first three.
            string goodbye = MakeWave("goodbye.wav", 1, 16, 8000, 32000, 7);

            Assert.Equal(1, manager.AddAnnunciation(item.Item, hello));
            Assert.Equal(2, manager.AddAnnunciation(item.Item, goodbye));
            // Adding the hello file again gives back its existing slot instead of a new one.
            Assert.Equal(1, manager.AddAnnunciation(item.Item, hello));
            Assert.Equal(new[] { 1, 2 }, manager.GetSlotNumbers(item.Item));
            Assert.Equal("goodbye", manager.GetFileName(item.Item, 2));

            string file = Path.Combine(_folder, "radio.dat");
            File.WriteAllText(file, "####D\r\nsettings\r\n");
            manager.AppendAnnunciationsToFile(file);

            string text = File.ReadAllText(file);
            // The annunciations go after the existing contents, under the heading and separator
            // line, with slot 1 written as eight digits.
            Assert.StartsWith("####D\r\nsettings\r\nVoice Annunciations\r\n---\r\n00000001", text);
            Assert.EndsWith("\r\n###\r\n", text);

            using (var reader = new AnnunciationReader(file, "Voice Annunciations\r\n---", "###"))
            {
                var read = reader.GetAnnunciations();
                Assert.Equal(new[] { 1, 2 }, read.Select(a => a.SlotId));
                Assert.Equal(manager.Annunciations.Select(a => a.WaveFile.MD5), read.Select(a => a.WaveFile.MD5));
                // The four-second goodbye file is stored as 24000 samples of 2 bytes each, which
                // is three seconds at 8000 Hz.
                Assert.Equal(24000 * 2, read[1].WaveFile.WaveFile.WaveDataChunk.SampledData.Length);
            }

            var reopened = new AnnunciationManager(item.Item, file);
            Assert.True(reopened.AnnunciationExists(1));
            Assert.True(reopened.AnnunciationExists(2));

            // The configuration no longer refers to slot 1.
            item.DeleteRecord(1);
            reopened.RemoveUnusedAnnunciations(item.Item);

            Assert.Equal(new[] { 2 }, reopened.Annunciations.Select(a => a.SlotId));
            Assert.Equal(new[] { 2 }, reopened.GetSlotNumbers(item.Item));
            // The freed slot is handed out again.
            Assert.Equal(1, reopened.AddAnnunciation(item.Item, MakeWave("again.wav", 1, 16, 8000, 800, 5)));
        }

        [Theory]
        [InlineData("stereo.wav", 2, 16, 8000)]
        [InlineData("eightbit.wav", 1, 8, 16000)]
        [InlineData("fast.wav", 1, 16, 16000)]
        [InlineData("tone.mp3", 1, 16, 8000)]
        public void AWaveFileOfTheWrongFormatIsRefused(string name, short channels, short bits, int rate)
        {
            var item = new FakeDbItem();
            var manager = new AnnunciationManager(item.Item, null);
            // 800 samples of the given format; the .mp3 case has the same format as the accepted
            // hello file, so only its name differs.
            string path = MakeWave(name, channels, bits, rate, 800, 3);

            Assert.Throws<FormatException>(() => manager.AddAnnunciation(item.Item, path));
            Assert.Empty(manager.Annunciations);
            Assert.Empty(manager.GetSlotNumbers(item.Item));
        }
    }
}
