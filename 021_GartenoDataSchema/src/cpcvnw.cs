/*
 * Declares call sequence codes and network types; the sequence codes mark ranges with paired bound
 * members instead of naming every value.
 */
namespace Garteno.DataSchema
{
    using Types;
    
    public enum cpcvnw_callSequenceType_t
    {
        CPCVNW_UNSPECIFIED_SEQUENCE,
        /// <summary>
        /// Bounds run 1 to 100 preset, 101 to 105 ANI, 106 to 110 emergency, 111 to 120 ack and 121
        /// to 220 global; a value such as 50 has no member of its own, while 221 to 225 are single
        /// codes.
        /// </summary>
        CPCVNW_MIN_PRESET_CALL,
        CPCVNW_MAX_PRESET_CALL = 100,
        CPCVNW_MIN_ANI_SEQUENCE = 101,
        CPCVNW_MAX_ANI_SEQUENCE = 105,
        CPCVNW_MIN_EMERGENCY_SEQUENCE = 106,
        CPCVNW_MAX_EMERGENCY_SEQUENCE = 110,
        CPCVNW_MIN_ACK_SEQUENCE = 111,
        CPCVNW_MAX_ACK_SEQUENCE = 120,
        CPCVNW_MIN_GLOBAL_SEQUENCE = 121,
        CPCVNW_MAX_GLOBAL_SEQUENCE = 220,
        CPCVNW_DIALLING_SEQUENCE = 221,
        CPCVNW_STUN_SEQUENCE = 222,
        CPCVNW_REVIVE_SEQUENCE = 223,
        CPCVNW_STUN_ACK_SEQUENCE = 224,
        CPCVNW_REVIVE_ACK_SEQUENCE = 225,
    }
    
    public enum cpcvnw_networkType_t
    {
        CPCVNW_NO_SIGNALLING_SCHEME_SPECIFIED,
        CPCVNW_SELCALL_NETWORK,
        CPCVNW_DTMF_NETWORK,
        CPCVNW_T99_NETWORK,
        CPCVNW_MDC1200_NETWORK,
        CPCVNW_APCO_NETWORK,
        CPCVNW_DMR_NETWORK,
        CPCVNW_NO_NETWORK_DEFINED_YET,
    }
}
