/*
 * Drives DataParams.ValidateSYND through a faked tier over an in-memory TM8200 database and checks
 * both its verdict and the messages it shows.
 */
using TerminalSupportSoftwareResources.Properties;
using Types;
using XpaCore.CommonTier;
using Xunit;

namespace XpaCore.Tests
{
    public class DataParamsTests
    {
        /// <summary>
        /// Backing object for the Itier fake: ValidateSYND reaches the provider and messenger
        /// through these two getters, and any other Itier member it calls fails the test with
        /// NotImplementedException.
        /// </summary>
        private sealed class Tier
        {
            private readonly MemoryProvider _provider;
            private readonly MemoryMessenger _messenger;

            public Tier(MemoryProvider provider, MemoryMessenger messenger)
            {
                _provider = provider;
                _messenger = messenger;
            }

            public Iprovider get_CurrentProvider() { return _provider.Provider; }
            public ITransMessage get_Messenger() { return _messenger.Messenger; }
        }

        /// <summary>
        /// SetSYNDSequence stores the text as a number from 0 to FFFF, so the validation refuses
        /// what it cannot store.
        /// </summary>
        [Theory]
        [InlineData("12345", false)]
        [InlineData("12G4", false)]
        [InlineData("FFFF", true)]
        public void TheSyndSequenceMustBeHexWithinFfff(string synd, bool valid)
        {
            var memory = new MemoryProvider("TM8200");
            // The validation works on record 1, so one network record is added.
            memory.Add(106, "MPT networks", "DSDBM_MPT_NETWORK_SYNC_SEQUENCE_HEX").AddRecord();
            var messenger = new MemoryMessenger(memory, null, null);

            Assert.Equal(valid, new DataParams().ValidateSYND(Fake.Of<Itier>(new Tier(memory, messenger)), synd, 1));
            // A valid sequence shows no message; an invalid one shows exactly the resource text,
            // once.
            Assert.Equal(valid ? new string[0] : new[] { Resources.TheSyndSequenceMustBeAHexValueWithin0ToFfff }, messenger.Messages);
        }
    }
}
