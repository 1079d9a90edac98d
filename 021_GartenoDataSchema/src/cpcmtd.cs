/*
 * Declares a four-value modulation scheme and an over-air protocol choice whose count member
 * equals 2.
 */
namespace Garteno.DataSchema
{
    using Types;
    
    public enum cpcmtd_tdmaModulationScheme_t
    {
        CPCMTD_FFSK_1200,
        CPCMTD_FFSK_2400,
        CPCMTD_THSD_12K,
        CPCMTD_THSD_19K2,
    }
    
    public enum cpcmtd_tdmaOverAirProtocol_t
    {
        CPCMTD_GPIO_MAC,
        CPCMTD_ROADRUNNER,
        CPCMTD_NUM_OVER_AIR_PROTOCOLS,
    }
}
