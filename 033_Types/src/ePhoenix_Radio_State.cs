namespace Types
{
    public enum ePhoenix_Radio_State
    {
        /// <summary>
        /// Unknown is -1, so default(ePhoenix_Radio_State) is Ready, not Unknown.
        /// </summary>
        ePhoenix_Radio_Unknown = -1,
        ePhoenix_Radio_Ready = 0,
        ePhoenix_Radio_CCTM = 1,

        // The same states under the names the data provider uses (006): programming here is the
        // test mode entered with '^' then '%'.
        STATE_RADIO_UNKNOWN = ePhoenix_Radio_Unknown,
        Phoenix_Radio_UnKnown = ePhoenix_Radio_Unknown,
        STATE_RADIO_NORMAL = ePhoenix_Radio_Ready,
        STATE_RADIO_PROGRAMMING = ePhoenix_Radio_CCTM,
        Phoenix_Radio_Connected = ePhoenix_Radio_CCTM,

        // The same states under the names the calibration tiers use (028 CalTmaTpa, CalTmbTpd):
        // the radio under the program's control (on, receiving) is the test mode; the target
        // (off, powered off) is the radio on its own, in its normal mode.
        ePhoenix_Radio_State_Unknown = ePhoenix_Radio_Unknown,
        ePhoenix_Radio_State_Target = ePhoenix_Radio_Ready,
        EPHOENIX_RADIO_OFF = ePhoenix_Radio_Ready,
        Phoenix_Radio_State_Powered_Off = ePhoenix_Radio_Ready,
        ePhoenix_Radio_State_Control = ePhoenix_Radio_CCTM,
        EPHOENIX_RADIO_ON = ePhoenix_Radio_CCTM,
        Phoenix_Radio_State_Programming_Mode = ePhoenix_Radio_CCTM,
        PHOENIX_RADIO_STATE_RECEIVE = ePhoenix_Radio_CCTM
    }
}
