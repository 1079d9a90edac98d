/*
 * Declares the same three integer field names as the table built with constant 74, but as a
 * separate class built with constant 1174, so its rows reach only this Parent's handles. Each row
 * reads and writes its values at its RecordNumber with no conversion or range check, and holds no
 * values itself.
 */
using Types;
using ComVectorLib1;

namespace Garteno.DataSchema.Torso
{
    public class DSDBM_GPS_DISTANCE_SPEED_THRESHOLDS_VIRTUAL : DataSchemaItem<DSDBM_GPS_DISTANCE_SPEED_THRESHOLDS_VIRTUALRow>
    {
        public readonly IdbField DSDBM_GPS_DISTANCE_SPEED_THRESHOLDS_PROFILE_ID;
        public readonly IdbField DSDBM_GPS_SPEED_THRESHOLD;
        public readonly IdbField DSDBM_GPS_DISTANCE_THRESHOLD;
        /// <summary>
        /// Only the constant passed to base differs from the non-virtual threshold table; the field
        /// lookups and their order are identical, so both classes need the same edit if they are to
        /// stay alike.
        /// </summary>
        public DSDBM_GPS_DISTANCE_SPEED_THRESHOLDS_VIRTUAL(IdbPartition partition) : base(1174, partition) {
            DSDBM_GPS_DISTANCE_SPEED_THRESHOLDS_PROFILE_ID = GetField("DSDBM_GPS_DISTANCE_SPEED_THRESHOLDS_PROFILE_ID");
            DSDBM_GPS_SPEED_THRESHOLD = GetField("DSDBM_GPS_SPEED_THRESHOLD");
            DSDBM_GPS_DISTANCE_THRESHOLD = GetField("DSDBM_GPS_DISTANCE_THRESHOLD");
        }
    }

    public class DSDBM_GPS_DISTANCE_SPEED_THRESHOLDS_VIRTUALRow : Row<DSDBM_GPS_DISTANCE_SPEED_THRESHOLDS_VIRTUAL>
    {
        public int DSDBM_GPS_DISTANCE_SPEED_THRESHOLDS_PROFILE_ID { get { return Parent.DSDBM_GPS_DISTANCE_SPEED_THRESHOLDS_PROFILE_ID.get_ValueLongUnsafe(RecordNumber); }   set { Parent.DSDBM_GPS_DISTANCE_SPEED_THRESHOLDS_PROFILE_ID.set_ValueLongUnsafe(RecordNumber, value); } }
        public int DSDBM_GPS_SPEED_THRESHOLD                       { get { return Parent.DSDBM_GPS_SPEED_THRESHOLD.get_ValueLongUnsafe(RecordNumber); }                         set { Parent.DSDBM_GPS_SPEED_THRESHOLD.set_ValueLongUnsafe(RecordNumber, value); } }
        public int DSDBM_GPS_DISTANCE_THRESHOLD                    { get { return Parent.DSDBM_GPS_DISTANCE_THRESHOLD.get_ValueLongUnsafe(RecordNumber); }                      set { Parent.DSDBM_GPS_DISTANCE_THRESHOLD.set_ValueLongUnsafe(RecordNumber, value); } }
    }
}
