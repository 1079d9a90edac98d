/*
 * Resolves ten named columns of the encryption schema item, identified by the number 184 within a
 * given partition, into readonly IdbField handles. The constructor hands 184 and the partition to
 * the base class, then looks up each column by its exact name string. DSDBM_DMR_T2_ENCRYPTIONRow
 * later reads and writes every value through these handles using its own record number.
 */
using Types;

namespace Garteno.DataSchema.Torso
{
    public class DSDBM_DMR_T2_ENCRYPTION : DataSchemaItem<DSDBM_DMR_T2_ENCRYPTIONRow>
    {
        public readonly IdbField DSDBM_DMR_T2_CRYPTO_NETWORK_ID;
        public readonly IdbField DSDBM_DMR_T2_CRYPTO_ENABLE;
        public readonly IdbField DSDBM_DMR_T2_CRYPTO_NETWORK_KEY_ID;
        public readonly IdbField DSDBM_DMR_T2_CRYPTO_NETWORK_KEY_REF;
        public readonly IdbField DSDBM_DMR_T2_CRYPTO_KEY_ZEROIZE_ON_STUN;
        public readonly IdbField DSDBM_DMR_T2_CRYPTO_RX_CLEARTEXT_WARNING;
        public readonly IdbField DSDBM_DMR_T2_CRYPTO_TX_CLEARTEXT_WARNING;
        public readonly IdbField DSDBM_DMR_T2_CRYPTO_INDIVIDUAL_CALLS_DEFAULT;
        public readonly IdbField DSDBM_DMR_T2_CRYPTO_GROUP_CALLS_DEFAULT;
        public readonly IdbField DSDBM_DMR_T2_CRYPTO_LATE_ENTRY_FAST_UNMUTE;

        /// <summary>
        /// The base constructor runs before this body, so every GetField call below happens after
        /// base(184, partition) has set up the item. The quoted strings are the lookup keys, so
        /// renaming a C# field without its string leaves the lookup unchanged.
        /// </summary>
        public DSDBM_DMR_T2_ENCRYPTION(IdbPartition partition) : base(184, partition)
        {
            DSDBM_DMR_T2_CRYPTO_NETWORK_ID = GetField("DSDBM_DMR_T2_CRYPTO_NETWORK_ID");
            DSDBM_DMR_T2_CRYPTO_ENABLE = GetField("DSDBM_DMR_T2_CRYPTO_ENABLE");
            DSDBM_DMR_T2_CRYPTO_NETWORK_KEY_ID = GetField("DSDBM_DMR_T2_CRYPTO_NETWORK_KEY_ID");
            DSDBM_DMR_T2_CRYPTO_NETWORK_KEY_REF = GetField("DSDBM_DMR_T2_CRYPTO_NETWORK_KEY_REF");
            DSDBM_DMR_T2_CRYPTO_KEY_ZEROIZE_ON_STUN = GetField("DSDBM_DMR_T2_CRYPTO_KEY_ZEROIZE_ON_STUN");
            DSDBM_DMR_T2_CRYPTO_RX_CLEARTEXT_WARNING = GetField("DSDBM_DMR_T2_CRYPTO_RX_CLEARTEXT_WARNING");
            DSDBM_DMR_T2_CRYPTO_TX_CLEARTEXT_WARNING = GetField("DSDBM_DMR_T2_CRYPTO_TX_CLEARTEXT_WARNING");
            DSDBM_DMR_T2_CRYPTO_INDIVIDUAL_CALLS_DEFAULT = GetField("DSDBM_DMR_T2_CRYPTO_INDIVIDUAL_CALLS_DEFAULT");
            DSDBM_DMR_T2_CRYPTO_GROUP_CALLS_DEFAULT = GetField("DSDBM_DMR_T2_CRYPTO_GROUP_CALLS_DEFAULT");
            DSDBM_DMR_T2_CRYPTO_LATE_ENTRY_FAST_UNMUTE = GetField("DSDBM_DMR_T2_CRYPTO_LATE_ENTRY_FAST_UNMUTE");
        }
    }
}
