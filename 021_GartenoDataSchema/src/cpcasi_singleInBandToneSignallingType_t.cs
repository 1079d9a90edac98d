/*
 * Declares three signalling choices, with the disabled setting at 0 as the default.
 */
namespace Garteno.DataSchema
{
    using Types;
    
    public enum cpcasi_singleInBandToneSignallingType_t
    {
        CPCASI_SIBT_DISABLED,
        CPCASI_SIBT_PRE_SIGNALLING,
        CPCASI_SIBT_POST_SIGNALLING,
    }
}
