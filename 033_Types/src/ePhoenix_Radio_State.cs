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
        Phoenix_Radio_Connected = ePhoenix_Radio_CCTM
    }
}
