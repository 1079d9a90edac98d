/*
 * Maps a radio-wide settings table, opened from a partition, onto named IdbField handles and
 * exposes a record of it through DSDBM_SPECSRow. The constructor resolves each of the ten columns
 * by schema name once. The row class then reads and writes those handles at its RecordNumber,
 * casting integer storage to an enum type where a column holds one. Rows keep no values
 * themselves, so each get reads the parent's field again rather than a cached copy.
 */
using Types;
namespace Garteno.DataSchema.Head
{
	/// <summary>
	/// Opens the Garteno Data Schema OUI.DSDBM_SPECS table.
	/// This table defines the default parameter(s) which apply for the Radio
	/// Typical parameters include:
	/// 1)Control head Serial number
	/// </summary>
	public class DSDBM_SPECS : DataSchemaItem<DSDBM_SPECSRow>
	{
		public readonly IdbField DSDBM_SPECS_CONTROL_HEAD_SERIAL_NUMBER;
		public readonly IdbField DSDBM_SPECS_RESET_ON_ERROR;
		public readonly IdbField DSDBM_SPECS_MINIMUM_VOLUME_LEVEL;
		public readonly IdbField DSDBM_SPECS_POWER_ON_MODE;
		public readonly IdbField DSDBM_SPECS_T2000_MIC;
		public readonly IdbField DSDBM_SPECS_EMERGENCY_MIC;
		public readonly IdbField DSDBM_SPECS_MINIMUM_TONE_VOLUME_LEVEL;
		public readonly IdbField DSDBM_LISTEN_IN_ENABLED;
		public readonly IdbField DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED;
		public readonly IdbField DSDBM_DISABLE_ON_OFF_BUTTON;

		public DSDBM_SPECS(IdbPartition partition) : base(34, partition)
		{
			DSDBM_SPECS_CONTROL_HEAD_SERIAL_NUMBER = GetField("DSDBM_SPECS_CONTROL_HEAD_SERIAL_NUMBER");
			// From here on, several members bind to schema names unlike their own, for example
			// DSDBM_SPECS_EMERGENCY_MIC to "CovertMicFitted" and
			// DSDBM_SPECS_MINIMUM_TONE_VOLUME_LEVEL to "MinimumTone". The string, not the member
			// name, picks the column.
			DSDBM_SPECS_RESET_ON_ERROR = GetField("ResetOnError");
			DSDBM_SPECS_MINIMUM_VOLUME_LEVEL = GetField("MinimumVolumeLevel");
			DSDBM_SPECS_POWER_ON_MODE = GetField("PowerOnMode");
			DSDBM_SPECS_T2000_MIC = GetField("T2000MicAttached");
			DSDBM_SPECS_EMERGENCY_MIC = GetField("CovertMicFitted");
			DSDBM_SPECS_MINIMUM_TONE_VOLUME_LEVEL = GetField("MinimumTone");
			DSDBM_LISTEN_IN_ENABLED = GetField("DSDBM_LISTEN_IN_ENABLED");
			DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED = GetField("DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED");
			DSDBM_DISABLE_ON_OFF_BUTTON = GetField("DSDBM_DISABLE_ON_OFF_BUTTON");
		}
	}

	/// <summary>
	/// Defines the meanings of the columns in a particular <see cref="Row{DSDBM_SPECS}"/> row.
	/// </summary>
	 public class DSDBM_SPECSRow : Row<DSDBM_SPECS>
	{
		/// <summary>
		/// The serial number is held as an int like the other numeric columns, so a value beyond
		/// the int range cannot be represented by this property.
		/// </summary>
		public int DSDBM_SPECS_CONTROL_HEAD_SERIAL_NUMBER {
			get { return Parent.DSDBM_SPECS_CONTROL_HEAD_SERIAL_NUMBER.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_SPECS_CONTROL_HEAD_SERIAL_NUMBER.set_ValueLongUnsafe(RecordNumber,value); }
		}

		public dsdbm_enable_t DSDBM_SPECS_RESET_ON_ERROR {
			get { return (dsdbm_enable_t)Parent.DSDBM_SPECS_RESET_ON_ERROR.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_SPECS_RESET_ON_ERROR.set_ValueLongUnsafe(RecordNumber,(int)value); }
		}

		/// <summary>
		/// No lower or upper bound is enforced on set, and any int is passed to the field as given.
		/// </summary>
		public int DSDBM_SPECS_MINIMUM_VOLUME_LEVEL {
			get { return Parent.DSDBM_SPECS_MINIMUM_VOLUME_LEVEL.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_SPECS_MINIMUM_VOLUME_LEVEL.set_ValueLongUnsafe(RecordNumber,value); }
		}

		public uicm_powerUpOption_t DSDBM_SPECS_POWER_ON_MODE {
			get { return (uicm_powerUpOption_t)Parent.DSDBM_SPECS_POWER_ON_MODE.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_SPECS_POWER_ON_MODE.set_ValueLongUnsafe(RecordNumber,(int)value); }
		}

		public dsdbm_enable_t DSDBM_SPECS_T2000_MIC {
			get { return (dsdbm_enable_t)Parent.DSDBM_SPECS_T2000_MIC.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_SPECS_T2000_MIC.set_ValueLongUnsafe(RecordNumber,(int)value); }
		}

		/// <summary>
		/// Although the member name says MIC, this column holds a uicmem_emergencyAudioSrc_t value
		/// rather than an enable flag, unlike DSDBM_SPECS_T2000_MIC above.
		/// </summary>
		public uicmem_emergencyAudioSrc_t DSDBM_SPECS_EMERGENCY_MIC {
			get { return (uicmem_emergencyAudioSrc_t)Parent.DSDBM_SPECS_EMERGENCY_MIC.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_SPECS_EMERGENCY_MIC.set_ValueLongUnsafe(RecordNumber,(int)value); }
		}

		public int DSDBM_SPECS_MINIMUM_TONE_VOLUME_LEVEL {
			get { return Parent.DSDBM_SPECS_MINIMUM_TONE_VOLUME_LEVEL.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_SPECS_MINIMUM_TONE_VOLUME_LEVEL.set_ValueLongUnsafe(RecordNumber,value); }
		}

		public dsdbm_enable_t DSDBM_LISTEN_IN_ENABLED {
			get { return (dsdbm_enable_t)Parent.DSDBM_LISTEN_IN_ENABLED.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_LISTEN_IN_ENABLED.set_ValueLongUnsafe(RecordNumber,(int)value); }
		}

		public dsdbm_enable_t DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED {
			get { return (dsdbm_enable_t)Parent.DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_HOOKSWITCH_LISTEN_IN_MUTE_ENABLED.set_ValueLongUnsafe(RecordNumber,(int)value); }
		}

		/// <summary>
		/// As with the other enable columns, any stored integer is cast to dsdbm_enable_t unchecked
		/// and returned even if it names no member.
		/// </summary>
		public dsdbm_enable_t DSDBM_DISABLE_ON_OFF_BUTTON {
			get { return (dsdbm_enable_t)Parent.DSDBM_DISABLE_ON_OFF_BUTTON.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_DISABLE_ON_OFF_BUTTON.set_ValueLongUnsafe(RecordNumber,(int)value); }
		}
	}
}
