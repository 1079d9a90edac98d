/*
 * Binds a fixed set of named fields of one data-schema item to typed handles, so the rest of the
 * program can refer to the user-interface settings of a DSDBM_UIRow through members instead of
 * string names. The class hands the number 38 and the caller's partition to its DataSchemaItem
 * base. In the constructor body it then asks the base for each field by name through GetField and
 * keeps the returned IdbField in a public readonly member. Those members are set only during
 * construction, so an instance is fully bound once the constructor returns and stays tied to the
 * partition it was built with. Each of the 83 members is assigned exactly once, in the same order
 * as it is declared.
 */
namespace Garteno.DataSchema.Head
{
    using Types;

    /// <summary>
    /// Closes DataSchemaItem over DSDBM_UIRow and adds no state beyond the field handles below and
    /// no behaviour beyond binding them, so any row handling an instance offers comes from the
    /// base.
    /// </summary>
    public class DSDBM_UI : DataSchemaItem<DSDBM_UIRow>
    {

        /// <summary>
        /// Every handle below is public readonly, so callers can share it but cannot rebind it; the
        /// compiler rejects assignment outside the constructor. A member's name does not decide
        /// which field it refers to: the string passed to GetField for it in the constructor does.
        /// </summary>
        public readonly IdbField DSDBM_LIST_OPERATION_WRAP_AROUND;
        public readonly IdbField DSDBM_BACKLIGHT_MODE;
        public readonly IdbField DSDBM_BACKLIGHT_DURATION;
        public readonly IdbField DSDBM_BACKLIGHT_INTENSITY;
        public readonly IdbField DSDBM_CONTRAST_LEVEL;
        /// <summary>
        /// The UI_ part of this member's name and of the next three members' names does not appear
        /// in the strings they are looked up with, so renaming a member here does not change its
        /// lookup string, and the reverse also holds.
        /// </summary>
        public readonly IdbField DSDBM_UI_AUDIBLE_INDICATORS_LEVEL;
        public readonly IdbField DSDBM_UI_CONFIDENCE_TONES;
        public readonly IdbField DSDBM_UI_CONFIDENCE_TONES_LEVEL;
        public readonly IdbField DSDBM_UI_SILENT_MODE;
        public readonly IdbField DSDBM_UI_QUIET_MODE;
        public readonly IdbField DSDBM_BACK_TO_IDLE_TIMEOUT;
        public readonly IdbField DSDBM_GROUP_SELECTION_TIMEOUT;
        public readonly IdbField DSDBM_POWERUP_MESSAGE_LINE1;
        public readonly IdbField DSDBM_POWERUP_MESSAGE_LINE2;
        public readonly IdbField DSDBM_CHANNEL_FREED_INDIC;
        public readonly IdbField DSDBM_UI_LANGUAGE;
        public readonly IdbField DSDBM_UI_PROTECTIVE_POWER_DOWN;
        public readonly IdbField DSDBM_UI_MEASUREMENT_UNITS;
        public readonly IdbField DSDBM_UI_LED;
        public readonly IdbField DSDBM_UI_DYNAMIC_VOLUME_LEVEL;
        public readonly IdbField DSDBM_ACROSS_ZONE_CHANNEL_DIALLING;
        public readonly IdbField DSDBM_VOTING_INDICATION_VISIBLE;
        public readonly IdbField DSDBM_MANUAL_RESPONSE_ALERT_TIMER;
        public readonly IdbField DSDBM_KEYPAD_LOCK_RSK;
        public readonly IdbField DSDBM_BACKLIGHT_WITH_INCOMING_CALLS;
        public readonly IdbField DSDBM_BACKLIGHT_FOR_RX_VOICE;
        public readonly IdbField DSDBM_CONFIRMED_CHANNEL_SELECTION;
        public readonly IdbField DSDBM_STARTUP_ON_SELECTORS;
        public readonly IdbField DSDBM_CLOCK_ENABLED;
        public readonly IdbField DSDBM_TIME_FORMAT;
        public readonly IdbField DSDBM_VOICE_ANNUNCIATION;
        public readonly IdbField DSDBM_ANNUNCIATE_CHANNEL_ON_STARTUP;
        public readonly IdbField DSDBM_DATE_FORMAT;
        public readonly IdbField DSDBM_ANNUNCIATE_BATTERY_ON_STARTUP;
        public readonly IdbField DSDBM_VOICE_ANNUNCIATION_INITIAL_STATE;
        public readonly IdbField DSDBM_VOICE_ANNUNCIATION_PERSIST_STATE;
        public readonly IdbField DSDBM_LAST_OVER_REPEAT_INITIAL_STATE;
        public readonly IdbField DSDBM_LAST_OVER_REPEAT_PERSIST_STATE;
        public readonly IdbField DSDBM_MISSED_CALL_INDICATOR_INITIAL_STATE;
        public readonly IdbField DSDBM_MISSED_CALL_INDICATOR_PERSIST_STATE;
        /// <summary>
        /// Declared apart from LINE1 and LINE2, and assigned in the matching position in the
        /// constructor, so declarations and assignments can still be compared line by line.
        /// </summary>
        public readonly IdbField DSDBM_POWERUP_MESSAGE_LINE3;
        public readonly IdbField DSDBM_SHOW_HARDWARE_WARNINGS_ONLY_ONCE;
        public readonly IdbField DSDBM_MINIMUM_BACKLIGHT_INTENSITY;
        public readonly IdbField DSDBM_IGNORE_HOOKSWITCH_CALL_OPERATION;
        /// <summary>
        /// From here to the end, every member is looked up with a string identical to its own name.
        /// </summary>
        public readonly IdbField DSDBM_CUSTOM_ZONES_MENU_LABEL;
        public readonly IdbField DSDBM_CUSTOM_NOW_IN_ZONE_INFO_STRING_LABEL;
        public readonly IdbField DSDBM_CUSTOM_ZONES_LSK_LABEL;
        public readonly IdbField DSDBM_CUSTOM_CHANGE_ZONE_MENU_LABEL;
        public readonly IdbField DSDBM_CUSTOM_NEW_ZONE_WORKGROUP_SELECTED_INFO_STRING;
        public readonly IdbField DSDBM_CUSTOM_IN_CURRENT_ZONE_INFO_STRING;
        public readonly IdbField DSDBM_CUSTOM_NOT_IN_CURRENT_ZONE_INFO_STRING;
        public readonly IdbField DSDBM_CUSTOM_WORKGROUP_RECEIVE_ONLY_INFO_STRING;
        public readonly IdbField DSDBM_CUSTOM_WORKGROUP_SELECTED_INFO_STRING;
        public readonly IdbField DSDBM_CUSTOM_ZONES_MENU_TITLE;
        public readonly IdbField DSDBM_CUSTOM_WORKGROUPS_MENU_TITLE;
        public readonly IdbField DSDBM_CUSTOM_ZONE_TYPE_MENU_TITLE;
        public readonly IdbField DSDBM_CUSTOM_HOME_ZONE_TYPE_MENU_TITLE;
        public readonly IdbField DSDBM_CUSTOM_SET_ZONE_MENU_LABEL;
        public readonly IdbField DSDBM_CUSTOM_SET_WORKGROUP_MENU_LABEL;
        public readonly IdbField DSDBM_CUSTOM_SEND_TO_WORKGROUP_MENU_LABEL;
        public readonly IdbField DSDBM_CUSTOM_DECREMENT_ZONE_FUNCTION_KEY_LABEL;
        public readonly IdbField DSDBM_CUSTOM_INCREMENT_ZONE_FUNCTION_KEY_LABEL;
        public readonly IdbField DSDBM_CUSTOM_DECREMENT_ZONE_KEY_LABEL;
        public readonly IdbField DSDBM_CUSTOM_INCREMENT_ZONE_KEY_LABEL;
        public readonly IdbField DSDBM_CUSTOM_TRUNKED_ZONES_SOFT_KEY_LABEL;
        public readonly IdbField DSDBM_CUSTOM_WORKGROUP_SOFT_KEY_LABEL;
        public readonly IdbField DSDBM_CUSTOM_SCROLL_WORKGROUP_LABEL;
        public readonly IdbField DSDBM_CUSTOM_SCROLL_ZONE_LABEL;
        public readonly IdbField DSDBM_CUSTOM_SCROLL_WORKGROUP_MENU_LABEL;
        public readonly IdbField DSDBM_CUSTOM_SCROLL_ZONE_MENU_LABEL;
        public readonly IdbField DSDBM_CUSTOM_REPEATER_ACTIVATED_INFO_STRING;
        public readonly IdbField DSDBM_CUSTOM_REPEATER_DEACTIVATED_INFO_STRING;
        public readonly IdbField DSDBM_CUSTOM_REPEATER_ONLY_INFO_STRING;
        public readonly IdbField DSDBM_CUSTOM_REPEATER_DENIED_INFO_STRING;
        public readonly IdbField DSDBM_CUSTOM_NETWORK_ONLY_INFO_STRING;
        public readonly IdbField DSDBM_CUSTOM_REPEATER_TOGGLE_MENU_LABEL;
        public readonly IdbField DSDBM_CUSTOM_REPEATER_LABEL;
        public readonly IdbField DSDBM_CUSTOM_REPEATER_SOFT_KEY_LABEL;
        public readonly IdbField DSDBM_CUSTOM_WORKGROUPS_MENU_LABEL_WORKGROUP_SETUP;
        public readonly IdbField DSDBM_CUSTOM_WORKGROUPS_MENU_LABEL_MY_WORKGROUPS;
        public readonly IdbField DSDBM_CUSTOM_REPEATER_DETECTED_INFO_STRING;
        public readonly IdbField DSDBM_CUSTOM_REPEATER_STANDBY_INFO_STRING;
        /// <summary>
        /// A new handle is added by declaring it here and assigning it in the constructor; a
        /// readonly field left unassigned keeps its default value for the whole life of the
        /// instance.
        /// </summary>
        public readonly IdbField DSDBM_CUSTOM_BAND_SELECTED_INFO_STRING;


        /// <summary>
        /// Forwards the partition, together with 38, to the base constructor. The base runs before
        /// any GetField call below, so the lookups see whatever the base set up from these two
        /// values. The partition is not checked here; what happens with an unusable one is left to
        /// the base.
        /// </summary>
        public DSDBM_UI(IdbPartition partition)
            : base(38, partition)
        {
            // The first three lookups use names that differ from their member names; for example,
            // the string ListOperationWrapAround feeds DSDBM_LIST_OPERATION_WRAP_AROUND. The
            // compiler does not check these strings, so one that does not match a name the base
            // knows is only seen at run time, in whatever way GetField reports it.
            this.DSDBM_LIST_OPERATION_WRAP_AROUND = this.GetField("ListOperationWrapAround");
            this.DSDBM_BACKLIGHT_MODE = this.GetField("BacklightMode");
            this.DSDBM_BACKLIGHT_DURATION = this.GetField("BacklightDuration");
            // Here the lookup string switches to the member's own name, unlike the three lines
            // above. Both styles occur in this constructor, so each string must match the name the
            // base knows, not the style of its neighbours.
            this.DSDBM_BACKLIGHT_INTENSITY = this.GetField("DSDBM_BACKLIGHT_INTENSITY");
            this.DSDBM_CONTRAST_LEVEL = this.GetField("DSDBM_CONTRAST_LEVEL");
            // These five strings drop the DSDBM_UI_ prefix their members carry. For example,
            // AudibleIndicatorsLevel binds DSDBM_UI_AUDIBLE_INDICATORS_LEVEL. ConfidenceTones and
            // ConfidenceTonesLevel are two separate lookups, and so are SilentMode and QuietMode.
            this.DSDBM_UI_AUDIBLE_INDICATORS_LEVEL = this.GetField("AudibleIndicatorsLevel");
            this.DSDBM_UI_CONFIDENCE_TONES = this.GetField("ConfidenceTones");
            this.DSDBM_UI_CONFIDENCE_TONES_LEVEL = this.GetField("ConfidenceTonesLevel");
            this.DSDBM_UI_SILENT_MODE = this.GetField("SilentMode");
            this.DSDBM_UI_QUIET_MODE = this.GetField("QuietMode");
            // From this line to the end, every string equals its member name, so when adding a
            // field in this style the member name can be copied into the string.
            this.DSDBM_BACK_TO_IDLE_TIMEOUT = this.GetField("DSDBM_BACK_TO_IDLE_TIMEOUT");
            this.DSDBM_GROUP_SELECTION_TIMEOUT = this.GetField("DSDBM_GROUP_SELECTION_TIMEOUT");
            this.DSDBM_POWERUP_MESSAGE_LINE1 = this.GetField("DSDBM_POWERUP_MESSAGE_LINE1");
            this.DSDBM_POWERUP_MESSAGE_LINE2 = this.GetField("DSDBM_POWERUP_MESSAGE_LINE2");
            this.DSDBM_CHANNEL_FREED_INDIC = this.GetField("DSDBM_CHANNEL_FREED_INDIC");
            this.DSDBM_UI_LANGUAGE = this.GetField("DSDBM_UI_LANGUAGE");
            this.DSDBM_UI_PROTECTIVE_POWER_DOWN = this.GetField("DSDBM_UI_PROTECTIVE_POWER_DOWN");
            this.DSDBM_UI_MEASUREMENT_UNITS = this.GetField("DSDBM_UI_MEASUREMENT_UNITS");
            this.DSDBM_UI_LED = this.GetField("DSDBM_UI_LED");
            this.DSDBM_UI_DYNAMIC_VOLUME_LEVEL = this.GetField("DSDBM_UI_DYNAMIC_VOLUME_LEVEL");
            this.DSDBM_ACROSS_ZONE_CHANNEL_DIALLING = this.GetField("DSDBM_ACROSS_ZONE_CHANNEL_DIALLING");
            this.DSDBM_VOTING_INDICATION_VISIBLE = this.GetField("DSDBM_VOTING_INDICATION_VISIBLE");
            this.DSDBM_MANUAL_RESPONSE_ALERT_TIMER = this.GetField("DSDBM_MANUAL_RESPONSE_ALERT_TIMER");
            this.DSDBM_KEYPAD_LOCK_RSK = this.GetField("DSDBM_KEYPAD_LOCK_RSK");
            this.DSDBM_BACKLIGHT_WITH_INCOMING_CALLS = this.GetField("DSDBM_BACKLIGHT_WITH_INCOMING_CALLS");
            this.DSDBM_BACKLIGHT_FOR_RX_VOICE = this.GetField("DSDBM_BACKLIGHT_FOR_RX_VOICE");
            this.DSDBM_CONFIRMED_CHANNEL_SELECTION = this.GetField("DSDBM_CONFIRMED_CHANNEL_SELECTION");
            this.DSDBM_STARTUP_ON_SELECTORS = this.GetField("DSDBM_STARTUP_ON_SELECTORS");
            this.DSDBM_CLOCK_ENABLED = this.GetField("DSDBM_CLOCK_ENABLED");
            this.DSDBM_TIME_FORMAT = this.GetField("DSDBM_TIME_FORMAT");
            this.DSDBM_VOICE_ANNUNCIATION = this.GetField("DSDBM_VOICE_ANNUNCIATION");
            this.DSDBM_ANNUNCIATE_CHANNEL_ON_STARTUP = this.GetField("DSDBM_ANNUNCIATE_CHANNEL_ON_STARTUP");
            this.DSDBM_DATE_FORMAT = this.GetField("DSDBM_DATE_FORMAT");
            this.DSDBM_ANNUNCIATE_BATTERY_ON_STARTUP = this.GetField("DSDBM_ANNUNCIATE_BATTERY_ON_STARTUP");
            this.DSDBM_VOICE_ANNUNCIATION_INITIAL_STATE = this.GetField("DSDBM_VOICE_ANNUNCIATION_INITIAL_STATE");
            this.DSDBM_VOICE_ANNUNCIATION_PERSIST_STATE = this.GetField("DSDBM_VOICE_ANNUNCIATION_PERSIST_STATE");
            this.DSDBM_LAST_OVER_REPEAT_INITIAL_STATE = this.GetField("DSDBM_LAST_OVER_REPEAT_INITIAL_STATE");
            this.DSDBM_LAST_OVER_REPEAT_PERSIST_STATE = this.GetField("DSDBM_LAST_OVER_REPEAT_PERSIST_STATE");
            this.DSDBM_MISSED_CALL_INDICATOR_INITIAL_STATE = this.GetField("DSDBM_MISSED_CALL_INDICATOR_INITIAL_STATE");
            this.DSDBM_MISSED_CALL_INDICATOR_PERSIST_STATE = this.GetField("DSDBM_MISSED_CALL_INDICATOR_PERSIST_STATE");
            // LINE3 is bound here rather than next to LINE1 and LINE2, matching where it is
            // declared. Each call passes only a name, so the string, not the position, selects the
            // field.
            this.DSDBM_POWERUP_MESSAGE_LINE3 = this.GetField("DSDBM_POWERUP_MESSAGE_LINE3");
            this.DSDBM_SHOW_HARDWARE_WARNINGS_ONLY_ONCE = this.GetField("DSDBM_SHOW_HARDWARE_WARNINGS_ONLY_ONCE");
            this.DSDBM_MINIMUM_BACKLIGHT_INTENSITY = this.GetField("DSDBM_MINIMUM_BACKLIGHT_INTENSITY");
            this.DSDBM_IGNORE_HOOKSWITCH_CALL_OPERATION = this.GetField("DSDBM_IGNORE_HOOKSWITCH_CALL_OPERATION");
            // The custom label and info-string lookups start here and run to the end. They are
            // bound the same way as the settings above, by exact name.
            this.DSDBM_CUSTOM_ZONES_MENU_LABEL = this.GetField("DSDBM_CUSTOM_ZONES_MENU_LABEL");
            this.DSDBM_CUSTOM_NOW_IN_ZONE_INFO_STRING_LABEL = this.GetField("DSDBM_CUSTOM_NOW_IN_ZONE_INFO_STRING_LABEL");
            this.DSDBM_CUSTOM_ZONES_LSK_LABEL = this.GetField("DSDBM_CUSTOM_ZONES_LSK_LABEL");
            this.DSDBM_CUSTOM_CHANGE_ZONE_MENU_LABEL = this.GetField("DSDBM_CUSTOM_CHANGE_ZONE_MENU_LABEL");
            this.DSDBM_CUSTOM_NEW_ZONE_WORKGROUP_SELECTED_INFO_STRING = this.GetField("DSDBM_CUSTOM_NEW_ZONE_WORKGROUP_SELECTED_INFO_STRING");
            this.DSDBM_CUSTOM_IN_CURRENT_ZONE_INFO_STRING = this.GetField("DSDBM_CUSTOM_IN_CURRENT_ZONE_INFO_STRING");
            this.DSDBM_CUSTOM_NOT_IN_CURRENT_ZONE_INFO_STRING = this.GetField("DSDBM_CUSTOM_NOT_IN_CURRENT_ZONE_INFO_STRING");
            this.DSDBM_CUSTOM_WORKGROUP_RECEIVE_ONLY_INFO_STRING = this.GetField("DSDBM_CUSTOM_WORKGROUP_RECEIVE_ONLY_INFO_STRING");
            this.DSDBM_CUSTOM_WORKGROUP_SELECTED_INFO_STRING = this.GetField("DSDBM_CUSTOM_WORKGROUP_SELECTED_INFO_STRING");
            this.DSDBM_CUSTOM_ZONES_MENU_TITLE = this.GetField("DSDBM_CUSTOM_ZONES_MENU_TITLE");
            this.DSDBM_CUSTOM_WORKGROUPS_MENU_TITLE = this.GetField("DSDBM_CUSTOM_WORKGROUPS_MENU_TITLE");
            this.DSDBM_CUSTOM_ZONE_TYPE_MENU_TITLE = this.GetField("DSDBM_CUSTOM_ZONE_TYPE_MENU_TITLE");
            this.DSDBM_CUSTOM_HOME_ZONE_TYPE_MENU_TITLE = this.GetField("DSDBM_CUSTOM_HOME_ZONE_TYPE_MENU_TITLE");
            this.DSDBM_CUSTOM_SET_ZONE_MENU_LABEL = this.GetField("DSDBM_CUSTOM_SET_ZONE_MENU_LABEL");
            this.DSDBM_CUSTOM_SET_WORKGROUP_MENU_LABEL = this.GetField("DSDBM_CUSTOM_SET_WORKGROUP_MENU_LABEL");
            this.DSDBM_CUSTOM_SEND_TO_WORKGROUP_MENU_LABEL = this.GetField("DSDBM_CUSTOM_SEND_TO_WORKGROUP_MENU_LABEL");
            this.DSDBM_CUSTOM_DECREMENT_ZONE_FUNCTION_KEY_LABEL = this.GetField("DSDBM_CUSTOM_DECREMENT_ZONE_FUNCTION_KEY_LABEL");
            this.DSDBM_CUSTOM_INCREMENT_ZONE_FUNCTION_KEY_LABEL = this.GetField("DSDBM_CUSTOM_INCREMENT_ZONE_FUNCTION_KEY_LABEL");
            this.DSDBM_CUSTOM_DECREMENT_ZONE_KEY_LABEL = this.GetField("DSDBM_CUSTOM_DECREMENT_ZONE_KEY_LABEL");
            this.DSDBM_CUSTOM_INCREMENT_ZONE_KEY_LABEL = this.GetField("DSDBM_CUSTOM_INCREMENT_ZONE_KEY_LABEL");
            this.DSDBM_CUSTOM_TRUNKED_ZONES_SOFT_KEY_LABEL = this.GetField("DSDBM_CUSTOM_TRUNKED_ZONES_SOFT_KEY_LABEL");
            this.DSDBM_CUSTOM_WORKGROUP_SOFT_KEY_LABEL = this.GetField("DSDBM_CUSTOM_WORKGROUP_SOFT_KEY_LABEL");
            this.DSDBM_CUSTOM_SCROLL_WORKGROUP_LABEL = this.GetField("DSDBM_CUSTOM_SCROLL_WORKGROUP_LABEL");
            this.DSDBM_CUSTOM_SCROLL_ZONE_LABEL = this.GetField("DSDBM_CUSTOM_SCROLL_ZONE_LABEL");
            this.DSDBM_CUSTOM_SCROLL_WORKGROUP_MENU_LABEL = this.GetField("DSDBM_CUSTOM_SCROLL_WORKGROUP_MENU_LABEL");
            this.DSDBM_CUSTOM_SCROLL_ZONE_MENU_LABEL = this.GetField("DSDBM_CUSTOM_SCROLL_ZONE_MENU_LABEL");
            this.DSDBM_CUSTOM_REPEATER_ACTIVATED_INFO_STRING = this.GetField("DSDBM_CUSTOM_REPEATER_ACTIVATED_INFO_STRING");
            this.DSDBM_CUSTOM_REPEATER_DEACTIVATED_INFO_STRING = this.GetField("DSDBM_CUSTOM_REPEATER_DEACTIVATED_INFO_STRING");
            this.DSDBM_CUSTOM_REPEATER_ONLY_INFO_STRING = this.GetField("DSDBM_CUSTOM_REPEATER_ONLY_INFO_STRING");
            this.DSDBM_CUSTOM_REPEATER_DENIED_INFO_STRING = this.GetField("DSDBM_CUSTOM_REPEATER_DENIED_INFO_STRING");
            this.DSDBM_CUSTOM_NETWORK_ONLY_INFO_STRING = this.GetField("DSDBM_CUSTOM_NETWORK_ONLY_INFO_STRING");
            this.DSDBM_CUSTOM_REPEATER_TOGGLE_MENU_LABEL = this.GetField("DSDBM_CUSTOM_REPEATER_TOGGLE_MENU_LABEL");
            this.DSDBM_CUSTOM_REPEATER_LABEL = this.GetField("DSDBM_CUSTOM_REPEATER_LABEL");
            this.DSDBM_CUSTOM_REPEATER_SOFT_KEY_LABEL = this.GetField("DSDBM_CUSTOM_REPEATER_SOFT_KEY_LABEL");
            // These two names share the DSDBM_CUSTOM_WORKGROUPS_MENU_LABEL_ prefix and differ only
            // in the suffix, so each string is passed in full, suffix included.
            this.DSDBM_CUSTOM_WORKGROUPS_MENU_LABEL_WORKGROUP_SETUP = this.GetField("DSDBM_CUSTOM_WORKGROUPS_MENU_LABEL_WORKGROUP_SETUP");
            this.DSDBM_CUSTOM_WORKGROUPS_MENU_LABEL_MY_WORKGROUPS = this.GetField("DSDBM_CUSTOM_WORKGROUPS_MENU_LABEL_MY_WORKGROUPS");
            this.DSDBM_CUSTOM_REPEATER_DETECTED_INFO_STRING = this.GetField("DSDBM_CUSTOM_REPEATER_DETECTED_INFO_STRING");
            this.DSDBM_CUSTOM_REPEATER_STANDBY_INFO_STRING = this.GetField("DSDBM_CUSTOM_REPEATER_STANDBY_INFO_STRING");
            // This is the last binding: once it returns, every declared handle has been assigned
            // once, and the instance is tied to the partition given to the constructor.
            this.DSDBM_CUSTOM_BAND_SELECTED_INFO_STRING = this.GetField("DSDBM_CUSTOM_BAND_SELECTED_INFO_STRING");
        }
    }
}
