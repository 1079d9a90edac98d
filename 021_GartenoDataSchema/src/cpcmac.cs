/*
 * Declares four enums for audio tap types, unmute conditions, tap nodes and microphone identities.
 * Several end in count or sentinel members whose numbers follow from their position, so reordering
 * or inserting members shifts those counts.
 */
namespace Garteno.DataSchema
{
    using Types;
    
    public enum cpcmac_audioTapType_t
    {
        CPCMAC_AUDIO_TAP_TYPE_A,
        CPCMAC_AUDIO_TAP_TYPE_B,
        CPCMAC_AUDIO_TAP_TYPE_C,
        CPCMAC_AUDIO_TAP_TYPE_D,
        CPCMAC_AUDIO_TAP_TYPE_E,
        CPCMAC_AUDIO_TAP_TYPE_H,
        /// <summary>
        /// Counts the six tap types before it (A to E and H, at 0 to 5), so it is 6, and the
        /// invalid marker after it is 7.
        /// </summary>
        CPCMAC_MAX_NUMBER_OF_TAP_TYPES,
        CPCMAC_INVALID_TAP_TYPE,
    }
    
    public enum cpcmac_audioTapUnmuteCondition_t
    {
        CPCMAC_PTT_XMT_GRANTED,
        CPCMAC_BUSY_DETECTED,
        CPCMAC_BUSY_DETECTED_AND_SUBAUD_DECODED,
        CPCMAC_RADIO_AUDIO_UNMUTED,
        CPCMAC_EXCEPT_ON_PTT,
        CPCMAC_EXT_TAP_MUTE_INACTIVE,
        CPCMAC_DATA_UNMUTED,
        CPCMAC_USE_SPKR_AUDIO_MUTE,
    }
    
    public enum cpcmac_audioTap_t
    {
        CPCMAC_AUDIO_TAP_NONE,
        CPCMAC_AUDIO_TAP_R1,
        CPCMAC_AUDIO_TAP_R2,
        CPCMAC_AUDIO_TAP_R3,
        CPCMAC_AUDIO_TAP_R4,
        CPCMAC_AUDIO_TAP_R5,
        CPCMAC_AUDIO_TAP_R6,
        CPCMAC_AUDIO_TAP_R7,
        CPCMAC_AUDIO_TAP_R8,
        CPCMAC_AUDIO_TAP_R9,
        CPCMAC_AUDIO_TAP_R10,
        CPCMAC_AUDIO_TAP_R11,
        CPCMAC_AUDIO_TAP_R12,
        CPCMAC_AUDIO_TAP_R13,
        /// <summary>
        /// Equals 14, one past R13; NOT_APPLICABLE_2 then takes 15, and the transmit nodes start at
        /// 16 with T1 at 17 through T13 at 29.
        /// </summary>
        CPCMAC_NUMBER_RX_AUDIO_NODES,
        CPCMAC_NOT_APPLICABLE_2,
        CPCMAC_TX_NODE_NULL = 16,
        CPCMAC_AUDIO_TAP_T1 = 17,
        CPCMAC_AUDIO_TAP_T2 = 18,
        CPCMAC_AUDIO_TAP_T3 = 19,
        CPCMAC_AUDIO_TAP_T4 = 20,
        CPCMAC_AUDIO_TAP_T5 = 21,
        CPCMAC_AUDIO_TAP_T6 = 22,
        CPCMAC_AUDIO_TAP_T7 = 23,
        CPCMAC_AUDIO_TAP_T8 = 24,
        CPCMAC_AUDIO_TAP_T9 = 25,
        CPCMAC_AUDIO_TAP_T10 = 26,
        CPCMAC_AUDIO_TAP_T11 = 27,
        CPCMAC_AUDIO_TAP_T12 = 28,
        CPCMAC_AUDIO_TAP_T13 = 29,
        /// <summary>
        /// 30 is one past T13, the last transmit tap.
        /// </summary>
        CPCMAC_MAX_AUDIO_TAPS = 30,
    }
    
    public enum cpcmac_micIdentity_t
    {
        CPCMAC_AUDIO_TAP_IN,
        CPCMAC_CH_MIC,
        CPCMAC_AUX_MIC,
        CPCMAC_ALL_MICS,
        CPCMAC_ALL_IN,
        CPCMAC_BT_MIC,
        CPCMAC_INTERNAL_OPTIONS_MIC,
    }
}
