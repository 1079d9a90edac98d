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
            keys.AddRecord();
            keys.AddRecord();
            keys.Item["DSDBM_DMR_CRYPTO_KEY_PASSWORD_VIRTUAL"].set_ValueString(2, "Correct horse battery staple");
            keys.Item["DSDBM_DMR_CRYPTO_KEY_TYPE"].set_ValueLong(2, (int)XpaCore.cpdmcr_cryptoKeyType_t.CPDMCR_KEY_TYPE_AES128);
            var messenger = new MemoryMessenger(memory, null, null);

            new DmrEncryption().GenerateDmrKeyData(memory.Provider, messenger.Messenger, 2);

            // PBKDF2 with HMAC-SHA1, an empty salt and 100000 iterations; 16 bytes for AES-128.
            Assert.Equal("E900 3F28 E951 7577 0201 503C 567D 90DD", keys.Item["DSDBM_DMR_CRYPTO_KEY_DATA_VIRTUAL"].get_ValueString(2));
            Assert.Equal((int)XpaCore.cpdmcr_cryptoKeyState_t.CPDMCR_KEY_STATE_VALID, keys.Item["DSDBM_DMR_CRYPTO_STATE"].get_ValueLong(2));
            Assert.Equal(string.Empty, keys.Item["DSDBM_DMR_CRYPTO_KEY_DATA_VIRTUAL"].get_ValueString(1));
        }
    }
}
