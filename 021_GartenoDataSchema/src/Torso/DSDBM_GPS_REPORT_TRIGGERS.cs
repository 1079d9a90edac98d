/*
 * Holds the settings for automatic location reports in the table built with constant 45: the
 * constructor resolves seventeen field handles by name, and each row maps them to typed properties
 * that read or write at its RecordNumber through Parent. Three kinds of storage appear: plain
 * ints, which pass through unchanged; enum settings, stored as ints and cast on each access; and
 * one string label read and written with the string accessors.
 */
using Types;
using ComVectorLib1;

namespace Garteno.DataSchema.Torso
{
    public class DSDBM_GPS_REPORT_TRIGGERS : DataSchemaItem<DSDBM_GPS_REPORT_TRIGGERSRow>
    {
        public readonly IdbField DSDBM_GPS_REPORT_TRIGGERS_PROFILE_ID;
        /// <summary>
        /// The label pointer is an int field kept apart from the string label at the end of the
        /// list. Nothing here keeps the two in step, so writing one leaves the other as it was.
        /// </summary>
        public readonly IdbField DSDBM_GPS_REPORT_TRIGGERS_PROFILE_LABEL_POINTER;
        public readonly IdbField DSDBM_GPS_LOCATION_SERVICES_SEND_ON_PTT_BEHAVIOR;
        public readonly IdbField DSDBM_GPS_SEND_REQUIRED_ON_EMERGENCY_CALLOUT;
        public readonly IdbField DSDBM_GPS_AUTO_REPORT_SUPPRESSION_TIME;
        public readonly IdbField DSDBM_GPS_ALLOW_AUTO_REPORT_WITHOUT_FIX;
        public readonly IdbField DSDBM_GPS_AUTO_PERIODIC_REPORT_INTERVAL;
        public readonly IdbField DSDBM_GPS_AUTO_REPORT_PERIODIC_INTERVAL_RANDOMISATION;
        public readonly IdbField DSDBM_GPS_AUTO_REPORT_SEND_ON_STARTUP;
        public readonly IdbField DSDBM_GPS_AUTO_REPORT_SEND_ON_CHANNEL_OR_NETWORK_CHANGE;
        public readonly IdbField DSDBM_GPS_AUTO_REPORT_SEND_WHEN_GPS_FIX_FIRST_LOST;
        public readonly IdbField DSDBM_GPS_AUTO_REPORT_STATIONARY_CONDITION_TIME_THRESHOLD;
        public readonly IdbField DSDBM_GPS_AUTO_REPORT_DELTA_ALTITUDE_THRESHOLD;
        public readonly IdbField DSDBM_GPS_AUTO_REPORT_DELTA_BEARING_THRESHOLD;
        public readonly IdbField DSDBM_GPS_AUTO_REPORT_SEND_ON_RADIO_CHECK;
        public readonly IdbField DSDBM_GPS_AUTO_REPORT_SEND_ON_STATUS_REQUEST;
        /// <summary>
        /// This is the only string field of the table, so its row property uses the string
        /// accessors instead of the long ones.
        /// </summary>
        public readonly IdbField DSDBM_GPS_REPORT_TRIGGERS_PROFILE_LABEL;
        /// <summary>
        /// Each handle is fetched once here and then reused by every row. Adding a field therefore
        /// takes a readonly member, a GetField call here, and a matching row property.
        /// </summary>
        public DSDBM_GPS_REPORT_TRIGGERS(IdbPartition partition) : base(45, partition) {
            DSDBM_GPS_REPORT_TRIGGERS_PROFILE_ID = GetField("DSDBM_GPS_REPORT_TRIGGERS_PROFILE_ID");
            DSDBM_GPS_REPORT_TRIGGERS_PROFILE_LABEL_POINTER = GetField("DSDBM_GPS_REPORT_TRIGGERS_PROFILE_LABEL_POINTER");
            DSDBM_GPS_LOCATION_SERVICES_SEND_ON_PTT_BEHAVIOR = GetField("DSDBM_GPS_LOCATION_SERVICES_SEND_ON_PTT_BEHAVIOR");
            DSDBM_GPS_SEND_REQUIRED_ON_EMERGENCY_CALLOUT = GetField("DSDBM_GPS_SEND_REQUIRED_ON_EMERGENCY_CALLOUT");
            DSDBM_GPS_AUTO_REPORT_SUPPRESSION_TIME = GetField("DSDBM_GPS_AUTO_REPORT_SUPPRESSION_TIME");
            DSDBM_GPS_ALLOW_AUTO_REPORT_WITHOUT_FIX = GetField("DSDBM_GPS_ALLOW_AUTO_REPORT_WITHOUT_FIX");
            DSDBM_GPS_AUTO_PERIODIC_REPORT_INTERVAL = GetField("DSDBM_GPS_AUTO_PERIODIC_REPORT_INTERVAL");
            DSDBM_GPS_AUTO_REPORT_PERIODIC_INTERVAL_RANDOMISATION = GetField("DSDBM_GPS_AUTO_REPORT_PERIODIC_INTERVAL_RANDOMISATION");
            DSDBM_GPS_AUTO_REPORT_SEND_ON_STARTUP = GetField("DSDBM_GPS_AUTO_REPORT_SEND_ON_STARTUP");
            DSDBM_GPS_AUTO_REPORT_SEND_ON_CHANNEL_OR_NETWORK_CHANGE = GetField("DSDBM_GPS_AUTO_REPORT_SEND_ON_CHANNEL_OR_NETWORK_CHANGE");
            DSDBM_GPS_AUTO_REPORT_SEND_WHEN_GPS_FIX_FIRST_LOST = GetField("DSDBM_GPS_AUTO_REPORT_SEND_WHEN_GPS_FIX_FIRST_LOST");
            DSDBM_GPS_AUTO_REPORT_STATIONARY_CONDITION_TIME_THRESHOLD = GetField("DSDBM_GPS_AUTO_REPORT_STATIONARY_CONDITION_TIME_THRESHOLD");
            DSDBM_GPS_AUTO_REPORT_DELTA_ALTITUDE_THRESHOLD = GetField("DSDBM_GPS_AUTO_REPORT_DELTA_ALTITUDE_THRESHOLD");
            DSDBM_GPS_AUTO_REPORT_DELTA_BEARING_THRESHOLD = GetField("DSDBM_GPS_AUTO_REPORT_DELTA_BEARING_THRESHOLD");
            DSDBM_GPS_AUTO_REPORT_SEND_ON_RADIO_CHECK = GetField("DSDBM_GPS_AUTO_REPORT_SEND_ON_RADIO_CHECK");
            DSDBM_GPS_AUTO_REPORT_SEND_ON_STATUS_REQUEST = GetField("DSDBM_GPS_AUTO_REPORT_SEND_ON_STATUS_REQUEST");
            DSDBM_GPS_REPORT_TRIGGERS_PROFILE_LABEL = GetField("DSDBM_GPS_REPORT_TRIGGERS_PROFILE_LABEL");
        }
    }

    public class DSDBM_GPS_REPORT_TRIGGERSRow : Row<DSDBM_GPS_REPORT_TRIGGERS>
    {
        /// <summary>
        /// Every int property returns the stored value directly, and its setter writes the given
        /// int back with no bounds, sign or unit check. A value such as a negative interval is
        /// stored exactly as given.
        /// </summary>
        public int DSDBM_GPS_REPORT_TRIGGERS_PROFILE_ID                               { get { return Parent.DSDBM_GPS_REPORT_TRIGGERS_PROFILE_ID.get_ValueLongUnsafe(RecordNumber); }                               set { Parent.DSDBM_GPS_REPORT_TRIGGERS_PROFILE_ID.set_ValueLongUnsafe(RecordNumber, value); } }
        public int DSDBM_GPS_REPORT_TRIGGERS_PROFILE_LABEL_POINTER                    { get { return Parent.DSDBM_GPS_REPORT_TRIGGERS_PROFILE_LABEL_POINTER.get_ValueLongUnsafe(RecordNumber); }                    set { Parent.DSDBM_GPS_REPORT_TRIGGERS_PROFILE_LABEL_POINTER.set_ValueLongUnsafe(RecordNumber, value); } }
        /// <summary>
        /// This setting uses its own enum, gps_sendOnPttMenuOption_t, unlike the on/off settings
        /// below. The cast is unchecked in both directions, so an int outside the enum's members
        /// round-trips as an undefined value.
        /// </summary>
        public gps_sendOnPttMenuOption_t DSDBM_GPS_LOCATION_SERVICES_SEND_ON_PTT_BEHAVIOR { get { return (gps_sendOnPttMenuOption_t) Parent.DSDBM_GPS_LOCATION_SERVICES_SEND_ON_PTT_BEHAVIOR.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_GPS_LOCATION_SERVICES_SEND_ON_PTT_BEHAVIOR.set_ValueLongUnsafe(RecordNumber, (int) value); } }
        /// <summary>
        /// The dsdbm_enable_t settings are stored as ints: reading casts the int to the enum and
        /// writing casts the enum back. The stored number is therefore whatever int the enum member
        /// carries.
        /// </summary>
        public dsdbm_enable_t DSDBM_GPS_SEND_REQUIRED_ON_EMERGENCY_CALLOUT            { get { return (dsdbm_enable_t) Parent.DSDBM_GPS_SEND_REQUIRED_ON_EMERGENCY_CALLOUT.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_GPS_SEND_REQUIRED_ON_EMERGENCY_CALLOUT.set_ValueLongUnsafe(RecordNumber, (int) value); } }
        /// <summary>
        /// Suppression time is a plain int, like the periodic interval. Nothing here relates the
        /// two, so a suppression time longer than the interval is stored as given.
        /// </summary>
        public int DSDBM_GPS_AUTO_REPORT_SUPPRESSION_TIME                             { get { return Parent.DSDBM_GPS_AUTO_REPORT_SUPPRESSION_TIME.get_ValueLongUnsafe(RecordNumber); }                             set { Parent.DSDBM_GPS_AUTO_REPORT_SUPPRESSION_TIME.set_ValueLongUnsafe(RecordNumber, value); } }
        public dsdbm_enable_t DSDBM_GPS_ALLOW_AUTO_REPORT_WITHOUT_FIX                 { get { return (dsdbm_enable_t) Parent.DSDBM_GPS_ALLOW_AUTO_REPORT_WITHOUT_FIX.get_ValueLongUnsafe(RecordNumber); }                 set { Parent.DSDBM_GPS_ALLOW_AUTO_REPORT_WITHOUT_FIX.set_ValueLongUnsafe(RecordNumber, (int) value); } }
        /// <summary>
        /// The periodic interval and its randomisation flag sit in separate fields, and this code
        /// does not relate them. Setting randomisation leaves the interval value untouched.
        /// </summary>
        public int DSDBM_GPS_AUTO_PERIODIC_REPORT_INTERVAL                            { get { return Parent.DSDBM_GPS_AUTO_PERIODIC_REPORT_INTERVAL.get_ValueLongUnsafe(RecordNumber); }                            set { Parent.DSDBM_GPS_AUTO_PERIODIC_REPORT_INTERVAL.set_ValueLongUnsafe(RecordNumber, value); } }
        public dsdbm_enable_t DSDBM_GPS_AUTO_REPORT_PERIODIC_INTERVAL_RANDOMISATION   { get { return (dsdbm_enable_t) Parent.DSDBM_GPS_AUTO_REPORT_PERIODIC_INTERVAL_RANDOMISATION.get_ValueLongUnsafe(RecordNumber); }   set { Parent.DSDBM_GPS_AUTO_REPORT_PERIODIC_INTERVAL_RANDOMISATION.set_ValueLongUnsafe(RecordNumber, (int) value); } }
        public dsdbm_enable_t DSDBM_GPS_AUTO_REPORT_SEND_ON_STARTUP                   { get { return (dsdbm_enable_t) Parent.DSDBM_GPS_AUTO_REPORT_SEND_ON_STARTUP.get_ValueLongUnsafe(RecordNumber); }                   set { Parent.DSDBM_GPS_AUTO_REPORT_SEND_ON_STARTUP.set_ValueLongUnsafe(RecordNumber, (int) value); } }
        public dsdbm_enable_t DSDBM_GPS_AUTO_REPORT_SEND_ON_CHANNEL_OR_NETWORK_CHANGE{ get { return (dsdbm_enable_t) Parent.DSDBM_GPS_AUTO_REPORT_SEND_ON_CHANNEL_OR_NETWORK_CHANGE.get_ValueLongUnsafe(RecordNumber); }set { Parent.DSDBM_GPS_AUTO_REPORT_SEND_ON_CHANNEL_OR_NETWORK_CHANGE.set_ValueLongUnsafe(RecordNumber, (int) value); } }
        public dsdbm_enable_t DSDBM_GPS_AUTO_REPORT_SEND_WHEN_GPS_FIX_FIRST_LOST     { get { return (dsdbm_enable_t) Parent.DSDBM_GPS_AUTO_REPORT_SEND_WHEN_GPS_FIX_FIRST_LOST.get_ValueLongUnsafe(RecordNumber); }     set { Parent.DSDBM_GPS_AUTO_REPORT_SEND_WHEN_GPS_FIX_FIRST_LOST.set_ValueLongUnsafe(RecordNumber, (int) value); } }
        /// <summary>
        /// The stationary time threshold and the altitude and bearing delta thresholds are plain
        /// ints. Their units are not set here, and zero or negative values pass through unchanged.
        /// </summary>
        public int DSDBM_GPS_AUTO_REPORT_STATIONARY_CONDITION_TIME_THRESHOLD          { get { return Parent.DSDBM_GPS_AUTO_REPORT_STATIONARY_CONDITION_TIME_THRESHOLD.get_ValueLongUnsafe(RecordNumber); }          set { Parent.DSDBM_GPS_AUTO_REPORT_STATIONARY_CONDITION_TIME_THRESHOLD.set_ValueLongUnsafe(RecordNumber, value); } }
        public int DSDBM_GPS_AUTO_REPORT_DELTA_ALTITUDE_THRESHOLD                     { get { return Parent.DSDBM_GPS_AUTO_REPORT_DELTA_ALTITUDE_THRESHOLD.get_ValueLongUnsafe(RecordNumber); }                     set { Parent.DSDBM_GPS_AUTO_REPORT_DELTA_ALTITUDE_THRESHOLD.set_ValueLongUnsafe(RecordNumber, value); } }
        public int DSDBM_GPS_AUTO_REPORT_DELTA_BEARING_THRESHOLD                      { get { return Parent.DSDBM_GPS_AUTO_REPORT_DELTA_BEARING_THRESHOLD.get_ValueLongUnsafe(RecordNumber); }                      set { Parent.DSDBM_GPS_AUTO_REPORT_DELTA_BEARING_THRESHOLD.set_ValueLongUnsafe(RecordNumber, value); } }
        /// <summary>
        /// The radio check and status request flags use the same unchecked dsdbm_enable_t cast as
        /// the flags above.
        /// </summary>
        public dsdbm_enable_t DSDBM_GPS_AUTO_REPORT_SEND_ON_RADIO_CHECK               { get { return (dsdbm_enable_t) Parent.DSDBM_GPS_AUTO_REPORT_SEND_ON_RADIO_CHECK.get_ValueLongUnsafe(RecordNumber); }               set { Parent.DSDBM_GPS_AUTO_REPORT_SEND_ON_RADIO_CHECK.set_ValueLongUnsafe(RecordNumber, (int) value); } }
        public dsdbm_enable_t DSDBM_GPS_AUTO_REPORT_SEND_ON_STATUS_REQUEST            { get { return (dsdbm_enable_t) Parent.DSDBM_GPS_AUTO_REPORT_SEND_ON_STATUS_REQUEST.get_ValueLongUnsafe(RecordNumber); }            set { Parent.DSDBM_GPS_AUTO_REPORT_SEND_ON_STATUS_REQUEST.set_ValueLongUnsafe(RecordNumber, (int) value); } }
        /// <summary>
        /// The label is read and written through the string accessors at this row's RecordNumber.
        /// What a null or overlong value does is left to the field handle.
        /// </summary>
        public string DSDBM_GPS_REPORT_TRIGGERS_PROFILE_LABEL                         { get { return Parent.DSDBM_GPS_REPORT_TRIGGERS_PROFILE_LABEL.get_ValueStringUnsafe(RecordNumber); }                         set { Parent.DSDBM_GPS_REPORT_TRIGGERS_PROFILE_LABEL.set_ValueStringUnsafe(RecordNumber, value); } }
    }
}
