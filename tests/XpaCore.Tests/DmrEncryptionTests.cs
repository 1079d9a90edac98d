/*
 * Tests three DMR encryption routines on in-memory providers: deriving key data from a passphrase,
 * carrying a changed key ID into the tier 2 networks, and a conversion that fills the tier 2
 * crypto networks from the DMR networks. Items are added under the numbers the routines look them
 * up by.
 */
using System.Linq;
using Types;
using XpaCore.CommonTier.MptDmrTrunking;
using Xunit;

namespace XpaCore.Tests
{
    public class DmrEncryptionTests
    {
        [Fact]
        public void AKeyIsDerivedFromThePassphraseWithPbkdf2()
        {
            var memory = new MemoryProvider("TM9300");
            var keys = memory.Add(179, "DMR crypto keys", "DSDBM_DMR_CRYPTO_KEY_PASSWORD_VIRTUAL", "DSDBM_DMR_CRYPTO_KEY_TYPE",
                "DSDBM_DMR_CRYPTO_KEY_DATA_VIRTUAL", "DSDBM_DMR_CRYPTO_STATE");
            // There are two records, but only record 2 gets a passphrase, so record 1 shows
            // whether other records are touched.
            keys.AddRecord();
            keys.AddRecord();
            keys.Item["DSDBM_DMR_CRYPTO_KEY_PASSWORD_VIRTUAL"].set_ValueString(2, "Correct horse battery staple");
            keys.Item["DSDBM_DMR_CRYPTO_KEY_TYPE"].set_ValueLong(2, (int)XpaCore.cpdmcr_cryptoKeyType_t.CPDMCR_KEY_TYPE_AES128);
            var messenger = new MemoryMessenger(memory, null, null);

            // Generates key data for record 2 only.
            new DmrEncryption().GenerateDmrKeyData(memory.Provider, messenger.Messenger, 2);

            // PBKDF2 with HMAC-SHA1, an empty salt and 100000 iterations; 16 bytes for AES-128.
            Assert.Equal("E900 3F28 E951 7577 0201 503C 567D 90DD", keys.Item["DSDBM_DMR_CRYPTO_KEY_DATA_VIRTUAL"].get_ValueString(2));
            // Generating the key data also marks the key valid.
            Assert.Equal((int)XpaCore.cpdmcr_cryptoKeyState_t.CPDMCR_KEY_STATE_VALID, keys.Item["DSDBM_DMR_CRYPTO_STATE"].get_ValueLong(2));
            // Record 1 gains no key data.
            Assert.Equal(string.Empty, keys.Item["DSDBM_DMR_CRYPTO_KEY_DATA_VIRTUAL"].get_ValueString(1));
        }

        [Fact]
        public void ChangingAKeyIdMovesTheTier2NetworksThatUseItToTheNewId()
        {
            var memory = new MemoryProvider("TM9300");
            var keys = memory.Add(179, "DMR crypto keys", "DSDBM_DMR_CRYPTO_KEY_ID");
            keys.AddRecord();
            keys.Item["DSDBM_DMR_CRYPTO_KEY_ID"].set_ValueLong(1, 7);
            // One empty record in the non-tier-2 network item; its key ID reads 0, matching
            // neither 3 nor 7.
            memory.Add(169, "DMR crypto networks", "DSDBM_DMR_CRYPTO_NETWORK_KEY_ID").AddRecord();
            var tier2 = memory.Add(184, "DMR tier 2 crypto networks", "DSDBM_DMR_T2_CRYPTO_NETWORK_KEY_ID");
            tier2.AddRecord();
            tier2.AddRecord();
            tier2.Item["DSDBM_DMR_T2_CRYPTO_NETWORK_KEY_ID"].set_ValueLong(1, 3);
            tier2.Item["DSDBM_DMR_T2_CRYPTO_NETWORK_KEY_ID"].set_ValueLong(2, 4);

            // With record 1 holding 7 and 3 passed in, the tier 2 row holding 3 is expected to
            // become 7 and the one holding 4 to stay.
            new DmrEncryption().OnKeyIdChanged(memory.Provider, 1, 3);

            Assert.Equal(new[] { 7, 4 }, tier2.Item.RecordNumbers.Select(r => tier2.Item["DSDBM_DMR_T2_CRYPTO_NETWORK_KEY_ID"].get_ValueLong(r)));
        }

        [Fact]
        public void ConvertingTo124KeepsTheTier2SystemIdOfEveryNetwork()
        {
            var source = new MemoryProvider("TM9300");
            var networks = source.Add(85, "DMR networks", "DSDBM_NETWORK_DMR_T2_SYSTEM_ID");
            networks.AddRecord();
            networks.AddRecord();
            networks.Item["DSDBM_NETWORK_DMR_T2_SYSTEM_ID"].set_ValueLong(1, 11);
            networks.Item["DSDBM_NETWORK_DMR_T2_SYSTEM_ID"].set_ValueLong(2, 22);
            var dest = new MemoryProvider("TM9300");
            // The destination item starts empty, so the conversion has to add one record for each
            // network.
            var tier2 = dest.Add(184, "DMR tier 2 crypto networks", "DSDBM_DMR_T2_CRYPTO_NETWORK_ID");

            new DmrEncryption().Db123ToDb124(source.Provider, dest.Provider);

            // One tier 2 record per source network, in source order, each holding that network's
            // system ID.
            Assert.Equal(new[] { 11, 22 }, tier2.Item.RecordNumbers.Select(r => tier2.Item["DSDBM_DMR_T2_CRYPTO_NETWORK_ID"].get_ValueLong(r)));
        }
    }
}
