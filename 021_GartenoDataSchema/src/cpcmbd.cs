/*
 * Declares two enums, each listing three levels or types at 0 to 2 followed by a count member
 * equal to 3.
 */
namespace Garteno.DataSchema
{
    using Types;
    
    public enum cpcmbd_busyDetectLevel_t
    {
        CPCMBD_COUNTRY_LEVEL,
        CPCMBD_CITY_LEVEL,
        CPCMBD_HARD_LEVEL,
        CPCMBD_NUMBER_OF_BUSY_DETECT_LEVELS,
    }
    
    public enum cpcmbd_busyDetectType_t
    {
        CPCMBD_SQUELCH_BUSY_DETECT,
        CPCMBD_RSSI_BUSY_DETECT,
        CPCMBD_SYNC_BUSY_DETECT,
        CPCMBD_NUMBER_OF_BUSY_DETECT_TYPES,
    }
}
