/*
 * Declares crypto enable, default enable, key state and key type settings.
 */
namespace Garteno.DataSchema
{
    using Types;
    
    public enum cpdmcr_cryptoDefaultEnable_t
    {
        CPDMCR_DEFAULT_DISABLED,
        CPDMCR_DEFAULT_ENABLED,
        CPDMCR_DEFAULT_SELECTABLE,
    }
    
    public enum cpdmcr_cryptoEnable_t
    {
        CPDMCR_DISABLED,
        CPDMCR_ENABLED,
        CPDMCR_SELECTABLE,
        CPDMCR_DEFAULT,
    }
    
    public enum cpdmcr_cryptoKeyState_t
    {
        CPDMCR_KEY_STATE_INVALID,
        CPDMCR_KEY_STATE_VALID,
        CPDMCR_KEY_STATE_UNKNOWN,
    }
    
    public enum cpdmcr_cryptoKeyType_t
    {
        /// <summary>
        /// Key types use explicit numbers 1, 2, 4 and 5, so 0 and 3 have no member and a
        /// default-initialised value of this type is unnamed.
        /// </summary>
        CPDMCR_KEY_TYPE_ARC4 = 1,
        CPDMCR_KEY_TYPE_DES = 2,
        CPDMCR_KEY_TYPE_AES128 = 4,
        CPDMCR_KEY_TYPE_AES256 = 5,
    }
}
