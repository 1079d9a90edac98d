/*
 * Checks that assigning a default voice annunciation file to a channel leaves the channel's slot
 * number alone when no file can be found. Both search folders point at a new, empty folder for the
 * call and are reset afterwards.
 */
using System.IO;
using Garteno.VoiceAnnunciation;
using Types;
using XpaCore.CommonTier;
using Xunit;

namespace XpaCore.Tests
{
    public class VoiceAnnunciationsTests
    {
        private sealed class Tier
        {
            private readonly MemoryProvider _provider;

            public Tier(MemoryProvider provider)
            {
                _provider = provider;
            }

            public Iprovider get_CurrentProvider() { return _provider.Provider; }
        }

        [Fact]
        public void AChannelWithNoDefaultFileKeepsItsAnnunciation()
        {
            var memory = new MemoryProvider("TM8200");
            // These two items get no records. The channel item gets one record whose slot number
            // is set to 3, the value asserted at the end.
            memory.Add(239, "Voice annunciation desired");
            memory.Add((int)dsdbm_items_main.DSDBM_ITEMS_BLEVELVOICEANNUNCIATION, "Battery levels", "DSDBM_BATTERY_LEVEL_VOICE_ANNUNCIATION_SLOT_NUMBER");
            var channels = memory.Add((int)dsdbm_items_main.DSDBM_ITEMS_CHANNEL, "Channels", "DSDBM_CHANNEL_VOICE_ANNUNCIATION_SLOT_NUMBER", "DSDBM_CHANNEL_VA_FILENAME");
            channels.AddRecord();
            channels.Item["DSDBM_CHANNEL_VOICE_ANNUNCIATION_SLOT_NUMBER"].set_ValueLong(1, 3);
            // A random name gives a folder nothing else uses, so the finder has no file to find in
            // it.
            var emptyFolder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName;
            AnnunciationFileFinder.PrimarySearchDir = emptyFolder;
            AnnunciationFileFinder.SecondarySearchDir = emptyFolder;
            try
            {
                new VoiceAnnunciations(null, null).AssignDefaultAnnunciationFileToChannel(Fake.Of<Itier>(new Tier(memory)), (int)dsdbm_items_main.DSDBM_ITEMS_CHANNEL, 7, 1);
            }
            finally
            {
                // Resetting the static search folders keeps later tests from searching a deleted
                // folder. Directory.Delete without recursion works here because the folder stays
                // empty.
                AnnunciationFileFinder.PrimarySearchDir = AnnunciationFileFinder.SecondarySearchDir = null;
                Directory.Delete(emptyFolder);
            }

            Assert.Equal(3, channels.Item["DSDBM_CHANNEL_VOICE_ANNUNCIATION_SLOT_NUMBER"].get_ValueLong(1));
        }
    }
}
