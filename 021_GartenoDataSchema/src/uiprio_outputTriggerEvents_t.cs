namespace XpaCore
{
    /// <summary>
    /// Members take implicit sequential values from zero, so the order is significant: inserting,
    /// removing or reordering any member shifts every later value.
    /// </summary>
    public enum uiprio_outputTriggerEvents_t
    {
        UIPRIO_UNDEFINED_TRIGGER_EVENT, /**< UIPRIO_UNDEFINED_TRIGGER_EVENT. */
        UIPRIO_BUSY_STATUS, /**< UIPRIO_BUSY_STATUS. */
        /// <summary>
        /// Alias that shares the value of UIPRIO_BUSY_STATUS, so the two names cannot be told apart
        /// at run time.
        /// </summary>
        UIPRIO_MPT_RADIO_HAS_SERVICE = UIPRIO_BUSY_STATUS, /**< Radio has service. */
        /// <summary>
        /// Placeholder that keeps the numbering of the following members fixed.
        /// </summary>
        UIPRIO_UNUSED_ITEM_0, /**< UIPRIO_UNUSED_ITEM_0. */
        UIPRIO_RADIO_STUNNED, /**< UIPRIO_RADIO_STUNNED. */
        UIPRIO_UNUSED_ITEM_1, /**< UIPRIO_UNUSED_ITEM_1. */
        UIPRIO_SIGNALLING_AUDIO_MUTE_STATUS, /**< The signalling audio is muted or not. */
        /// <summary>
        /// Alias that shares the value of UIPRIO_SIGNALLING_AUDIO_MUTE_STATUS.
        /// </summary>
        UIPRIO_MPT_RADIO_ON_TRAFFIC_CHANNEL = UIPRIO_SIGNALLING_AUDIO_MUTE_STATUS, /**< Radio is on the traffic channel. */
        UIPRIO_LOCK_DETECT_STATUS, /**< UIPRIO_LOCK_DETECT_STATUS. */
        UIPRIO_UNUSED_ITEM_2, /**< UIPRIO_UNUSED_ITEM_2. */
        UIPRIO_INBAND_TONE_RECEIVING, /**< UIPRIO_INBAND_TONE_RECEIVING. */
        UIPRIO_MONITOR_STATUS, /**< UIPRIO_MONITOR_STATUS. */
        UIPRIO_FFSK_DATA_RECEIVING, /**< UIPRIO_FFSK_DATA_RECEIVING. */
        UIPRIO_MIC_HOOKSWITCH_STATUS, /**< UIPRIO_MIC_HOOKSWITCH_STATUS. */
        UIPRIO_PTT_STATUS, /**< UIPRIO_PTT_STATUS. */
        UIPRIO_FN1_KEY_STATUS, /**< UIPRIO_FN1_KEY_STATUS. */
        UIPRIO_FN2_KEY_STATUS, /**< UIPRIO_FN2_KEY_STATUS. */
        UIPRIO_FN3_KEY_STATUS, /**< UIPRIO_FN3_KEY_STATUS. */
        UIPRIO_FN4_KEY_STATUS, /**< UIPRIO_FN4_KEY_STATUS. */
        UIPRIO_FN1_LED_STATUS, /**< UIPRIO_FN1_LED_STATUS. */
        UIPRIO_FN2_LED_STATUS, /**< UIPRIO_FN2_LED_STATUS. */
        UIPRIO_FN3_LED_STATUS, /**< UIPRIO_FN3_LED_STATUS. */
        UIPRIO_FN4_LED_STATUS, /**< UIPRIO_FN4_LED_STATUS. */
        UIPRIO_CALL_SETUP_STATUS, /**< UIPRIO_CALL_SETUP_STATUS. */
        /// <summary>
        /// Alias that shares the value of UIPRIO_CALL_SETUP_STATUS.
        /// </summary>
        UIPRIO_MPT_RADIO_IS_IDLE = UIPRIO_CALL_SETUP_STATUS, /**< The radio is idle. */
        /// <summary>
        /// Because UIPRIO_MPT_CTS_RADIO_READY_FOR_NPD aliases this member, converting the shared
        /// value to a name may return either name.
        /// </summary>
        UIPRIO_CTS_CONTROL_DCE, /**< When CTS is active, the radio is telling the terminal that it can process any data send to it. */
        UIPRIO_MPT_CTS_RADIO_READY_FOR_NPD = UIPRIO_CTS_CONTROL_DCE, /**< When CTS is active, the radio is telling the terminal that it is ready for Normal Packet Data traffic. */
        UIPRIO_PUBLIC_ADDRESS_STATUS, /**< UIPRIO_PUBLIC_ADDRESS_STATUS. */
        UIPRIO_RADIO_TRANSMISSION_STATUS, /**< On when the radio is transmitting */
        UIPRIO_EXTERNAL_ALERT_1, /**< UIPRIO_EXTERNAL_ALERT_1. */
        UIPRIO_OTA_INCOMING_STATUS_CONTROL_1, /**< UIPRIO_OTA_INCOMING_STATUS_CONTROL_1. */
        UIPRIO_OTA_INCOMING_STATUS_CONTROL_2, /**< UIPRIO_OTA_INCOMING_STATUS_CONTROL_2. */
        UIPRIO_OTA_INCOMING_STATUS_CONTROL_3, /**< UIPRIO_OTA_INCOMING_STATUS_CONTROL_3. */
        UIPRIO_EXTERNAL_ALERT_2, /**< UIPRIO_EXTERNAL_ALERT_2. */
        UIPRIO_PTT_INHIBIT_STATUS, /**< Indicates whether PTT is currently inhibited. */
        UIPRIO_REFLECT_HIGH_SPEED_DATA_MODEM_ACTIVE_STATE, /**< Indicates when the DSFFSK Modem is communicating. */
        UIPRIO_PUBLIC_ADDRESS_POWER_CONTROL_LINE, /**< UIPRIO_PUBLIC_ADDRESS_POWER_CONTROL_LINE. */
        UIPRIO_RSSI_ABOVE_THRESHOLD, /**< UIPRIO_RSSI_ABOVE_THRESHOLD. */
        UIPRIO_NETWORK_ACTIVE, /**< UIPRIO_NETWORK_ACTIVE. */
        UIPRIO_RADIO_IS_MASTER, /**< UIPRIO_RADIO_IS_MASTER. */
        /// <summary>
        /// The external scrambler enable and the five code outputs that follow are consecutive, so
        /// an index can be added to UIPRIO_SCRAMBLER_CODE_OUTPUT_0.
        /// </summary>
        UIPRIO_ENABLE_EXTERNAL_SCRAMBLER, /**< UIPRIO_ENABLE_EXTERNAL_SCRAMBLER. */
        UIPRIO_SCRAMBLER_CODE_OUTPUT_0, /**< UIPRIO_SCRAMBLER_CODE_OUTPUT_0. */
        UIPRIO_SCRAMBLER_CODE_OUTPUT_1, /**< UIPRIO_SCRAMBLER_CODE_OUTPUT_1. */
        UIPRIO_SCRAMBLER_CODE_OUTPUT_2, /**< UIPRIO_SCRAMBLER_CODE_OUTPUT_2. */
        UIPRIO_SCRAMBLER_CODE_OUTPUT_3, /**< UIPRIO_SCRAMBLER_CODE_OUTPUT_3. */
        UIPRIO_SCRAMBLER_CODE_OUTPUT_4, /**< UIPRIO_SCRAMBLER_CODE_OUTPUT_4. */
        UIPRIO_MPT_RADIO_ON_DATA_TRAFFIC_CHANNEL, /**< Radio is on the data traffic channel. */
        UIPRIO_RADIO_IS_READY, /**< Radio is ready, but not transmitting. */
        UIPRIO_TDMA_RX_SYNC_DETECTED, /**< Radio is detecting a valid TDMA RX signal. */
        UIPRIO_TDMA_TX_ACTIVE, /**< Radio is actively transmitting using TDMA. */
        UIPRIO_110W_BOOSTER_RX_TX_CTRL, /**< UIPRIO_110W_BOOSTER_RX_TX_CTRL. */
        UIPRIO_110W_BOOSTER_TX_KEY, /**< UIPRIO_110W_BOOSTER_TX_KEY. */
        UIPRIO_FN5_KEY_STATUS, /**< UIPRIO_FN5_KEY_STATUS. */
        UIPRIO_FN6_KEY_STATUS, /**< UIPRIO_FN6_KEY_STATUS. */
        UIPRIO_SPEAKER_UNMUTE_STATUS, /**< UIPRIO_SPEAKER_UNMUTE_STATUS. */
        /// <summary>
        /// Count of the members before it; new events go above this so it stays equal to the count.
        /// </summary>
        UIPRIO_NUMBER_OF_OUTPUT_TRIGGER_EVENT_TYPES, /**< UIPRIO_NUMBER_OF_OUTPUT_TRIGGER_EVENT_TYPES. */
    }
}
