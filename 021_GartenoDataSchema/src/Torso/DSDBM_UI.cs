/*
 * Exposes a schema item of user-interface settings as typed, per-record properties. DSDBM_UI
 * passes 38 and the partition to its base and resolves its 25 IdbField handles by name in the
 * constructor. DSDBM_UIRow then forwards each property's get and set through Parent to the slot at
 * its RecordNumber. Most properties are enum casts over stored ints, mainly the on/off
 * dsdbm_enable_t, and the rest are plain ints. No property here validates a value or relates one
 * value to another.
 */
using XpaCore;
using Types;

namespace Garteno.DataSchema.Torso
{
    #region DSDBM_UI Class

	public class DSDBM_UI : DataSchemaItem<DSDBM_UIRow>
	{
		/// <summary>
		/// Each readonly handle below is assigned once in the constructor and shared by every
		/// DSDBM_UIRow through Parent.
		/// </summary>
		public readonly IdbField DSDBM_LIST_OPERATION_WRAP_AROUND;
		public readonly IdbField DSDBM_BACKLIGHT_MODE;
		public readonly IdbField DSDBM_BACKLIGHT_DURATION;
		public readonly IdbField DSDBM_UI_AUDIBLE_INDICATORS_LEVEL;
		public readonly IdbField DSDBM_UI_CONFIDENCE_TONES;
		public readonly IdbField DSDBM_UI_CONFIDENCE_TONES_LEVEL;
		public readonly IdbField DSDBM_UI_SILENT_MODE;
		public readonly IdbField DSDBM_UI_QUIET_MODE;
		public readonly IdbField DSDBM_UI_LOW_POWER_TRANSMIT_MODE;
		public readonly IdbField DSDBM_BACK_TO_IDLE_TIMEOUT;
		public readonly IdbField DSDBM_UI_MEASUREMENT_UNITS;
		public readonly IdbField DSDBM_UI_DYNAMIC_VOLUME_LEVEL;
		public readonly IdbField DSDBM_ACROSS_ZONE_CHANNEL_DIALLING;
		public readonly IdbField DSDBM_ENHANCED_TERMINAL;
		public readonly IdbField DSDBM_RECEIVED_AUDIO_GAIN;
		public readonly IdbField DSDBM_MINIMUM_HUSHED_VOLUME_LEVEL;
		public readonly IdbField DSDBM_HUSHED_VOLUME_DIFFERENCE;
		public readonly IdbField DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW;
		public readonly IdbField DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH;
		public readonly IdbField DSDBM_GPS_MAX_TERMINALS_OF_INTEREST;
		public readonly IdbField DSDBM_GLOBAL_STATUS_LIST_SORT_BY_ID;
		public readonly IdbField DSDBM_GLOBAL_MESSAGE_LIST_SORT_BY_ID;
		public readonly IdbField DSDBM_GLOBAL_ALLOW_AUTO_MODE;
		public readonly IdbField DSDBM_GLOBAL_MANUAL_MODE_TIMEOUT;
		public readonly IdbField DSDBM_AUDIBLE_OPERATION_MODE;
 
		/// <summary>
		/// The first nine lookups use short keys, "ListOperationWrapAround" through
		/// "StartupInLowPowerMode", while the rest use keys equal to the member names. The key, not
		/// the member, decides which stored field a handle binds to.
		/// </summary>
		public DSDBM_UI(IdbPartition partition) : base(38, partition)
		{
			DSDBM_LIST_OPERATION_WRAP_AROUND = GetField("ListOperationWrapAround");
			DSDBM_BACKLIGHT_MODE = GetField("BacklightMode");
			DSDBM_BACKLIGHT_DURATION = GetField("BacklightDuration");
			DSDBM_UI_AUDIBLE_INDICATORS_LEVEL = GetField("AudibleIndicatorsLevel");
			DSDBM_UI_CONFIDENCE_TONES = GetField("ConfidenceTones");
			DSDBM_UI_CONFIDENCE_TONES_LEVEL = GetField("ConfidenceTonesLevel");
			DSDBM_UI_SILENT_MODE = GetField("SilentMode");
			DSDBM_UI_QUIET_MODE = GetField("QuietMode");
			// This handle binds to the key "StartupInLowPowerMode". The row property with the same
			// member name therefore reads and writes that stored field.
			DSDBM_UI_LOW_POWER_TRANSMIT_MODE = GetField("StartupInLowPowerMode");
			DSDBM_BACK_TO_IDLE_TIMEOUT = GetField("DSDBM_BACK_TO_IDLE_TIMEOUT");
			DSDBM_UI_MEASUREMENT_UNITS = GetField("DSDBM_UI_MEASUREMENT_UNITS");
			DSDBM_UI_DYNAMIC_VOLUME_LEVEL = GetField("DSDBM_UI_DYNAMIC_VOLUME_LEVEL");
			DSDBM_ACROSS_ZONE_CHANNEL_DIALLING = GetField("DSDBM_ACROSS_ZONE_CHANNEL_DIALLING");
			DSDBM_ENHANCED_TERMINAL = GetField("DSDBM_ENHANCED_TERMINAL");
			DSDBM_RECEIVED_AUDIO_GAIN = GetField("DSDBM_RECEIVED_AUDIO_GAIN");
			DSDBM_MINIMUM_HUSHED_VOLUME_LEVEL = GetField("DSDBM_MINIMUM_HUSHED_VOLUME_LEVEL");
			DSDBM_HUSHED_VOLUME_DIFFERENCE = GetField("DSDBM_HUSHED_VOLUME_DIFFERENCE");
			DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW = GetField("DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW");
			DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH = GetField("DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH");
			DSDBM_GPS_MAX_TERMINALS_OF_INTEREST = GetField("DSDBM_GPS_MAX_TERMINALS_OF_INTEREST");
			DSDBM_GLOBAL_STATUS_LIST_SORT_BY_ID = GetField("DSDBM_GLOBAL_STATUS_LIST_SORT_BY_ID");
			DSDBM_GLOBAL_MESSAGE_LIST_SORT_BY_ID = GetField("DSDBM_GLOBAL_MESSAGE_LIST_SORT_BY_ID");
			DSDBM_GLOBAL_ALLOW_AUTO_MODE = GetField("DSDBM_GLOBAL_ALLOW_AUTO_MODE");
			DSDBM_GLOBAL_MANUAL_MODE_TIMEOUT = GetField("DSDBM_GLOBAL_MANUAL_MODE_TIMEOUT");
			DSDBM_AUDIBLE_OPERATION_MODE = GetField("DSDBM_AUDIBLE_OPERATION_MODE");
		}
	}

	#endregion DSDBM_UI Class

	#region DSDBM_UIRow Class

    public class DSDBM_UIRow : Row<DSDBM_UI>
	{
		/// <summary>
		/// Reads the stored int and casts it to dsdbm_enable_t. C# enum casts accept any int, so
		/// unknown stored values pass through unchanged rather than failing.
		/// </summary>
		public dsdbm_enable_t DSDBM_LIST_OPERATION_WRAP_AROUND
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_LIST_OPERATION_WRAP_AROUND.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_LIST_OPERATION_WRAP_AROUND.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		/// <summary>
		/// Mode and DSDBM_BACKLIGHT_DURATION are separate fields, and writing one neither reads nor
		/// adjusts the other.
		/// </summary>
		public uicmbl_backlightMode_t DSDBM_BACKLIGHT_MODE
		{
			get { return (uicmbl_backlightMode_t)Parent.DSDBM_BACKLIGHT_MODE.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_BACKLIGHT_MODE.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		/// <summary>
		/// A raw int with no unit conversion or bounds check: the value written is exactly the
		/// value later read back for this record.
		/// </summary>
		public int DSDBM_BACKLIGHT_DURATION
		{
			get { return Parent.DSDBM_BACKLIGHT_DURATION.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_BACKLIGHT_DURATION.set_ValueLongUnsafe(RecordNumber, value); }
		}

		/// <summary>
		/// The indicator level has its own enum type, distinct from the type used for the
		/// confidence-tone level.
		/// </summary>
		public uicmin_audibleIndicatorLevel_t DSDBM_UI_AUDIBLE_INDICATORS_LEVEL
		{
			get { return (uicmin_audibleIndicatorLevel_t)Parent.DSDBM_UI_AUDIBLE_INDICATORS_LEVEL.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_UI_AUDIBLE_INDICATORS_LEVEL.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		/// <summary>
		/// The on/off tone flag and DSDBM_UI_CONFIDENCE_TONES_LEVEL are stored apart, so the level
		/// stays set even while the flag is disabled.
		/// </summary>
		public dsdbm_enable_t DSDBM_UI_CONFIDENCE_TONES
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_UI_CONFIDENCE_TONES.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_UI_CONFIDENCE_TONES.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		public uicmin_confidenceToneLevel_t DSDBM_UI_CONFIDENCE_TONES_LEVEL
		{
			get { return (uicmin_confidenceToneLevel_t)Parent.DSDBM_UI_CONFIDENCE_TONES_LEVEL.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_UI_CONFIDENCE_TONES_LEVEL.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		/// <summary>
		/// Silent and quiet modes are two separate flags. Both may be stored as enabled at once,
		/// since neither setter clears the other.
		/// </summary>
		public dsdbm_enable_t DSDBM_UI_SILENT_MODE
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_UI_SILENT_MODE.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_UI_SILENT_MODE.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		public dsdbm_enable_t DSDBM_UI_QUIET_MODE
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_UI_QUIET_MODE.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_UI_QUIET_MODE.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		public dsdbm_enable_t DSDBM_UI_LOW_POWER_TRANSMIT_MODE
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_UI_LOW_POWER_TRANSMIT_MODE.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_UI_LOW_POWER_TRANSMIT_MODE.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		/// <summary>
		/// Stored as an int but surfaced as dsdbm_backToIdleTimeout_t, so only the enum's members
		/// carry a name. Any other stored number still casts through.
		/// </summary>
		public dsdbm_backToIdleTimeout_t DSDBM_BACK_TO_IDLE_TIMEOUT
		{
			get { return (dsdbm_backToIdleTimeout_t)Parent.DSDBM_BACK_TO_IDLE_TIMEOUT.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_BACK_TO_IDLE_TIMEOUT.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		/// <summary>
		/// Values are stored by number, so what a record reads as depends on the numbering of
		/// uicmum_measurementUnits_t matching the stored data.
		/// </summary>
		public uicmum_measurementUnits_t DSDBM_UI_MEASUREMENT_UNITS
		{
			get { return (uicmum_measurementUnits_t)Parent.DSDBM_UI_MEASUREMENT_UNITS.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_UI_MEASUREMENT_UNITS.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		public dsdbm_enable_t DSDBM_UI_DYNAMIC_VOLUME_LEVEL
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_UI_DYNAMIC_VOLUME_LEVEL.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_UI_DYNAMIC_VOLUME_LEVEL.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		public dsdbm_enable_t DSDBM_ACROSS_ZONE_CHANNEL_DIALLING
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_ACROSS_ZONE_CHANNEL_DIALLING.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_ACROSS_ZONE_CHANNEL_DIALLING.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		public dsdbm_enable_t DSDBM_ENHANCED_TERMINAL
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_ENHANCED_TERMINAL.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_ENHANCED_TERMINAL.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		/// <summary>
		/// Typed as the on/off dsdbm_enable_t, so this gain setting acts as a switch here rather
		/// than an amount.
		/// </summary>
		public dsdbm_enable_t DSDBM_RECEIVED_AUDIO_GAIN
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_RECEIVED_AUDIO_GAIN.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_RECEIVED_AUDIO_GAIN.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		/// <summary>
		/// Minimum and difference are independent plain ints. Neither setter consults the other, so
		/// any relation between them is up to the caller.
		/// </summary>
		public int DSDBM_MINIMUM_HUSHED_VOLUME_LEVEL
		{
			get { return Parent.DSDBM_MINIMUM_HUSHED_VOLUME_LEVEL.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MINIMUM_HUSHED_VOLUME_LEVEL.set_ValueLongUnsafe(RecordNumber, value); }
		}

		public int DSDBM_HUSHED_VOLUME_DIFFERENCE
		{
			get { return Parent.DSDBM_HUSHED_VOLUME_DIFFERENCE.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_HUSHED_VOLUME_DIFFERENCE.set_ValueLongUnsafe(RecordNumber, value); }
		}

		/// <summary>
		/// Low and high share pcapps_level_t and are stored apart, and nothing here orders or
		/// compares them.
		/// </summary>
		public pcapps_level_t DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW
		{
			get { return (pcapps_level_t)Parent.DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_UI_AUDIO_LEVEL_DEFINITION_LOW.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		public pcapps_level_t DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH
		{
			get { return (pcapps_level_t)Parent.DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_UI_AUDIO_LEVEL_DEFINITION_HIGH.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		/// <summary>
		/// A plain int passed straight through, so zero or negative numbers are stored as given.
		/// </summary>
		public int DSDBM_GPS_MAX_TERMINALS_OF_INTEREST
		{
			get { return Parent.DSDBM_GPS_MAX_TERMINALS_OF_INTEREST.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_GPS_MAX_TERMINALS_OF_INTEREST.set_ValueLongUnsafe(RecordNumber, value); }
		}

		/// <summary>
		/// Status and message lists each have their own sort flag, so changing one leaves the other
		/// untouched.
		/// </summary>
		public dsdbm_enable_t DSDBM_GLOBAL_STATUS_LIST_SORT_BY_ID
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_GLOBAL_STATUS_LIST_SORT_BY_ID.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_GLOBAL_STATUS_LIST_SORT_BY_ID.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		public dsdbm_enable_t DSDBM_GLOBAL_MESSAGE_LIST_SORT_BY_ID
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_GLOBAL_MESSAGE_LIST_SORT_BY_ID.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_GLOBAL_MESSAGE_LIST_SORT_BY_ID.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		public dsdbm_enable_t DSDBM_GLOBAL_ALLOW_AUTO_MODE
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_GLOBAL_ALLOW_AUTO_MODE.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_GLOBAL_ALLOW_AUTO_MODE.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		/// <summary>
		/// A plain int held apart from DSDBM_GLOBAL_ALLOW_AUTO_MODE. Setting the timeout does not
		/// enable or disable that flag.
		/// </summary>
		public int DSDBM_GLOBAL_MANUAL_MODE_TIMEOUT
		{
			get { return Parent.DSDBM_GLOBAL_MANUAL_MODE_TIMEOUT.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_GLOBAL_MANUAL_MODE_TIMEOUT.set_ValueLongUnsafe(RecordNumber, value); }
		}

		/// <summary>
		/// The last of the 25 handles bound in the constructor. Like the other enum properties, it
		/// round-trips through an int cast on get and set.
		/// </summary>
		public pcapps_audibleoperationmode_t DSDBM_AUDIBLE_OPERATION_MODE
		{
			get { return (pcapps_audibleoperationmode_t)Parent.DSDBM_AUDIBLE_OPERATION_MODE.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_AUDIBLE_OPERATION_MODE.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
	}

	#endregion DSDBM_UIRow Class
}
