/*
 * Exercises the data provider against the TM8100 data file: reading it, editing fields and
 * records, saving and reading back, copying into a second provider with commit and rollback, ID
 * trackers, validation patterns and refusal of locked or damaged files. Each test gets its own
 * temporary folder, created in the constructor and deleted in Dispose. All tests share one
 * messenger whose collected messages some of them check. Saved files are read back through a fresh
 * provider, so each round trip goes through the file and not through memory.
 */
using System;
using System.IO;
using System.Linq;
using Types;
using Xunit;

namespace DataProvider.Tests
{
    public class ProviderTests : IDisposable
    {
        /// <summary>
        /// A random name under the temp folder; xUnit builds a new instance for each test, so every
        /// test writes into a folder of its own.
        /// </summary>
        private readonly string _folder = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName());
        /// <summary>
        /// Collects the messages the providers raise; tests assert that it is empty or holds
        /// exactly the message they expect.
        /// </summary>
        private readonly Messenger _messenger = new Messenger();

        public ProviderTests()
        {
            Directory.CreateDirectory(_folder);
        }

        public void Dispose()
        {
            // Recursive, so the files the tests saved go with the folder.
            Directory.Delete(_folder, true);
        }

        [Fact]
        public void ReadsTheDataFileChangesAFieldSavesAndReadsTheValueBack()
        {
            var provider = TM8100.Provider(_messenger, TM8100.DataFile);
            Assert.Equal("Channel 2", provider.get_Field("ChannelLabel").get_ValueString(2));
            // Record 2's receive frequency is changed so that the reread provider can be checked
            // for the same number.
            provider.get_Field("ChannelRxFreq").set_ValueLong(2, 451000000);
            // Adds a record to the item holding ChannelLabel; it becomes record 3, which is
            // labelled on the next line.
            provider.AddRecordByUIID("ChannelLabel");
            provider.get_Field("ChannelLabel").set_ValueString(3, "Depot");

            var file = Path.Combine(_folder, "saved.m8p");
            // SaveFile reports success as a bool, and the password argument is left empty here,
            // unlike in the locked-file test.
            Assert.True(provider.SaveFile(file, "TM8100", "1", "", "", "H6", "Workshop", ""));

            var read = TM8100.Provider(_messenger, file);
            Assert.Equal(451000000, read.get_Field("ChannelRxFreq").get_ValueLong(2));
            // Records 1 and 2 keep the data file's labels and record 3 holds the added one, so
            // both the edit and the new record survived the save.
            Assert.Equal(new[] { "Channel 1", "Channel 2", "Depot" }, Enumerable.Range(1, 3).Select(r => read.get_Field("ChannelLabel").get_ValueString(r)));
            // The data file gives the item at key 5 two records, as the copy test also shows, and
            // the added record makes three.
            Assert.Equal(3, read.Items[5].RecordCount);
            // Nothing in the whole round trip raised a message.
            Assert.Empty(_messenger.Messages);
        }

        /// <summary>
        /// The channel page's check boxes (hidden channel, programmable signalling) hold a value
        /// for every channel of the data file.
        /// </summary>
        [Fact]
        public void EveryChannelHoldsTheChannelPagesCheckBoxes()
        {
            var provider = TM8100.Provider(_messenger, TM8100.DataFile);
            // The label field's record count is taken as the number of channels the file holds.
            int channels = provider.get_Field("ChannelLabel").RecordCount;
            Assert.Equal(channels, provider.get_Field("HiddenChannel").RecordCount);
            Assert.Equal(channels, provider.get_Field("DSDBM_CHANNEL_PROG_SIGNALLING_ENABLED").RecordCount);
        }

        [Fact]
        public void CopiesToAnotherProviderCommitsAndRollsBack()
        {
            var source = TM8100.Provider(_messenger, TM8100.DataFile);
            var destination = TM8100.Provider(_messenger, string.Empty);
            // CopyToProvider returns a collection that is expected to be empty; the destination
            // then holds the source's values.
            Assert.Empty(source.CopyToProvider(destination));
            Assert.Equal("Channel 2", destination.get_Field("ChannelLabel").get_ValueString(2));

            destination.get_Field("ChannelLabel").set_ValueString(2, "Depot");
            // Commit fixes the state that the later Rollback returns to and leaves the provider
            // ready.
            destination.Commit();
            Assert.Equal(DbState.DbStateReady, destination.DbState);
            destination.get_Field("ChannelLabel").set_ValueString(2, "Yard");
            // Record 1 of the label's item is deleted after the commit, so the rollback has to
            // restore records as well as values.
            destination.DeleteRecordsByUIID("ChannelLabel", new[] { 1 });
            destination.Rollback();
            // Two records again and the committed "Depot" rather than "Yard": the rollback undoes
            // both the later edit and the deletion.
            Assert.Equal(2, destination.Items[5].RecordCount);
            Assert.Equal("Depot", destination.get_Field("ChannelLabel").get_ValueString(2));
            // The source keeps its own label, so edits to the copy do not reach it.
            Assert.Equal("Channel 2", source.get_Field("ChannelLabel").get_ValueString(2));
        }

        /// <summary>
        /// A field of an earlier item that shares the channel ID tracker: the IDs it holds stay
        /// used when the trackers are built again.
        /// </summary>
        [Fact]
        public void IdsOfAFieldBeforeItsTrackerStayUsed()
        {
            var schema = Path.Combine(_folder, "TM8100_0001.dat");
            // Copies the schema file into the test folder with one PresetChannel row changed; the
            // replacement differs only in one column, which then names the ChannelID_t9k tracker.
            File.WriteAllText(schema, File.ReadAllText(Path.Combine(TM8100.DataFolder, "TM8100_0001.dat"))
                .Replace("0\tPresetChannel\tPresetChannel\t1\t0\t32\t0\t0\t0\t65535\t1\t0\t\t\t\t\t0\t\t0",
                         "0\tPresetChannel\tPresetChannel\t1\t0\t32\t0\t0\t0\t65535\t1\t0\t\t\t\t\t0\tChannelID_t9k\t0"));
            // Built by hand so that the edited schema's version can be passed to ReadFile.
            var provider = new clsProvider { TierKey = "TM8100.0001" };
            provider.Initialise(_messenger.Object);
            Assert.True(provider.ReadFile(TM8100.VersionOf(schema), TM8100.DataFile, "en", ""));

            // Writes 7 before the trackers are rebuilt, so the rebuild has to pick it up from this
            // earlier field.
            provider.get_Field("PresetChannel").set_ValueLong(1, 7);
            provider.InitialiseIDTrackerLists();
            var tracker = (clsDbField)provider.get_Field("ChannelID_t9k");
            // Find returns -1 when the ID is absent: 7 must have left the unused list and be found
            // in the used one.
            Assert.Equal(-1, tracker.UnusedIDs.Find(7));
            Assert.NotEqual(-1, tracker.UsedIDs.Find(7));
        }

        /// <summary>
        /// A channel number written as text moves in the tracker as one written as a number does.
        /// </summary>
        [Fact]
        public void AnIdWrittenAsTextIsTracked()
        {
            var provider = TM8100.Provider(_messenger, TM8100.DataFile);
            var field = (clsDbField)provider.get_Field("DSDBM_CHANNEL_CHANNEL_NUMBER");
            int old = field.get_ValueLong(2);
            // Before the change the old number is in use, so it is absent from the unused list.
            Assert.Equal(-1, field.UnusedIDs.Find(old));
            field.set_ValueString(2, "40");
            Assert.Equal(-1, field.UnusedIDs.Find(40));
            Assert.NotEqual(-1, field.UsedIDs.Find(40));
            // After the text write, 40 is used and the old number is free again.
            Assert.NotEqual(-1, field.UnusedIDs.Find(old));
        }

        /// <summary>
        /// A hyphen at the start or end of a bracketed validation class is a character the field
        /// allows, not the end of a range.
        /// </summary>
        [Theory]
        [InlineData("[-a]", "-a")]
        [InlineData("[ab-]", "ab-")]
        [InlineData("[a-c-]", "abc-")]
        public void AHyphenAtAValidationClassEdgeIsAllowed(string pattern, string allowed)
        {
            // Assigning a pattern expands it, and the getter returns the allowed characters; for
            // "[a-c-]" the range gives a, b and c and the trailing hyphen stays a literal.
            var field = new clsDbField { Validation = pattern };
            Assert.Equal(allowed, field.Validation);
        }

        [Fact]
        public void RefusesAFileWithAnotherPasswordOrACorruptPacket()
        {
            var provider = TM8100.Provider(_messenger, TM8100.DataFile);
            var file = Path.Combine(_folder, "locked.m8p");
            // The last argument is the password the file is locked with.
            Assert.True(provider.SaveFile(file, "TM8100", "1", "", "", "H6", "", "open sesame"));

            var reader = new clsProvider { TierKey = "TM8100.1" };
            reader.Initialise(_messenger.Object);
            // With the wrong password ReadFile returns false and raises exactly one message.
            Assert.False(reader.ReadFile(TM8100.Version, file, "en", "wrong"));
            Assert.Equal(TerminalSupportSoftwareResources.Properties.Resources.IncorrectPassword, _messenger.Messages.Single());
            // The same reader succeeds once it is given the right password, so a refused read
            // leaves it usable.
            Assert.True(reader.ReadFile(TM8100.Version, file, "en", "open sesame"));

            // One changed hex digit in the channels' data: the packet's checksum no longer fits.
            var lines = File.ReadAllLines(file);
            // The first line that starts with "0500" is the one the test changes.
            var channel = Array.FindIndex(lines, l => l.StartsWith("0500"));
            // The character at index 10 becomes '1' if it was '0' and '0' otherwise, so it always
            // changes.
            lines[channel] = lines[channel].Substring(0, 10) + (lines[channel][10] == '0' ? '1' : '0') + lines[channel].Substring(11);
            File.WriteAllLines(file, lines);
            // Cleared so that Single below sees only the message of the next read.
            _messenger.Messages.Clear();
            Assert.False(reader.ReadFile(TM8100.Version, file, "en", "open sesame"));
            // Contains rather than Equal, so the message may carry more than the resource text.
            Assert.Contains(TerminalSupportSoftwareResources.Properties.Resources.Info_PacketCheckSumInvalidReadingItem, _messenger.Messages.Single());
        }
    }
}
