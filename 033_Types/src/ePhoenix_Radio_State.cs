/*
 * Radio states: -1 means unknown, 0 ready, and 1 the CCTM state.
 */
namespace Types
{
    public enum ePhoenix_Radio_State
    {
        ePhoenix_Radio_Unknown = -1,
        ePhoenix_Radio_Ready = 0,
        ePhoenix_Radio_CCTM = 1
    }
}
