namespace Tiers.CalTmaTpa
{
    /// <summary>
    /// The calibration items by the names the calibration code uses; the numbers are those of the
    /// calibration partition's items. Several names share an item.
    /// </summary>
    internal enum dsdbm_items
    {
        ChannelSpacing = 40,
        Calibration_Reception = 41,
        DSDBM_DSP_TX_CONTROL = 41,
        CAL_MUTE_NOISE_CAL_PTS = 42,
        CAL_RX_FE_TUNE_RAW = 42,
        DSDBS_RSP = 42,
        DSDBM_CALIBRATION = 43,
        CAL_VCXO_STATIC = 43,
        CAL_TX_RX_FE_STATIC = 43,
        DSDBM_DSP_BW_SYSTEM_DEVIATIONS = 46,
        DSDBS_FFSK_SETTINGS = 54,
        CAL_AD6521_TX_AF_DATA = 70,
        DSDBSEXT_VCOM_SETTINGS = 82,
        CAL_RX_FE_TUNE_CAL_FREQ_PTS_VI = 1090,
        CAL_RX_FE_TUNE_BPFSETTINGS_VI = 1091,
        CAL_RSSI_CAL_FREQUENCY_PTS_VI = 1092,
        DSDBS_DELTA_GAIN_TBL = 1093,
        DSDBS_AGCDELTA_GAIN_TBL = 1094,
        CAL_MUTE_NOISE_READINGS_VI = 1095,
        CAL_AGC_VOLTAGE_CAL_PTS_VI = 1096,
        CAL_SQUELCH_HISTERESIS_NARROW_BAND_VI = 1097,
        CAL_SQUELCH_HISTERESIS_MEDIUM_BAND_VI = 1098,
        CAL_SQUELCH_HISTERESIS_WIDE_BAND_VI = 1099,
        CAL_TX_POWER_CONTROL_VS_FREQUENCY = 1210
    }

    /// <summary>
    /// The calibration items the TCXO/VCO and driver bias screens address.
    /// </summary>
    internal static class CpsPartitions
    {
        public const int PPOPTQUAD_CAL = 41;
        public const int BAND_T9K_CAL = 43;
    }

    /// <summary>
    /// The test-mode (Phoenix) commands by name, by the numbers the radio's test mode takes.
    /// DCD_SEND_PEAK_DEVIATION is numbered from 30001, apart from every command number.
    /// </summary>
    internal static class EnDecodeCommand
    {
        public const int DCD_RELAY_SYNTHESIZER_POWER = 21;
        public const int DCD_SET_MUTE_NOISE_LEVEL = 0x1A;
        public const int DCD_SET_RECEIVE = 32;
        public const int DCD_SET_TRANSMIT = 33;
        public const int DCD_SET_RSSI_OFFSET = 0x54;
        public const int DCD_ENABLE_SQUELCH_TONE = 0x57;
        public const int DCD_SET_DUAL_SYNTH_FREQ = 0x65;
        public const int DCD_SET_TX_SETUP = 114;
        public const int DCD_SET_TX_DRIVER_BIAS = 304;
        public const int DCD_SET_TX_DRIVER_BIAS_SITE1PEAK = 331;
        public const int DCD_SET_TX_DRIVER_BIAS_SITE2PEAK = 332;
        public const int DCD_GET_MUTE_NOISE_LEVEL = 0x187;
        public const int DCD_DISABLE_TONE_OUTPUT = 0x192;
        public const int DCD_READ_ACCELEROMETER_DATA = 802;
        public const int DCD_READ_PA_DIE_TEMPERATURE = 803;
        public const int DCD_SEND_PEAK_DEVIATION = 30001;
    }
}
