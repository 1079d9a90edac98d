/*
 * Declares channel bandwidth, power level and transmit inhibit choices; the first two end with
 * count members.
 */
namespace Garteno.DataSchema
{
    using Types;
    
    public enum cpcmch_channelBandwidth_t
    {
        CPCMCH_NARROWBAND,
        CPCMCH_MEDIUMBAND,
        CPCMCH_WIDEBAND,
        CPCMCH_NUMBER_OF_CHANNEL_BANDWIDTHS,
    }
    
    public enum cpcmch_powerLevel_t
    {
        CPCMCH_POWER_ZERO,
        CPCMCH_POWER_VERY_LOW,
        /// <summary>
        /// Aliases VERY_LOW at 1; LOW continues at 2, LAST_CALIBRATED aliases HIGH at 4, MAX is 5
        /// and the count is 6, so calibrated levels span 1 to 4.
        /// </summary>
        CPCMCH_FIRST_CALIBRATED_POWER_LEVEL = 1,
        CPCMCH_POWER_LOW,
        CPCMCH_POWER_MEDIUM,
        CPCMCH_POWER_HIGH,
        CPCMCH_LAST_CALIBRATED_POWER_LEVEL = 4,
        CPCMCH_POWER_MAX,
        CPCMCH_NUMBER_OF_POWER_LEVELS,
    }
    
    public enum cpcmch_txInhibit_t
    {
        CPCMCH_NO_INHIBIT,
        CPCMCH_INHIBIT_ON_BUSY,
        CPCMCH_INHIBIT_ON_BUSY_AND_MUTE,
        CPCMCH_INHIBIT_ON_BUSY_AND_OWN_NAC,
        CPCMCH_INHIBIT_ON_CONTROL_CHANNEL_SLOT,
        CPCMCH_INHIBIT_ON_DMR_COLOUR_CODE,
    }
}
