/*
 * Binds ten columns of one table to IdbField handles. The DSDBM_DMR_ENCRYPTION constructor passes
 * 169 and the partition to its base, then looks up each column by its name. The handles are public
 * and readonly, so any code holding this table object can use them, but none can rebind them.
 */
namespace Garteno.DataSchema.Torso
{
    using Types;
    using ComVectorLib1;
    using Garteno.DataSchema;
    
    /// <summary>
    /// Declares DSDBM_DMR_ENCRYPTIONRow as its row type argument. Its ten handles are fixed once
    /// construction finishes.
    /// </summary>
    public class DSDBM_DMR_ENCRYPTION : DataSchemaItem<DSDBM_DMR_ENCRYPTIONRow>
    {
        # region Fields

        public readonly IdbField DSDBM_DMR_CRYPTO_NETWORK_ID;
        public readonly IdbField DSDBM_DMR_CRYPTO_ENABLE;
        public readonly IdbField DSDBM_DMR_CRYPTO_NETWORK_KEY_ID;
        public readonly IdbField DSDBM_DMR_CRYPTO_NETWORK_KEY_REF;
        public readonly IdbField DSDBM_DMR_CRYPTO_KEY_ZEROIZE_ON_STUN;
        public readonly IdbField DSDBM_DMR_CRYPTO_RX_CLEARTEXT_WARNING;
        public readonly IdbField DSDBM_DMR_CRYPTO_TX_CLEARTEXT_WARNING;
        public readonly IdbField DSDBM_DMR_CRYPTO_INDIVIDUAL_CALLS_DEFAULT;
        public readonly IdbField DSDBM_DMR_CRYPTO_GROUP_CALLS_DEFAULT;
        public readonly IdbField DSDBM_DMR_CRYPTO_LATE_ENTRY_FAST_UNMUTE;
        
        # endregion
        
        /// <summary>
        /// Each field is assigned from GetField with a string identical to the field's own name.
        /// Renaming a field therefore means changing its string to match the stored column name as
        /// well.
        /// </summary>
        public DSDBM_DMR_ENCRYPTION(IdbPartition partition)
                : base(169, partition)
        {
            DSDBM_DMR_CRYPTO_NETWORK_ID = GetField("DSDBM_DMR_CRYPTO_NETWORK_ID");
            DSDBM_DMR_CRYPTO_ENABLE = GetField("DSDBM_DMR_CRYPTO_ENABLE");
            DSDBM_DMR_CRYPTO_NETWORK_KEY_ID = GetField("DSDBM_DMR_CRYPTO_NETWORK_KEY_ID");
            DSDBM_DMR_CRYPTO_NETWORK_KEY_REF = GetField("DSDBM_DMR_CRYPTO_NETWORK_KEY_REF");
            DSDBM_DMR_CRYPTO_KEY_ZEROIZE_ON_STUN = GetField("DSDBM_DMR_CRYPTO_KEY_ZEROIZE_ON_STUN");
            DSDBM_DMR_CRYPTO_RX_CLEARTEXT_WARNING = GetField("DSDBM_DMR_CRYPTO_RX_CLEARTEXT_WARNING");
            DSDBM_DMR_CRYPTO_TX_CLEARTEXT_WARNING = GetField("DSDBM_DMR_CRYPTO_TX_CLEARTEXT_WARNING");
            DSDBM_DMR_CRYPTO_INDIVIDUAL_CALLS_DEFAULT = GetField("DSDBM_DMR_CRYPTO_INDIVIDUAL_CALLS_DEFAULT");
            DSDBM_DMR_CRYPTO_GROUP_CALLS_DEFAULT = GetField("DSDBM_DMR_CRYPTO_GROUP_CALLS_DEFAULT");
            DSDBM_DMR_CRYPTO_LATE_ENTRY_FAST_UNMUTE = GetField("DSDBM_DMR_CRYPTO_LATE_ENTRY_FAST_UNMUTE");
        }
    }
}
