/*
 * Checks that the lone-worker startup check passes only when the configured startup type is
 * selectable, given keys that report the function as assigned. An in-memory tier holds one
 * lone-worker configuration record. Its messenger keeps each message the check raises, so a
 * passing check leaves no messages and a failing one leaves exactly one.
 */
using Garteno.DataSchema;
using Types;
using XpaCore.CommonTier;
using Xunit;

namespace XpaCore.Tests
{
    public class LoneWorkerTests
    {
        /// <summary>
        /// Supplies the in-memory provider and messenger to Fake.Of&lt;Itier&gt;, which the check
        /// reads from and reports through.
        /// </summary>
        private sealed class Tier
        {
            public readonly MemoryProvider Memory = new MemoryProvider("TM9300");
            public readonly MemoryMessenger Messenger;

            public Tier()
            {
                Messenger = new MemoryMessenger(Memory, null, null);
            }

            public Iprovider get_CurrentProvider() { return Memory.Provider; }
            public ITransMessage get_Messenger() { return Messenger.Messenger; }
        }

        private sealed class KeysWithLoneWorker : FunctionKeys
        {
            /// <summary>
            /// Answering true for every key makes the lone-worker function count as assigned to a
            /// trunked key, which is the case where the startup type matters.
            /// </summary>
            public override bool IsFunctionAssignedToMptOrDmrTrunkedKey(Iprovider provider, pcapps_functionKey_t value) { return true; }
        }

        [Theory]
        [InlineData(uichlw_loneworkerStartup_t.uichlw_SELECTABLE, true)]
        [InlineData(uichlw_loneworkerStartup_t.uichlw_OFF, false)]
        public void ALoneWorkerKeyNeedsTheStartupTypeToBeSelectable(uichlw_loneworkerStartup_t startup, bool valid)
        {
            var tier = new Tier();
            var loneWorker = tier.Memory.Add((int)dsdbm_items_head.DSDBM_LONEWORKER_CONFIGURATION, "Lone worker", "DSDBM_LONEWORKER_STARTUP");
            loneWorker.Item.AddRecord();
            loneWorker.FieldsByName["DSDBM_LONEWORKER_STARTUP"].set_ValueLong(1, (int)startup);

            Assert.Equal(valid, new LoneWorker().ValidateLoneWorkerStartupType(Fake.Of<Itier>(tier), 1, new Menu(), new KeysWithLoneWorker()));
            Assert.Equal(valid ? 0 : 1, tier.Messenger.Messages.Count);
        }
    }
}
