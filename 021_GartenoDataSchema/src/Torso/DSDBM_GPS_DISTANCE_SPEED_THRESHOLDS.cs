/*
 * Wraps the table built with constant 74, whose three integer fields are resolved by name in the
 * constructor and then read or written per record by row objects via Parent and RecordNumber. The
 * getters and setters pass ints through unchanged, so no range or unit check happens at this
 * layer.
 */
using Types;
using ComVectorLib1;

namespace Garteno.DataSchema.Torso
{
    public class DSDBM_GPS_DISTANCE_SPEED_THRESHOLDS : DataSchemaItem<DSDBM_GPS_DISTANCE_SPEED_THRESHOLDSRow>
    {
        public readonly IdbField DSDBM_GPS_DISTANCE_SPEED_THRESHOLDS_PROFILE_ID;
        public readonly IdbField DSDBM_GPS_SPEED_THRESHOLD;
        public readonly IdbField DSDBM_GPS_DISTANCE_THRESHOLD;
        /// <summary>
        /// The handles are readonly and set only here, so every row's accessors depend on this
        /// constructor having run on their Parent. The strings passed to GetField are separate text
        /// from the member names, so renaming a member does not change which field it looks up.
        /// </summary>
        public DSDBM_GPS_DISTANCE_SPEED_THRESHOLDS(IdbPartition partition) : base(74, partition) {
            DSDBM_GPS_DISTANCE_SPEED_THRESHOLDS_PROFILE_ID = GetField("DSDBM_GPS_DISTANCE_SPEED_THRESHOLDS_PROFILE_ID");
            DSDBM_GPS_SPEED_THRESHOLD = GetField("DSDBM_GPS_SPEED_THRESHOLD");
            DSDBM_GPS_DISTANCE_THRESHOLD = GetField("DSDBM_GPS_DISTANCE_THRESHOLD");
        }
    }

    public class DSDBM_GPS_DISTANCE_SPEED_THRESHOLDSRow : Row<DSDBM_GPS_DISTANCE_SPEED_THRESHOLDS>
    {
        public int DSDBM_GPS_DISTANCE_SPEED_THRESHOLDS_PROFILE_ID { get { return Parent.DSDBM_GPS_DISTANCE_SPEED_THRESHOLDS_PROFILE_ID.get_ValueLongUnsafe(RecordNumber); }   set { Parent.DSDBM_GPS_DISTANCE_SPEED_THRESHOLDS_PROFILE_ID.set_ValueLongUnsafe(RecordNumber, value); } }
        public int DSDBM_GPS_SPEED_THRESHOLD                       { get { return Parent.DSDBM_GPS_SPEED_THRESHOLD.get_ValueLongUnsafe(RecordNumber); }                         set { Parent.DSDBM_GPS_SPEED_THRESHOLD.set_ValueLongUnsafe(RecordNumber, value); } }
        public int DSDBM_GPS_DISTANCE_THRESHOLD                    { get { return Parent.DSDBM_GPS_DISTANCE_THRESHOLD.get_ValueLongUnsafe(RecordNumber); }                      set { Parent.DSDBM_GPS_DISTANCE_THRESHOLD.set_ValueLongUnsafe(RecordNumber, value); } }
    }
}
