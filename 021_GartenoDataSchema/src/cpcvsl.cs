/*
 * Declares settings for acknowledgement type, fixed-format burst types, group format, sequence
 * format fields and tone sets, each numbered from 0 in order unless set explicitly.
 */
namespace Garteno.DataSchema
{
    using Types;
    
    public enum cpcvsl_autoAckType_t
    {
        CPCVSL_AUTO_ACK_NONE,
        CPCVSL_AUTO_ACK_BEEP,
        CPCVSL_AUTO_ACK_SEQUENCE,
    }
    
    public enum cpcvsl_fixedFormatBurstType_t
    {
        CPCVSL_FIXED_FORMAT_REPEATER_BURST,
        CPCVSL_FIXED_FORMAT_CALLERID_BURST,
        CPCVSL_FIXED_FORMAT_TXCALLID_BURST,
        CPCVSL_FIXED_FORMAT_STATUS_BURST,
        CPCVSL_FIXED_FORMAT_REPEATER_ACCESS_TONE_BURST,
        CPCVSL_FIXED_FORMAT_LEAD_IN_TONE_BURST,
    }
    
    public enum cpcvsl_groupFormat_t
    {
        CPCVSL_SIGTEC_GROUP_FORMAT,
        CPCVSL_INTERNATIONAL_GROUP_FORMAT,
    }
    
    public enum cpcvsl_sequenceFormatType_t
    {
        CPCVSL_FORMAT_RXID,
        CPCVSL_FORMAT_CALLERID,
        CPCVSL_FORMAT_STATUS,
        CPCVSL_FORMAT_GAP,
        CPCVSL_FORMAT_RPTR,
        CPCVSL_FORMAT_CTONE,
        /// <summary>
        /// UNDEFINED is 6, following the six defined field types.
        /// </summary>
        CPCVSL_FORMAT_UNDEFINED,
    }
    
    public enum cpcvsl_toneset_t
    {
        CPCVSL_TONE_SET_CCIR,
        CPCVSL_TONE_SET_EIA,
        CPCVSL_TONE_SET_EEA,
        CPCVSL_TONE_SET_ZVEI_I,
        CPCVSL_TONE_SET_ZVEI_II,
        CPCVSL_TONE_SET_ZVEI_III,
        CPCVSL_TONE_SET_PZVEI,
        CPCVSL_TONE_SET_NATEL,
        CPCVSL_TONE_SET_DZVEI,
        CPCVSL_TONE_SET_CUSTOM,
        /// <summary>
        /// Set to 9, this shares its value with CUSTOM, counting the nine standard sets CCIR to
        /// DZVEI at 0 to 8; NUMBER_OF_TONE_SETS then follows at 10, counting CUSTOM too.
        /// </summary>
        CPCVSL_NUMBER_OF_STD_TONE_SETS = 9,
        CPCVSL_NUMBER_OF_TONE_SETS,
    }
}
