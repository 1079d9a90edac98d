/*
 * Gives typed access to one record of a column-based table of UI settings. A row object stores no
 * values of its own: each property forwards to the same-named column on Parent and passes
 * RecordNumber, so reads and writes go straight to the shared columns. Integer-coded settings are
 * cast to and from enum types at this point, plain numbers pass through as int, and text settings
 * pass through as strings. Nothing is cached, so two row objects with the same RecordNumber see
 * each other's writes at once. Setting one property never touches another column, so properties
 * can be set in any order.
 */
namespace Garteno.DataSchema.Head
{
    /// <summary>
    /// Every property relies on Parent and RecordNumber from the Row&lt;DSDBM_UI&gt; base. For a
    /// property to compile, Parent must expose a member with exactly the property's name that
    /// offers get_ValueLongUnsafe/set_ValueLongUnsafe or
    /// get_ValueStringUnsafe/set_ValueStringUnsafe. Adding a setting therefore means adding that
    /// column there and a matching property here.
    /// </summary>
    public class DSDBM_UIRow : Row<DSDBM_UI>
    {
        /// <summary>
        /// Enum-typed settings all follow this shape: the getter casts the stored integer to the
        /// enum, and the setter casts the enum back to int. C# range-checks neither cast. A stored
        /// value outside the enum's declared members comes back as an undefined enum value instead
        /// of failing, and any integer cast to the enum is written unchanged.
        /// </summary>
        public Garteno.DataSchema.dsdbm_enable_t DSDBM_LIST_OPERATION_WRAP_AROUND
        {
            // Worked example: if the column holds 1 at this RecordNumber, the getter returns
            // (dsdbm_enable_t)1. Writing (dsdbm_enable_t)0 then stores 0 in that same cell and
            // nothing else.
            get{ return (Garteno.DataSchema.dsdbm_enable_t)Parent.DSDBM_LIST_OPERATION_WRAP_AROUND.get_ValueLongUnsafe(RecordNumber); }
            // The explicit (int) cast is needed because C# has no implicit conversion from an enum
            // to its integer value, and the column setter is given the number rather than the
            // enum.
            set{ Parent.DSDBM_LIST_OPERATION_WRAP_AROUND.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        /// <summary>
        /// Backlight behaviour is spread over several independent columns: mode, duration,
        /// intensity, minimum intensity, and the incoming-call and receive-voice switches. This
        /// class never reads one of them to decide another and never checks them against each
        /// other.
        /// </summary>
        public Garteno.DataSchema.uicmbl_backlightMode_t DSDBM_BACKLIGHT_MODE
        {
            get{ return (Garteno.DataSchema.uicmbl_backlightMode_t)Parent.DSDBM_BACKLIGHT_MODE.get_ValueLongUnsafe(RecordNumber); }
            set{ Parent.DSDBM_BACKLIGHT_MODE.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        /// <summary>
        /// Numeric settings like this one skip the enum cast, and the getter returns the column
        /// value directly as an int. This compiles only because the result of get_ValueLongUnsafe
        /// converts to int implicitly. No range or unit check happens at this layer, so a zero or
        /// negative duration is stored and returned exactly as given.
        /// </summary>
        public int DSDBM_BACKLIGHT_DURATION
        {
            get{ return Parent.DSDBM_BACKLIGHT_DURATION.get_ValueLongUnsafe(RecordNumber); }
            // Example: setting 30 on a row whose RecordNumber is 3 writes 30 into record 3 of
            // Parent's DSDBM_BACKLIGHT_DURATION column. A second row object for record 3 then
            // reads 30.
            set{ Parent.DSDBM_BACKLIGHT_DURATION.set_ValueLongUnsafe(RecordNumber, value); }
        }

        /// <summary>
        /// This property and the minimum intensity further down share the
        /// uichbl_backlightIntensityLevel_t enum, so both accept the same set of codes. Nothing
        /// here keeps the minimum at or below this value.
        /// </summary>
        public Garteno.DataSchema.uichbl_backlightIntensityLevel_t DSDBM_BACKLIGHT_INTENSITY
        {
            get{ return (Garteno.DataSchema.uichbl_backlightIntensityLevel_t)Parent.DSDBM_BACKLIGHT_INTENSITY.get_ValueLongUnsafe(RecordNumber); }
            set{ Parent.DSDBM_BACKLIGHT_INTENSITY.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        /// <summary>
        /// Contrast is an open int rather than an enum, and this property passes every int through
        /// unchanged, with no range check in this class.
        /// </summary>
        public int DSDBM_CONTRAST_LEVEL
        {
            get{ return Parent.DSDBM_CONTRAST_LEVEL.get_ValueLongUnsafe(RecordNumber); }
            set{ Parent.DSDBM_CONTRAST_LEVEL.set_ValueLongUnsafe(RecordNumber, value); }
        }

        /// <summary>
        /// The audible indicator level and the confidence tone level below use separate enum types.
        /// Both are stored as integers, but a value of one cannot be assigned to the other without
        /// an explicit cast.
        /// </summary>
        public Garteno.DataSchema.uicmin_audibleIndicatorLevel_t DSDBM_UI_AUDIBLE_INDICATORS_LEVEL
        {
            get{ return (Garteno.DataSchema.uicmin_audibleIndicatorLevel_t)Parent.DSDBM_UI_AUDIBLE_INDICATORS_LEVEL.get_ValueLongUnsafe(RecordNumber); }
            set{ Parent.DSDBM_UI_AUDIBLE_INDICATORS_LEVEL.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        /// <summary>
        /// Confidence tones are split into a switch here and a level in the next property, each in
        /// its own column. Writing the switch leaves the stored level as it was, and the reverse
        /// also holds.
        /// </summary>
        public Garteno.DataSchema.dsdbm_enable_t DSDBM_UI_CONFIDENCE_TONES
        {
            get{ return (Garteno.DataSchema.dsdbm_enable_t)Parent.DSDBM_UI_CONFIDENCE_TONES.get_ValueLongUnsafe(RecordNumber); }
            set{ Parent.DSDBM_UI_CONFIDENCE_TONES.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        public Garteno.DataSchema.uicmin_confidenceToneLevel_t DSDBM_UI_CONFIDENCE_TONES_LEVEL
        {
            get{ return (Garteno.DataSchema.uicmin_confidenceToneLevel_t)Parent.DSDBM_UI_CONFIDENCE_TONES_LEVEL.get_ValueLongUnsafe(RecordNumber); }
            set{ Parent.DSDBM_UI_CONFIDENCE_TONES_LEVEL.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        /// <summary>
        /// dsdbm_enable_t is reused by many settings, such as silent mode here and quiet mode next.
        /// Each setting has its own column, so writing one never changes another, even where the
        /// names suggest the two are related.
        /// </summary>
        public Garteno.DataSchema.dsdbm_enable_t DSDBM_UI_SILENT_MODE
        {
            get{ return (Garteno.DataSchema.dsdbm_enable_t)Parent.DSDBM_UI_SILENT_MODE.get_ValueLongUnsafe(RecordNumber); }
            set{ Parent.DSDBM_UI_SILENT_MODE.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        public Garteno.DataSchema.dsdbm_enable_t DSDBM_UI_QUIET_MODE
        {
            get{ return (Garteno.DataSchema.dsdbm_enable_t)Parent.DSDBM_UI_QUIET_MODE.get_ValueLongUnsafe(RecordNumber); }
            set{ Parent.DSDBM_UI_QUIET_MODE.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        /// <summary>
        /// Both this timeout and the group selection timeout below are enum codes, not raw
        /// durations. The stored integer is the enum's underlying value, and this class holds no
        /// mapping from code to time.
        /// </summary>
        public Garteno.DataSchema.dsdbm_backToIdleTimeout_t DSDBM_BACK_TO_IDLE_TIMEOUT
        {
            get{ return (Garteno.DataSchema.dsdbm_backToIdleTimeout_t)Parent.DSDBM_BACK_TO_IDLE_TIMEOUT.get_ValueLongUnsafe(RecordNumber); }
            set{ Parent.DSDBM_BACK_TO_IDLE_TIMEOUT.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        /// <summary>
        /// Example: writing (dsdbm_groupSelectionTimeout_t)2 stores 2 in this record's cell.
        /// Reading it back gives (dsdbm_groupSelectionTimeout_t)2 whether or not the enum declares
        /// a member with that value.
        /// </summary>
        public Garteno.DataSchema.dsdbm_groupSelectionTimeout_t DSDBM_GROUP_SELECTION_TIMEOUT
        {
            get{ return (Garteno.DataSchema.dsdbm_groupSelectionTimeout_t)Parent.DSDBM_GROUP_SELECTION_TIMEOUT.get_ValueLongUnsafe(RecordNumber); }
            set{ Parent.DSDBM_GROUP_SELECTION_TIMEOUT.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        /// <summary>
        /// Text settings pass strings straight to Parent's column. This class does no trimming,
        /// length check or null check, so the column receives exactly what the caller writes.
        /// </summary>
        public string DSDBM_POWERUP_MESSAGE_LINE1
        {
            // The getter returns whatever get_ValueStringUnsafe yields for this record. This class
            // substitutes no default when the cell is empty.
            get{ return Parent.DSDBM_POWERUP_MESSAGE_LINE1.get_ValueStringUnsafe(RecordNumber); }
            set{ Parent.DSDBM_POWERUP_MESSAGE_LINE1.set_ValueStringUnsafe(RecordNumber, value); }
        }

        public string DSDBM_POWERUP_MESSAGE_LINE2
        {
            get{ return Parent.DSDBM_POWERUP_MESSAGE_LINE2.get_ValueStringUnsafe(RecordNumber); }
            set{ Parent.DSDBM_POWERUP_MESSAGE_LINE2.set_ValueStringUnsafe(RecordNumber, value); }
        }

        /// <summary>
        /// Every getter recomputes on each call. After a write through another row object for the
        /// same record, reading this property returns the new code.
        /// </summary>
        public Garteno.DataSchema.dsdbm_enable_t DSDBM_CHANNEL_FREED_INDIC
        {
            get{ return (Garteno.DataSchema.dsdbm_enable_t)Parent.DSDBM_CHANNEL_FREED_INDIC.get_ValueLongUnsafe(RecordNumber); }
            set{ Parent.DSDBM_CHANNEL_FREED_INDIC.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        /// <summary>
        /// The language is stored as the integer underlying ui_lang_t. Renumbering that enum's
        /// members would change what an already-stored integer means when it is read back.
        /// </summary>
        public Garteno.DataSchema.ui_lang_t DSDBM_UI_LANGUAGE
        {
            get{ return (Garteno.DataSchema.ui_lang_t)Parent.DSDBM_UI_LANGUAGE.get_ValueLongUnsafe(RecordNumber); }
            set{ Parent.DSDBM_UI_LANGUAGE.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        /// <summary>
        /// Protective power-down and the measurement units below each use their own enum type. The
        /// compiler therefore rejects assigning a dsdbm_enable_t here without an explicit cast.
        /// </summary>
        public Garteno.DataSchema.uicmin_portableProtectivePowerDown_t DSDBM_UI_PROTECTIVE_POWER_DOWN
        {
            get{ return (Garteno.DataSchema.uicmin_portableProtectivePowerDown_t)Parent.DSDBM_UI_PROTECTIVE_POWER_DOWN.get_ValueLongUnsafe(RecordNumber); }
            set{ Parent.DSDBM_UI_PROTECTIVE_POWER_DOWN.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        public Garteno.DataSchema.uicmum_measurementUnits_t DSDBM_UI_MEASUREMENT_UNITS
        {
            get{ return (Garteno.DataSchema.uicmum_measurementUnits_t)Parent.DSDBM_UI_MEASUREMENT_UNITS.get_ValueLongUnsafe(RecordNumber); }
            set{ Parent.DSDBM_UI_MEASUREMENT_UNITS.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        public Garteno.DataSchema.dsdbm_enable_t DSDBM_UI_LED
        {
            get{ return (Garteno.DataSchema.dsdbm_enable_t)Parent.DSDBM_UI_LED.get_ValueLongUnsafe(RecordNumber); }
            set{ Parent.DSDBM_UI_LED.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        /// <summary>
        /// Although its name mentions a volume level, this property is typed dsdbm_enable_t. It
        /// stores the same kind of code as the other switches, not a level number.
        /// </summary>
        public Garteno.DataSchema.dsdbm_enable_t DSDBM_UI_DYNAMIC_VOLUME_LEVEL
        {
            get{ return (Garteno.DataSchema.dsdbm_enable_t)Parent.DSDBM_UI_DYNAMIC_VOLUME_LEVEL.get_ValueLongUnsafe(RecordNumber); }
            set{ Parent.DSDBM_UI_DYNAMIC_VOLUME_LEVEL.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        public Garteno.DataSchema.dsdbm_enable_t DSDBM_ACROSS_ZONE_CHANNEL_DIALLING
        {
            get{ return (Garteno.DataSchema.dsdbm_enable_t)Parent.DSDBM_ACROSS_ZONE_CHANNEL_DIALLING.get_ValueLongUnsafe(RecordNumber); }
            set{ Parent.DSDBM_ACROSS_ZONE_CHANNEL_DIALLING.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        public Garteno.DataSchema.dsdbm_enable_t DSDBM_VOTING_INDICATION_VISIBLE
        {
            get{ return (Garteno.DataSchema.dsdbm_enable_t)Parent.DSDBM_VOTING_INDICATION_VISIBLE.get_ValueLongUnsafe(RecordNumber); }
            set{ Parent.DSDBM_VOTING_INDICATION_VISIBLE.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        /// <summary>
        /// Like the backlight duration, this timer is a bare int that is written and read without
        /// conversion. A value of zero or below is stored as given.
        /// </summary>
        public int DSDBM_MANUAL_RESPONSE_ALERT_TIMER
        {
            get{ return Parent.DSDBM_MANUAL_RESPONSE_ALERT_TIMER.get_ValueLongUnsafe(RecordNumber); }
            set{ Parent.DSDBM_MANUAL_RESPONSE_ALERT_TIMER.set_ValueLongUnsafe(RecordNumber, value); }
        }

        public Garteno.DataSchema.dsdbm_enable_t DSDBM_KEYPAD_LOCK_RSK
        {
            get{ return (Garteno.DataSchema.dsdbm_enable_t)Parent.DSDBM_KEYPAD_LOCK_RSK.get_ValueLongUnsafe(RecordNumber); }
            set{ Parent.DSDBM_KEYPAD_LOCK_RSK.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        public Garteno.DataSchema.dsdbm_enable_t DSDBM_BACKLIGHT_WITH_INCOMING_CALLS
        {
            get{ return (Garteno.DataSchema.dsdbm_enable_t)Parent.DSDBM_BACKLIGHT_WITH_INCOMING_CALLS.get_ValueLongUnsafe(RecordNumber); }
            set{ Parent.DSDBM_BACKLIGHT_WITH_INCOMING_CALLS.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        public Garteno.DataSchema.dsdbm_enable_t DSDBM_BACKLIGHT_FOR_RX_VOICE
        {
            get{ return (Garteno.DataSchema.dsdbm_enable_t)Parent.DSDBM_BACKLIGHT_FOR_RX_VOICE.get_ValueLongUnsafe(RecordNumber); }
            set{ Parent.DSDBM_BACKLIGHT_FOR_RX_VOICE.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        /// <summary>
        /// Confirmed channel selection and startup-on-selectors each read and write a single
        /// dsdbm_enable_t column, and neither getter consults any other setting.
        /// </summary>
        public Garteno.DataSchema.dsdbm_enable_t DSDBM_CONFIRMED_CHANNEL_SELECTION
        {
            get{ return (Garteno.DataSchema.dsdbm_enable_t)Parent.DSDBM_CONFIRMED_CHANNEL_SELECTION.get_ValueLongUnsafe(RecordNumber); }
            set{ Parent.DSDBM_CONFIRMED_CHANNEL_SELECTION.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        public Garteno.DataSchema.dsdbm_enable_t DSDBM_STARTUP_ON_SELECTORS
        {
            get{ return (Garteno.DataSchema.dsdbm_enable_t)Parent.DSDBM_STARTUP_ON_SELECTORS.get_ValueLongUnsafe(RecordNumber); }
            set{ Parent.DSDBM_STARTUP_ON_SELECTORS.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        public Garteno.DataSchema.dsdbm_enable_t DSDBM_CLOCK_ENABLED
        {
            get{ return (Garteno.DataSchema.dsdbm_enable_t)Parent.DSDBM_CLOCK_ENABLED.get_ValueLongUnsafe(RecordNumber); }
            set{ Parent.DSDBM_CLOCK_ENABLED.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        /// <summary>
        /// The time format and the date format further down use different enum types, so each takes
        /// only its own enum's values unless an explicit cast is used.
        /// </summary>
        public Garteno.DataSchema.dsdbm_timeFormat_t DSDBM_TIME_FORMAT
        {
            get{ return (Garteno.DataSchema.dsdbm_timeFormat_t)Parent.DSDBM_TIME_FORMAT.get_ValueLongUnsafe(RecordNumber); }
            set{ Parent.DSDBM_TIME_FORMAT.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        /// <summary>
        /// Voice annunciation has a main switch here, plus startup announcement switches and an
        /// initial/persist pair below. All of them are independent columns, and this class applies
        /// no rule between them.
        /// </summary>
        public Garteno.DataSchema.dsdbm_enable_t DSDBM_VOICE_ANNUNCIATION
        {
            get{ return (Garteno.DataSchema.dsdbm_enable_t)Parent.DSDBM_VOICE_ANNUNCIATION.get_ValueLongUnsafe(RecordNumber); }
            set{ Parent.DSDBM_VOICE_ANNUNCIATION.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        public Garteno.DataSchema.dsdbm_enable_t DSDBM_ANNUNCIATE_CHANNEL_ON_STARTUP
        {
            get{ return (Garteno.DataSchema.dsdbm_enable_t)Parent.DSDBM_ANNUNCIATE_CHANNEL_ON_STARTUP.get_ValueLongUnsafe(RecordNumber); }
            set{ Parent.DSDBM_ANNUNCIATE_CHANNEL_ON_STARTUP.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        public Garteno.DataSchema.uimdts_dateFormat_t DSDBM_DATE_FORMAT
        {
            get{ return (Garteno.DataSchema.uimdts_dateFormat_t)Parent.DSDBM_DATE_FORMAT.get_ValueLongUnsafe(RecordNumber); }
            set{ Parent.DSDBM_DATE_FORMAT.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        public Garteno.DataSchema.dsdbm_enable_t DSDBM_ANNUNCIATE_BATTERY_ON_STARTUP
        {
            get{ return (Garteno.DataSchema.dsdbm_enable_t)Parent.DSDBM_ANNUNCIATE_BATTERY_ON_STARTUP.get_ValueLongUnsafe(RecordNumber); }
            set{ Parent.DSDBM_ANNUNCIATE_BATTERY_ON_STARTUP.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        /// <summary>
        /// The INITIAL_STATE and PERSIST_STATE pairs for voice annunciation, last-over repeat and
        /// the missed-call indicator all use dsdbm_enable_t. Each half of a pair has its own
        /// column, so a caller must set both halves separately.
        /// </summary>
        public Garteno.DataSchema.dsdbm_enable_t DSDBM_VOICE_ANNUNCIATION_INITIAL_STATE
        {
            get{ return (Garteno.DataSchema.dsdbm_enable_t)Parent.DSDBM_VOICE_ANNUNCIATION_INITIAL_STATE.get_ValueLongUnsafe(RecordNumber); }
            set{ Parent.DSDBM_VOICE_ANNUNCIATION_INITIAL_STATE.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        public Garteno.DataSchema.dsdbm_enable_t DSDBM_VOICE_ANNUNCIATION_PERSIST_STATE
        {
            get{ return (Garteno.DataSchema.dsdbm_enable_t)Parent.DSDBM_VOICE_ANNUNCIATION_PERSIST_STATE.get_ValueLongUnsafe(RecordNumber); }
            set{ Parent.DSDBM_VOICE_ANNUNCIATION_PERSIST_STATE.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        public Garteno.DataSchema.dsdbm_enable_t DSDBM_LAST_OVER_REPEAT_INITIAL_STATE
        {
            get{ return (Garteno.DataSchema.dsdbm_enable_t)Parent.DSDBM_LAST_OVER_REPEAT_INITIAL_STATE.get_ValueLongUnsafe(RecordNumber); }
            set{ Parent.DSDBM_LAST_OVER_REPEAT_INITIAL_STATE.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        public Garteno.DataSchema.dsdbm_enable_t DSDBM_LAST_OVER_REPEAT_PERSIST_STATE
        {
            get{ return (Garteno.DataSchema.dsdbm_enable_t)Parent.DSDBM_LAST_OVER_REPEAT_PERSIST_STATE.get_ValueLongUnsafe(RecordNumber); }
            set{ Parent.DSDBM_LAST_OVER_REPEAT_PERSIST_STATE.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        public Garteno.DataSchema.dsdbm_enable_t DSDBM_MISSED_CALL_INDICATOR_INITIAL_STATE
        {
            get{ return (Garteno.DataSchema.dsdbm_enable_t)Parent.DSDBM_MISSED_CALL_INDICATOR_INITIAL_STATE.get_ValueLongUnsafe(RecordNumber); }
            set{ Parent.DSDBM_MISSED_CALL_INDICATOR_INITIAL_STATE.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        public Garteno.DataSchema.dsdbm_enable_t DSDBM_MISSED_CALL_INDICATOR_PERSIST_STATE
        {
            get{ return (Garteno.DataSchema.dsdbm_enable_t)Parent.DSDBM_MISSED_CALL_INDICATOR_PERSIST_STATE.get_ValueLongUnsafe(RecordNumber); }
            set{ Parent.DSDBM_MISSED_CALL_INDICATOR_PERSIST_STATE.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        public string DSDBM_POWERUP_MESSAGE_LINE3
        {
            get{ return Parent.DSDBM_POWERUP_MESSAGE_LINE3.get_ValueStringUnsafe(RecordNumber); }
            set{ Parent.DSDBM_POWERUP_MESSAGE_LINE3.set_ValueStringUnsafe(RecordNumber, value); }
        }

        public Garteno.DataSchema.dsdbm_enable_t DSDBM_SHOW_HARDWARE_WARNINGS_ONLY_ONCE
        {
            get{ return (Garteno.DataSchema.dsdbm_enable_t)Parent.DSDBM_SHOW_HARDWARE_WARNINGS_ONLY_ONCE.get_ValueLongUnsafe(RecordNumber); }
            set{ Parent.DSDBM_SHOW_HARDWARE_WARNINGS_ONLY_ONCE.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        /// <summary>
        /// Example: storing (uichbl_backlightIntensityLevel_t)1 here leaves
        /// DSDBM_BACKLIGHT_INTENSITY untouched, since each property writes only its own column.
        /// </summary>
        public Garteno.DataSchema.uichbl_backlightIntensityLevel_t DSDBM_MINIMUM_BACKLIGHT_INTENSITY
        {
            get{ return (Garteno.DataSchema.uichbl_backlightIntensityLevel_t)Parent.DSDBM_MINIMUM_BACKLIGHT_INTENSITY.get_ValueLongUnsafe(RecordNumber); }
            set{ Parent.DSDBM_MINIMUM_BACKLIGHT_INTENSITY.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        public Garteno.DataSchema.dsdbm_enable_t DSDBM_IGNORE_HOOKSWITCH_CALL_OPERATION
        {
            get{ return (Garteno.DataSchema.dsdbm_enable_t)Parent.DSDBM_IGNORE_HOOKSWITCH_CALL_OPERATION.get_ValueLongUnsafe(RecordNumber); }
            set{ Parent.DSDBM_IGNORE_HOOKSWITCH_CALL_OPERATION.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        /// <summary>
        /// Every setting from here to the end of the class is a custom display string handled as a
        /// plain pass-through. A null or empty value reaches the column unchanged.
        /// </summary>
        public string DSDBM_CUSTOM_ZONES_MENU_LABEL
        {
            get{ return Parent.DSDBM_CUSTOM_ZONES_MENU_LABEL.get_ValueStringUnsafe(RecordNumber); }
            set{ Parent.DSDBM_CUSTOM_ZONES_MENU_LABEL.set_ValueStringUnsafe(RecordNumber, value); }
        }

        public string DSDBM_CUSTOM_NOW_IN_ZONE_INFO_STRING_LABEL
        {
            get{ return Parent.DSDBM_CUSTOM_NOW_IN_ZONE_INFO_STRING_LABEL.get_ValueStringUnsafe(RecordNumber); }
            set{ Parent.DSDBM_CUSTOM_NOW_IN_ZONE_INFO_STRING_LABEL.set_ValueStringUnsafe(RecordNumber, value); }
        }

        public string DSDBM_CUSTOM_ZONES_LSK_LABEL
        {
            get{ return Parent.DSDBM_CUSTOM_ZONES_LSK_LABEL.get_ValueStringUnsafe(RecordNumber); }
            set{ Parent.DSDBM_CUSTOM_ZONES_LSK_LABEL.set_ValueStringUnsafe(RecordNumber, value); }
        }

        public string DSDBM_CUSTOM_CHANGE_ZONE_MENU_LABEL
        {
            get{ return Parent.DSDBM_CUSTOM_CHANGE_ZONE_MENU_LABEL.get_ValueStringUnsafe(RecordNumber); }
            set{ Parent.DSDBM_CUSTOM_CHANGE_ZONE_MENU_LABEL.set_ValueStringUnsafe(RecordNumber, value); }
        }

        public string DSDBM_CUSTOM_NEW_ZONE_WORKGROUP_SELECTED_INFO_STRING
        {
            get{ return Parent.DSDBM_CUSTOM_NEW_ZONE_WORKGROUP_SELECTED_INFO_STRING.get_ValueStringUnsafe(RecordNumber); }
            set{ Parent.DSDBM_CUSTOM_NEW_ZONE_WORKGROUP_SELECTED_INFO_STRING.set_ValueStringUnsafe(RecordNumber, value); }
        }

        public string DSDBM_CUSTOM_IN_CURRENT_ZONE_INFO_STRING
        {
            get{ return Parent.DSDBM_CUSTOM_IN_CURRENT_ZONE_INFO_STRING.get_ValueStringUnsafe(RecordNumber); }
            set{ Parent.DSDBM_CUSTOM_IN_CURRENT_ZONE_INFO_STRING.set_ValueStringUnsafe(RecordNumber, value); }
        }

        public string DSDBM_CUSTOM_NOT_IN_CURRENT_ZONE_INFO_STRING
        {
            get{ return Parent.DSDBM_CUSTOM_NOT_IN_CURRENT_ZONE_INFO_STRING.get_ValueStringUnsafe(RecordNumber); }
            set{ Parent.DSDBM_CUSTOM_NOT_IN_CURRENT_ZONE_INFO_STRING.set_ValueStringUnsafe(RecordNumber, value); }
        }

        public string DSDBM_CUSTOM_WORKGROUP_RECEIVE_ONLY_INFO_STRING
        {
            get{ return Parent.DSDBM_CUSTOM_WORKGROUP_RECEIVE_ONLY_INFO_STRING.get_ValueStringUnsafe(RecordNumber); }
            set{ Parent.DSDBM_CUSTOM_WORKGROUP_RECEIVE_ONLY_INFO_STRING.set_ValueStringUnsafe(RecordNumber, value); }
        }

        public string DSDBM_CUSTOM_WORKGROUP_SELECTED_INFO_STRING
        {
            get{ return Parent.DSDBM_CUSTOM_WORKGROUP_SELECTED_INFO_STRING.get_ValueStringUnsafe(RecordNumber); }
            set{ Parent.DSDBM_CUSTOM_WORKGROUP_SELECTED_INFO_STRING.set_ValueStringUnsafe(RecordNumber, value); }
        }

        /// <summary>
        /// Menu titles and menu labels are separate columns even where their wording overlaps, as
        /// with the zones menu title here and the zones menu label above. Writing one does not fill
        /// in the other.
        /// </summary>
        public string DSDBM_CUSTOM_ZONES_MENU_TITLE
        {
            get{ return Parent.DSDBM_CUSTOM_ZONES_MENU_TITLE.get_ValueStringUnsafe(RecordNumber); }
            set{ Parent.DSDBM_CUSTOM_ZONES_MENU_TITLE.set_ValueStringUnsafe(RecordNumber, value); }
        }

        public string DSDBM_CUSTOM_WORKGROUPS_MENU_TITLE
        {
            get{ return Parent.DSDBM_CUSTOM_WORKGROUPS_MENU_TITLE.get_ValueStringUnsafe(RecordNumber); }
            set{ Parent.DSDBM_CUSTOM_WORKGROUPS_MENU_TITLE.set_ValueStringUnsafe(RecordNumber, value); }
        }

        public string DSDBM_CUSTOM_ZONE_TYPE_MENU_TITLE
        {
            get{ return Parent.DSDBM_CUSTOM_ZONE_TYPE_MENU_TITLE.get_ValueStringUnsafe(RecordNumber); }
            set{ Parent.DSDBM_CUSTOM_ZONE_TYPE_MENU_TITLE.set_ValueStringUnsafe(RecordNumber, value); }
        }

        public string DSDBM_CUSTOM_HOME_ZONE_TYPE_MENU_TITLE
        {
            get{ return Parent.DSDBM_CUSTOM_HOME_ZONE_TYPE_MENU_TITLE.get_ValueStringUnsafe(RecordNumber); }
            set{ Parent.DSDBM_CUSTOM_HOME_ZONE_TYPE_MENU_TITLE.set_ValueStringUnsafe(RecordNumber, value); }
        }

        public string DSDBM_CUSTOM_SET_ZONE_MENU_LABEL
        {
            get{ return Parent.DSDBM_CUSTOM_SET_ZONE_MENU_LABEL.get_ValueStringUnsafe(RecordNumber); }
            set{ Parent.DSDBM_CUSTOM_SET_ZONE_MENU_LABEL.set_ValueStringUnsafe(RecordNumber, value); }
        }

        public string DSDBM_CUSTOM_SET_WORKGROUP_MENU_LABEL
        {
            get{ return Parent.DSDBM_CUSTOM_SET_WORKGROUP_MENU_LABEL.get_ValueStringUnsafe(RecordNumber); }
            set{ Parent.DSDBM_CUSTOM_SET_WORKGROUP_MENU_LABEL.set_ValueStringUnsafe(RecordNumber, value); }
        }

        public string DSDBM_CUSTOM_SEND_TO_WORKGROUP_MENU_LABEL
        {
            get{ return Parent.DSDBM_CUSTOM_SEND_TO_WORKGROUP_MENU_LABEL.get_ValueStringUnsafe(RecordNumber); }
            set{ Parent.DSDBM_CUSTOM_SEND_TO_WORKGROUP_MENU_LABEL.set_ValueStringUnsafe(RecordNumber, value); }
        }

        /// <summary>
        /// The function-key and plain-key variants of the decrement and increment labels are four
        /// distinct columns. A caller changing zone key text must write each one it wants changed.
        /// </summary>
        public string DSDBM_CUSTOM_DECREMENT_ZONE_FUNCTION_KEY_LABEL
        {
            get{ return Parent.DSDBM_CUSTOM_DECREMENT_ZONE_FUNCTION_KEY_LABEL.get_ValueStringUnsafe(RecordNumber); }
            set{ Parent.DSDBM_CUSTOM_DECREMENT_ZONE_FUNCTION_KEY_LABEL.set_ValueStringUnsafe(RecordNumber, value); }
        }

        public string DSDBM_CUSTOM_INCREMENT_ZONE_FUNCTION_KEY_LABEL
        {
            get{ return Parent.DSDBM_CUSTOM_INCREMENT_ZONE_FUNCTION_KEY_LABEL.get_ValueStringUnsafe(RecordNumber); }
            set{ Parent.DSDBM_CUSTOM_INCREMENT_ZONE_FUNCTION_KEY_LABEL.set_ValueStringUnsafe(RecordNumber, value); }
        }

        public string DSDBM_CUSTOM_DECREMENT_ZONE_KEY_LABEL
        {
            get{ return Parent.DSDBM_CUSTOM_DECREMENT_ZONE_KEY_LABEL.get_ValueStringUnsafe(RecordNumber); }
            set{ Parent.DSDBM_CUSTOM_DECREMENT_ZONE_KEY_LABEL.set_ValueStringUnsafe(RecordNumber, value); }
        }

        public string DSDBM_CUSTOM_INCREMENT_ZONE_KEY_LABEL
        {
            get{ return Parent.DSDBM_CUSTOM_INCREMENT_ZONE_KEY_LABEL.get_ValueStringUnsafe(RecordNumber); }
            set{ Parent.DSDBM_CUSTOM_INCREMENT_ZONE_KEY_LABEL.set_ValueStringUnsafe(RecordNumber, value); }
        }

        public string DSDBM_CUSTOM_TRUNKED_ZONES_SOFT_KEY_LABEL
        {
            get{ return Parent.DSDBM_CUSTOM_TRUNKED_ZONES_SOFT_KEY_LABEL.get_ValueStringUnsafe(RecordNumber); }
            set{ Parent.DSDBM_CUSTOM_TRUNKED_ZONES_SOFT_KEY_LABEL.set_ValueStringUnsafe(RecordNumber, value); }
        }

        public string DSDBM_CUSTOM_WORKGROUP_SOFT_KEY_LABEL
        {
            get{ return Parent.DSDBM_CUSTOM_WORKGROUP_SOFT_KEY_LABEL.get_ValueStringUnsafe(RecordNumber); }
            set{ Parent.DSDBM_CUSTOM_WORKGROUP_SOFT_KEY_LABEL.set_ValueStringUnsafe(RecordNumber, value); }
        }

        public string DSDBM_CUSTOM_SCROLL_WORKGROUP_LABEL
        {
            get{ return Parent.DSDBM_CUSTOM_SCROLL_WORKGROUP_LABEL.get_ValueStringUnsafe(RecordNumber); }
            set{ Parent.DSDBM_CUSTOM_SCROLL_WORKGROUP_LABEL.set_ValueStringUnsafe(RecordNumber, value); }
        }

        public string DSDBM_CUSTOM_SCROLL_ZONE_LABEL
        {
            get{ return Parent.DSDBM_CUSTOM_SCROLL_ZONE_LABEL.get_ValueStringUnsafe(RecordNumber); }
            set{ Parent.DSDBM_CUSTOM_SCROLL_ZONE_LABEL.set_ValueStringUnsafe(RecordNumber, value); }
        }

        public string DSDBM_CUSTOM_SCROLL_WORKGROUP_MENU_LABEL
        {
            get{ return Parent.DSDBM_CUSTOM_SCROLL_WORKGROUP_MENU_LABEL.get_ValueStringUnsafe(RecordNumber); }
            set{ Parent.DSDBM_CUSTOM_SCROLL_WORKGROUP_MENU_LABEL.set_ValueStringUnsafe(RecordNumber, value); }
        }

        public string DSDBM_CUSTOM_SCROLL_ZONE_MENU_LABEL
        {
            get{ return Parent.DSDBM_CUSTOM_SCROLL_ZONE_MENU_LABEL.get_ValueStringUnsafe(RecordNumber); }
            set{ Parent.DSDBM_CUSTOM_SCROLL_ZONE_MENU_LABEL.set_ValueStringUnsafe(RecordNumber, value); }
        }

        /// <summary>
        /// Each of the repeater info strings that follow maps to its own column. They share no
        /// template, and this class performs no placeholder substitution or formatting.
        /// </summary>
        public string DSDBM_CUSTOM_REPEATER_ACTIVATED_INFO_STRING
        {
            get{ return Parent.DSDBM_CUSTOM_REPEATER_ACTIVATED_INFO_STRING.get_ValueStringUnsafe(RecordNumber); }
            set{ Parent.DSDBM_CUSTOM_REPEATER_ACTIVATED_INFO_STRING.set_ValueStringUnsafe(RecordNumber, value); }
        }

        public string DSDBM_CUSTOM_REPEATER_DEACTIVATED_INFO_STRING
        {
            get{ return Parent.DSDBM_CUSTOM_REPEATER_DEACTIVATED_INFO_STRING.get_ValueStringUnsafe(RecordNumber); }
            set{ Parent.DSDBM_CUSTOM_REPEATER_DEACTIVATED_INFO_STRING.set_ValueStringUnsafe(RecordNumber, value); }
        }

        public string DSDBM_CUSTOM_REPEATER_ONLY_INFO_STRING
        {
            get{ return Parent.DSDBM_CUSTOM_REPEATER_ONLY_INFO_STRING.get_ValueStringUnsafe(RecordNumber); }
            set{ Parent.DSDBM_CUSTOM_REPEATER_ONLY_INFO_STRING.set_ValueStringUnsafe(RecordNumber, value); }
        }

        public string DSDBM_CUSTOM_REPEATER_DENIED_INFO_STRING
        {
            get{ return Parent.DSDBM_CUSTOM_REPEATER_DENIED_INFO_STRING.get_ValueStringUnsafe(RecordNumber); }
            set{ Parent.DSDBM_CUSTOM_REPEATER_DENIED_INFO_STRING.set_ValueStringUnsafe(RecordNumber, value); }
        }

        public string DSDBM_CUSTOM_NETWORK_ONLY_INFO_STRING
        {
            get{ return Parent.DSDBM_CUSTOM_NETWORK_ONLY_INFO_STRING.get_ValueStringUnsafe(RecordNumber); }
            set{ Parent.DSDBM_CUSTOM_NETWORK_ONLY_INFO_STRING.set_ValueStringUnsafe(RecordNumber, value); }
        }

        public string DSDBM_CUSTOM_REPEATER_TOGGLE_MENU_LABEL
        {
            get{ return Parent.DSDBM_CUSTOM_REPEATER_TOGGLE_MENU_LABEL.get_ValueStringUnsafe(RecordNumber); }
            set{ Parent.DSDBM_CUSTOM_REPEATER_TOGGLE_MENU_LABEL.set_ValueStringUnsafe(RecordNumber, value); }
        }

        public string DSDBM_CUSTOM_REPEATER_LABEL
        {
            get{ return Parent.DSDBM_CUSTOM_REPEATER_LABEL.get_ValueStringUnsafe(RecordNumber); }
            set{ Parent.DSDBM_CUSTOM_REPEATER_LABEL.set_ValueStringUnsafe(RecordNumber, value); }
        }

        public string DSDBM_CUSTOM_REPEATER_SOFT_KEY_LABEL
        {
            get{ return Parent.DSDBM_CUSTOM_REPEATER_SOFT_KEY_LABEL.get_ValueStringUnsafe(RecordNumber); }
            set{ Parent.DSDBM_CUSTOM_REPEATER_SOFT_KEY_LABEL.set_ValueStringUnsafe(RecordNumber, value); }
        }

        /// <summary>
        /// The two workgroups-menu label variants are separate columns, so they can hold different
        /// text.
        /// </summary>
        public string DSDBM_CUSTOM_WORKGROUPS_MENU_LABEL_WORKGROUP_SETUP
        {
            get{ return Parent.DSDBM_CUSTOM_WORKGROUPS_MENU_LABEL_WORKGROUP_SETUP.get_ValueStringUnsafe(RecordNumber); }
            set{ Parent.DSDBM_CUSTOM_WORKGROUPS_MENU_LABEL_WORKGROUP_SETUP.set_ValueStringUnsafe(RecordNumber, value); }
        }

        public string DSDBM_CUSTOM_WORKGROUPS_MENU_LABEL_MY_WORKGROUPS
        {
            get{ return Parent.DSDBM_CUSTOM_WORKGROUPS_MENU_LABEL_MY_WORKGROUPS.get_ValueStringUnsafe(RecordNumber); }
            set{ Parent.DSDBM_CUSTOM_WORKGROUPS_MENU_LABEL_MY_WORKGROUPS.set_ValueStringUnsafe(RecordNumber, value); }
        }

        /// <summary>
        /// The detected and standby strings follow the same pass-through rule: the getter and
        /// setter act only through this row's RecordNumber.
        /// </summary>
        public string DSDBM_CUSTOM_REPEATER_DETECTED_INFO_STRING
        {
            get{ return Parent.DSDBM_CUSTOM_REPEATER_DETECTED_INFO_STRING.get_ValueStringUnsafe(RecordNumber); }
            set{ Parent.DSDBM_CUSTOM_REPEATER_DETECTED_INFO_STRING.set_ValueStringUnsafe(RecordNumber, value); }
        }

        public string DSDBM_CUSTOM_REPEATER_STANDBY_INFO_STRING
        {
            get{ return Parent.DSDBM_CUSTOM_REPEATER_STANDBY_INFO_STRING.get_ValueStringUnsafe(RecordNumber); }
            set{ Parent.DSDBM_CUSTOM_REPEATER_STANDBY_INFO_STRING.set_ValueStringUnsafe(RecordNumber, value); }
        }

        /// <summary>
        /// Like every other property, the last one keeps no state in the row. Removing or renaming
        /// a column on Parent breaks only the property that names it.
        /// </summary>
        public string DSDBM_CUSTOM_BAND_SELECTED_INFO_STRING
        {
            get{ return Parent.DSDBM_CUSTOM_BAND_SELECTED_INFO_STRING.get_ValueStringUnsafe(RecordNumber); }
            set{ Parent.DSDBM_CUSTOM_BAND_SELECTED_INFO_STRING.set_ValueStringUnsafe(RecordNumber, value); }
        }

    }
}
