/*
 * Declares four enums used as stored setting values; members take consecutive numbers from 0
 * unless set explicitly.
 */
namespace Garteno.DataSchema
{
    using Types;
    
    public enum cpapcv_apcoRxSquelchSetting_t
    {
        DSDBM_SELECTIVE_SQUELCH,
        DSDBM_NORMAL_SQUELCH,
        DSDBM_MONITOR,
    }
    
    public enum cpapcv_callContinuation_t
    {
        CPAPCV_CALL_CONTINUATION_NETWORK,
        CPAPCV_CALL_CONTINUATION_CONTROL_CHANNEL,
        CPAPCV_CALL_CONTINUATION_TRAFFIC_CHANNEL,
    }
    
    public enum cpapcv_networkModulationType_t
    {
        DSDBM_APCO_P25_CONV_NETWORK,
        DSDBM_ANALOG_NETWORK,
        DSDBM_DUALMODE_NETWORK,
        DSDBM_APCO_P25_TRUNKED_NETWORK,
        /// <summary>
        /// Set to 6, this leaves 4 and 5 without a member, so casting a stored 4 or 5 gives an
        /// unnamed value.
        /// </summary>
        DSDBM_APCO_REPEATER_NETWORK = 6,
    }
    
    public enum cpapcv_trunkedChannelType_t
    {
        CPAPCV_TRUNKED_CHANNEL_TYPE_FDMA,
        CPAPCV_TRUNKED_CHANNEL_TYPE_TDMA_2SLOT,
    }
}
