/*
 * Gives typed access to one table of radio specification settings in a partition-backed store.
 * DSDBM_SPECS is built once per partition and looks up one IdbField handle for each stored column
 * by its store name. DSDBM_SPECSRow then reads and writes those columns for a single record by
 * passing its RecordNumber to the parent's field handles. Values are never cached in the row, so
 * each get or set goes straight through to the store. Enum-typed properties convert to and from
 * the stored integer, and two columns are text.
 */
using XpaCore;
//---------------------------------------------------------------------------
using System;
using Types;
namespace Garteno.DataSchema.Torso
{
	/// <summary>
	/// Schema item for the specifications table; it passes 34 and the partition to DataSchemaItem,
	/// which owns the lookup that GetField uses below.
	/// </summary>
	public class DSDBM_SPECS : DataSchemaItem<DSDBM_SPECSRow>
	{
		/// <summary>
		/// Each handle is readonly and is set once in the constructor, so every row created for
		/// this schema item shares the same handles for its whole life.
		/// </summary>
		public readonly IdbField DSDBM_SPECS_RADIO_SERIAL_NUMBER;
		public readonly IdbField DSDBM_SPECS_RESET_ON_ERROR;
		/// <summary>
		/// Kept apart from DSDBM_PATIMER: this handle is bound to "PATimerRaw" and that one to
		/// "PATimer", so writing one never changes the other.
		/// </summary>
		public readonly IdbField DSDBM_SPECS_PUBLIC_ADD_TIMER;
		public readonly IdbField DSDBM_SPECS_PUBLIC_ADD_VOLUME;
		public readonly IdbField DSDBM_SPECS_LOW_POWER_TRANSMIT_LEVEL;
		public readonly IdbField DSDBM_SPECS_MINIMUM_VOLUME_LEVEL;
		public readonly IdbField DSDBM_SPECS_POWER_ON_MODE;
		/// <summary>
		/// Store key "T2000MicAttached" differs from this identifier; the constructor's strings,
		/// not these names, decide which column is used.
		/// </summary>
		public readonly IdbField DSDBM_SPECS_T2000_MIC;
		/// <summary>
		/// Bound to the column "CovertMicFitted", not to anything named after an emergency
		/// microphone.
		/// </summary>
		public readonly IdbField DSDBM_SPECS_EMERGENCY_MIC;
		/// <summary>
		/// Same enum type as DSDBM_BAND_T_9K below, but a separate column: "Band" versus
		/// "Band_t9k".
		/// </summary>
		public readonly IdbField DSDBM_SPECS_RADIO_BAND;
		public readonly IdbField DSDBM_SPECS_MINIMUM_TONE_VOLUME_LEVEL;
		public readonly IdbField DSDBM_SPECS_STARTUP_MODE;
		public readonly IdbField DSDBM_SPECS_TORSO_NAME;
		public readonly IdbField DSDBM_EXTN_ALERT_IS_PERSISTENT;
		public readonly IdbField DSDBM_SPECS_AUTO_POWER_DOWN_TIMER;
		public readonly IdbField DSDBM_GLOBAL_STANDARDS_COMPLIANCE;
		public readonly IdbField DSDBM_EXTN_ALERT_ACTIVE_ON_STARTUP;
		public readonly IdbField DSDBM_MIC_SENSITIVITY_LEVEL;
		public readonly IdbField DSDBM_MIC_SENSITIVITY_COVERT_MODE_DIFF;
		public readonly IdbField DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS;
		public readonly IdbField DSDBM_SPECS_CUSTOMER_INFORMATION;
		public readonly IdbField DSDBM_SPECS_ALLOW_PROG_MODE_WHEN_INHIBITED;
		public readonly IdbField DSDBM_SPECS_ALLOW_UNINHIBIT_VIA_PROGRAMMING;
		public readonly IdbField DSDBM_BAND_T_9K;
		public readonly IdbField DSDBM_GENERATE_PTT;
		public readonly IdbField DSDBM_GENRATE_FIXED_FORMAT_BURSTS_GRID;
		public readonly IdbField DSDBM_PATIMER;
		public readonly IdbField DSDBM_GENERATE_CONTROL_STATUS;
		/// <summary>
		/// Every handle must be assigned here because readonly fields cannot be set later; the row
		/// properties dereference them without checks.
		/// </summary>
		public DSDBM_SPECS(IdbPartition partition) : base(34, partition)
		{
			// The first eleven keys are short column names that differ from the field identifiers.
			// Renaming a column means editing the string here; renaming the C# field changes
			// nothing in the store.
			DSDBM_SPECS_RADIO_SERIAL_NUMBER = GetField("SerialNumber");
			DSDBM_SPECS_RESET_ON_ERROR = GetField("ResetOnError");
			DSDBM_SPECS_PUBLIC_ADD_TIMER = GetField("PATimerRaw");
			DSDBM_SPECS_PUBLIC_ADD_VOLUME = GetField("PAPresetVolLevel");
			DSDBM_SPECS_LOW_POWER_TRANSMIT_LEVEL = GetField("LowPowerLevelMeans");
			DSDBM_SPECS_MINIMUM_VOLUME_LEVEL = GetField("MinimumVolumeLevel");
			DSDBM_SPECS_POWER_ON_MODE = GetField("PowerOnMode");
			DSDBM_SPECS_T2000_MIC = GetField("T2000MicAttached");
			DSDBM_SPECS_EMERGENCY_MIC = GetField("CovertMicFitted");
			DSDBM_SPECS_RADIO_BAND = GetField("Band");
			DSDBM_SPECS_MINIMUM_TONE_VOLUME_LEVEL = GetField("MinimumTone");
			// From here on, each key is spelled exactly like the field identifier it fills.
			DSDBM_SPECS_STARTUP_MODE = GetField("DSDBM_SPECS_STARTUP_MODE");
			DSDBM_SPECS_TORSO_NAME = GetField("DSDBM_SPECS_TORSO_NAME");
			DSDBM_EXTN_ALERT_IS_PERSISTENT = GetField("DSDBM_EXTN_ALERT_IS_PERSISTENT");
			DSDBM_SPECS_AUTO_POWER_DOWN_TIMER = GetField("DSDBM_SPECS_AUTO_POWER_DOWN_TIMER");
			DSDBM_GLOBAL_STANDARDS_COMPLIANCE = GetField("DSDBM_GLOBAL_STANDARDS_COMPLIANCE");
			DSDBM_EXTN_ALERT_ACTIVE_ON_STARTUP = GetField("DSDBM_EXTN_ALERT_ACTIVE_ON_STARTUP");
			DSDBM_MIC_SENSITIVITY_LEVEL = GetField("DSDBM_MIC_SENSITIVITY_LEVEL");
			DSDBM_MIC_SENSITIVITY_COVERT_MODE_DIFF = GetField("DSDBM_MIC_SENSITIVITY_COVERT_MODE_DIFF");
			DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS = GetField("DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS");
			DSDBM_SPECS_CUSTOMER_INFORMATION = GetField("DSDBM_SPECS_CUSTOMER_INFORMATION");
			DSDBM_SPECS_ALLOW_PROG_MODE_WHEN_INHIBITED = GetField("DSDBM_SPECS_ALLOW_PROG_MODE_WHEN_INHIBITED");
			DSDBM_SPECS_ALLOW_UNINHIBIT_VIA_PROGRAMMING = GetField("DSDBM_SPECS_ALLOW_UNINHIBIT_VIA_PROGRAMMING");
			// The last five keys return to short column names, including the spelling
			// "GenrateFixedFormatBurstsGrid", which must match the store as written.
			DSDBM_BAND_T_9K = GetField("Band_t9k");
			DSDBM_GENERATE_PTT = GetField("GeneratePTT");
			DSDBM_GENRATE_FIXED_FORMAT_BURSTS_GRID = GetField("GenrateFixedFormatBurstsGrid");
			DSDBM_PATIMER = GetField("PATimer");
			DSDBM_GENERATE_CONTROL_STATUS = GetField("GenerateControlStatus");
		}
	}

	/// <summary>
	/// Typed view of one record. Parent supplies the field handles and RecordNumber picks the
	/// record, so two rows with the same RecordNumber see the same data.
	/// </summary>
	public class DSDBM_SPECSRow : Row<DSDBM_SPECS>
	{
		/// <summary>
		/// Plain Int32 column: the getter returns the stored number and the setter writes the value
		/// it is given, with no range check in this property.
		/// </summary>
		public Int32 DSDBM_SPECS_RADIO_SERIAL_NUMBER
		{
			get { return Parent.DSDBM_SPECS_RADIO_SERIAL_NUMBER.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_SPECS_RADIO_SERIAL_NUMBER.set_ValueLongUnsafe(RecordNumber, value); }
		}
		/// <summary>
		/// Enum columns are stored as integers. The C# cast does not validate, so a stored number
		/// that matches no dsdbm_enable_t member comes back as an undefined enum value rather than
		/// raising an error.
		/// </summary>
		public dsdbm_enable_t DSDBM_SPECS_RESET_ON_ERROR
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_SPECS_RESET_ON_ERROR.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_SPECS_RESET_ON_ERROR.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		public Int32 DSDBM_SPECS_PUBLIC_ADD_TIMER
		{
			get { return Parent.DSDBM_SPECS_PUBLIC_ADD_TIMER.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_SPECS_PUBLIC_ADD_TIMER.set_ValueLongUnsafe(RecordNumber, value); }
		}
		public Int32 DSDBM_SPECS_PUBLIC_ADD_VOLUME
		{
			get { return Parent.DSDBM_SPECS_PUBLIC_ADD_VOLUME.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_SPECS_PUBLIC_ADD_VOLUME.set_ValueLongUnsafe(RecordNumber, value); }
		}
		/// <summary>
		/// Stored under "LowPowerLevelMeans"; the setter writes the enum's numeric value with
		/// (int)value.
		/// </summary>
		public cpcmch_powerLevel_t DSDBM_SPECS_LOW_POWER_TRANSMIT_LEVEL
		{
			get { return (cpcmch_powerLevel_t)Parent.DSDBM_SPECS_LOW_POWER_TRANSMIT_LEVEL.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_SPECS_LOW_POWER_TRANSMIT_LEVEL.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		public Int32 DSDBM_SPECS_MINIMUM_VOLUME_LEVEL
		{
			get { return Parent.DSDBM_SPECS_MINIMUM_VOLUME_LEVEL.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_SPECS_MINIMUM_VOLUME_LEVEL.set_ValueLongUnsafe(RecordNumber, value); }
		}
		public uicm_powerUpOption_t DSDBM_SPECS_POWER_ON_MODE
		{
			get { return (uicm_powerUpOption_t)Parent.DSDBM_SPECS_POWER_ON_MODE.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_SPECS_POWER_ON_MODE.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		public dsdbm_enable_t DSDBM_SPECS_T2000_MIC
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_SPECS_T2000_MIC.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_SPECS_T2000_MIC.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		/// <summary>
		/// Typed as uicmem_emergencyAudioSrc_t while its column is "CovertMicFitted"; the getter
		/// and setter cast between that enum and the stored integer.
		/// </summary>
		public uicmem_emergencyAudioSrc_t DSDBM_SPECS_EMERGENCY_MIC
		{
			get { return (uicmem_emergencyAudioSrc_t)Parent.DSDBM_SPECS_EMERGENCY_MIC.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_SPECS_EMERGENCY_MIC.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		public pcapps_radiobands_t DSDBM_SPECS_RADIO_BAND
		{
			get { return (pcapps_radiobands_t)Parent.DSDBM_SPECS_RADIO_BAND.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_SPECS_RADIO_BAND.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		public Int32 DSDBM_SPECS_MINIMUM_TONE_VOLUME_LEVEL
		{
			get { return Parent.DSDBM_SPECS_MINIMUM_TONE_VOLUME_LEVEL.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_SPECS_MINIMUM_TONE_VOLUME_LEVEL.set_ValueLongUnsafe(RecordNumber, value); }
		}
		public dsdbm_startupMode_t DSDBM_SPECS_STARTUP_MODE
		{
			get { return (dsdbm_startupMode_t)Parent.DSDBM_SPECS_STARTUP_MODE.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_SPECS_STARTUP_MODE.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		/// <summary>
		/// Text column: it uses the string accessors rather than the integer ones. The setter
		/// passes the value on unchanged, so any limits on length or null come from the field
		/// handle, not from this property.
		/// </summary>
		public String DSDBM_SPECS_TORSO_NAME
		{
			get { return Parent.DSDBM_SPECS_TORSO_NAME.get_ValueStringUnsafe(RecordNumber); }
			set { Parent.DSDBM_SPECS_TORSO_NAME.set_ValueStringUnsafe(RecordNumber, value); }
		}
		public dsdbm_enable_t DSDBM_EXTN_ALERT_IS_PERSISTENT
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_EXTN_ALERT_IS_PERSISTENT.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_EXTN_ALERT_IS_PERSISTENT.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		public Int32 DSDBM_SPECS_AUTO_POWER_DOWN_TIMER
		{
			get { return Parent.DSDBM_SPECS_AUTO_POWER_DOWN_TIMER.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_SPECS_AUTO_POWER_DOWN_TIMER.set_ValueLongUnsafe(RecordNumber, value); }
		}
		/// <summary>
		/// Read and written as dsdbm_standardsCompliance_t through the same integer conversion as
		/// the other enum columns.
		/// </summary>
		public dsdbm_standardsCompliance_t DSDBM_GLOBAL_STANDARDS_COMPLIANCE
		{
			get { return (dsdbm_standardsCompliance_t)Parent.DSDBM_GLOBAL_STANDARDS_COMPLIANCE.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_GLOBAL_STANDARDS_COMPLIANCE.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		public dsdbm_enable_t DSDBM_EXTN_ALERT_ACTIVE_ON_STARTUP
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_EXTN_ALERT_ACTIVE_ON_STARTUP.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_EXTN_ALERT_ACTIVE_ON_STARTUP.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		public pcapps_micSensitivity_t DSDBM_MIC_SENSITIVITY_LEVEL
		{
			get { return (pcapps_micSensitivity_t)Parent.DSDBM_MIC_SENSITIVITY_LEVEL.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MIC_SENSITIVITY_LEVEL.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		/// <summary>
		/// Held as a raw Int32 rather than as an enum, so callers work with the stored number
		/// directly.
		/// </summary>
		public Int32 DSDBM_MIC_SENSITIVITY_COVERT_MODE_DIFF
		{
			get { return Parent.DSDBM_MIC_SENSITIVITY_COVERT_MODE_DIFF.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_MIC_SENSITIVITY_COVERT_MODE_DIFF.set_ValueLongUnsafe(RecordNumber, value); }
		}
		public dsdbm_enable_t DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		/// <summary>
		/// Second text column, handled like DSDBM_SPECS_TORSO_NAME.
		/// </summary>
		public String DSDBM_SPECS_CUSTOMER_INFORMATION
		{
			get { return Parent.DSDBM_SPECS_CUSTOMER_INFORMATION.get_ValueStringUnsafe(RecordNumber); }
			set { Parent.DSDBM_SPECS_CUSTOMER_INFORMATION.set_ValueStringUnsafe(RecordNumber, value); }
		}
		public dsdbm_enable_t DSDBM_SPECS_ALLOW_PROG_MODE_WHEN_INHIBITED
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_SPECS_ALLOW_PROG_MODE_WHEN_INHIBITED.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_SPECS_ALLOW_PROG_MODE_WHEN_INHIBITED.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		public dsdbm_enable_t DSDBM_SPECS_ALLOW_UNINHIBIT_VIA_PROGRAMMING
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_SPECS_ALLOW_UNINHIBIT_VIA_PROGRAMMING.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_SPECS_ALLOW_UNINHIBIT_VIA_PROGRAMMING.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		/// <summary>
		/// Shares pcapps_radiobands_t with DSDBM_SPECS_RADIO_BAND but reads the "Band_t9k" column,
		/// so the two can hold different bands.
		/// </summary>
		public pcapps_radiobands_t DSDBM_BAND_T_9K
		{
			get { return (pcapps_radiobands_t)Parent.DSDBM_BAND_T_9K.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_BAND_T_9K.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		/// <summary>
		/// Exposed as Int32, not dsdbm_enable_t, so this property accepts and returns any integer.
		/// </summary>
		public Int32 DSDBM_GENERATE_PTT
		{
			get { return Parent.DSDBM_GENERATE_PTT.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_GENERATE_PTT.set_ValueLongUnsafe(RecordNumber, value); }
		}
		public Int32 DSDBM_GENRATE_FIXED_FORMAT_BURSTS_GRID
		{
			get { return Parent.DSDBM_GENRATE_FIXED_FORMAT_BURSTS_GRID.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_GENRATE_FIXED_FORMAT_BURSTS_GRID.set_ValueLongUnsafe(RecordNumber, value); }
		}
		/// <summary>
		/// Reads "PATimer", which is separate from the "PATimerRaw" column behind
		/// DSDBM_SPECS_PUBLIC_ADD_TIMER.
		/// </summary>
		public Int32 DSDBM_PATIMER
		{
			get { return Parent.DSDBM_PATIMER.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_PATIMER.set_ValueLongUnsafe(RecordNumber, value); }
		}
		/// <summary>
		/// Last column in the table; like the other plain Int32 properties, it passes values
		/// through unchanged.
		/// </summary>
		public Int32 DSDBM_GENERATE_CONTROL_STATUS
		{
			get { return Parent.DSDBM_GENERATE_CONTROL_STATUS.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_GENERATE_CONTROL_STATUS.set_ValueLongUnsafe(RecordNumber, value); }
		}
	}
}
//---------------------------------------------------------------------------
