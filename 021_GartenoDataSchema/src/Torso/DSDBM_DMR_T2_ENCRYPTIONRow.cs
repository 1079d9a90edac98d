/*
 * Gives one record of the encryption item a typed view. Each property forwards to the matching
 * IdbField on Parent, passing this row's RecordNumber, so nothing is cached and every get returns
 * whatever is stored at that moment. Plain numbers pass through as int, while flag and
 * default-mode columns are cast between int and enum types on the way in and out.
 */
namespace Garteno.DataSchema.Torso
{
    public class DSDBM_DMR_T2_ENCRYPTIONRow : Row<DSDBM_DMR_T2_ENCRYPTION>
    {
        public int DSDBM_DMR_T2_CRYPTO_NETWORK_ID
        {
            // The getter hands the stored number back as int with no conversion or range check,
            // and the setter stores any int given to it.
            get { return Parent.DSDBM_DMR_T2_CRYPTO_NETWORK_ID.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_DMR_T2_CRYPTO_NETWORK_ID.set_ValueLongUnsafe(RecordNumber,value); }
        }
        public dsdbm_enable_t DSDBM_DMR_T2_CRYPTO_ENABLE
        {
            // Casting an int to an enum never checks that a member exists, so a stored 7 comes
            // back as (dsdbm_enable_t)7 even if no member has that value. Code that switches on
            // the result has to allow for unnamed values.
            get { return (dsdbm_enable_t)Parent.DSDBM_DMR_T2_CRYPTO_ENABLE.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_DMR_T2_CRYPTO_ENABLE.set_ValueLongUnsafe(RecordNumber,(int)value); }
        }
        public int DSDBM_DMR_T2_CRYPTO_NETWORK_KEY_ID
        {
            get { return Parent.DSDBM_DMR_T2_CRYPTO_NETWORK_KEY_ID.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_DMR_T2_CRYPTO_NETWORK_KEY_ID.set_ValueLongUnsafe(RecordNumber,value); }
        }
        public int DSDBM_DMR_T2_CRYPTO_NETWORK_KEY_REF
        {
            get { return Parent.DSDBM_DMR_T2_CRYPTO_NETWORK_KEY_REF.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_DMR_T2_CRYPTO_NETWORK_KEY_REF.set_ValueLongUnsafe(RecordNumber,value); }
        }
        public dsdbm_enable_t DSDBM_DMR_T2_CRYPTO_KEY_ZEROIZE_ON_STUN
        {
            get { return (dsdbm_enable_t)Parent.DSDBM_DMR_T2_CRYPTO_KEY_ZEROIZE_ON_STUN.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_DMR_T2_CRYPTO_KEY_ZEROIZE_ON_STUN.set_ValueLongUnsafe(RecordNumber,(int)value); }
        }
        public dsdbm_enable_t DSDBM_DMR_T2_CRYPTO_RX_CLEARTEXT_WARNING
        {
            get { return (dsdbm_enable_t)Parent.DSDBM_DMR_T2_CRYPTO_RX_CLEARTEXT_WARNING.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_DMR_T2_CRYPTO_RX_CLEARTEXT_WARNING.set_ValueLongUnsafe(RecordNumber,(int)value); }
        }
        public dsdbm_enable_t DSDBM_DMR_T2_CRYPTO_TX_CLEARTEXT_WARNING
        {
            get { return (dsdbm_enable_t)Parent.DSDBM_DMR_T2_CRYPTO_TX_CLEARTEXT_WARNING.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_DMR_T2_CRYPTO_TX_CLEARTEXT_WARNING.set_ValueLongUnsafe(RecordNumber,(int)value); }
        }
        public cpdmcr_cryptoDefaultEnable_t DSDBM_DMR_T2_CRYPTO_INDIVIDUAL_CALLS_DEFAULT
        {
            // These two default-mode properties use cpdmcr_cryptoDefaultEnable_t rather than
            // dsdbm_enable_t. Storage is still the same int field, so the cast works in both
            // directions for any value.
            get { return (cpdmcr_cryptoDefaultEnable_t)Parent.DSDBM_DMR_T2_CRYPTO_INDIVIDUAL_CALLS_DEFAULT.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_DMR_T2_CRYPTO_INDIVIDUAL_CALLS_DEFAULT.set_ValueLongUnsafe(RecordNumber,(int)value); }
        }
        public cpdmcr_cryptoDefaultEnable_t DSDBM_DMR_T2_CRYPTO_GROUP_CALLS_DEFAULT
        {
            get { return (cpdmcr_cryptoDefaultEnable_t)Parent.DSDBM_DMR_T2_CRYPTO_GROUP_CALLS_DEFAULT.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_DMR_T2_CRYPTO_GROUP_CALLS_DEFAULT.set_ValueLongUnsafe(RecordNumber,(int)value); }
        }
        public dsdbm_enable_t DSDBM_DMR_T2_CRYPTO_LATE_ENTRY_FAST_UNMUTE
        {
            get { return (dsdbm_enable_t)Parent.DSDBM_DMR_T2_CRYPTO_LATE_ENTRY_FAST_UNMUTE.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_DMR_T2_CRYPTO_LATE_ENTRY_FAST_UNMUTE.set_ValueLongUnsafe(RecordNumber,(int)value); }
        }
    }
}
