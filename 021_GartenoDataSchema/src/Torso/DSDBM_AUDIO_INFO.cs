/*
 * Gives typed, per-record access to a schema item of audio settings. DSDBM_AUDIO_INFO passes 44
 * and the partition to its base and binds five IdbField handles by name once, in its constructor.
 * Each DSDBM_AUDIO_INFORow reaches those shared handles through Parent and reads or writes the
 * slot at its own RecordNumber. Enum-typed properties are stored as ints and cast on the way in
 * and out.
 */
using Types;

namespace Garteno.DataSchema.Torso
{
    #region DSDBM_AUDIO_INFO Class

	public class DSDBM_AUDIO_INFO : DataSchemaItem<DSDBM_AUDIO_INFORow>
	{
		public readonly IdbField DSDBM_AUDIO_SCRAMBLER_INVERSION_FREQ;
		public readonly IdbField DSDBM_FORCE_INTERNAL_OPTIONS_AUDIO_TO_VARIABLE_LEVEL;
		public readonly IdbField DSDBM_INTERNAL_OPTIONS_CONTROLS_ADJUSTABLE_PA;
		public readonly IdbField DSDBM_INTERNAL_OPTIONS_DEFAULT_VOLUME_SCALE;
		public readonly IdbField DSDBM_FORCE_CONTROL_HEAD_RX_AUDIO_TO_VARIABLE_LEVEL;
 
		/// <summary>
		/// The strings given to GetField are the lookup keys, and the member names play no part in
		/// the lookup. Renaming a member keeps its binding, while changing a string rebinds it to a
		/// different stored field.
		/// </summary>
		public DSDBM_AUDIO_INFO(IdbPartition partition) : base(44, partition)
		{
			// The key here is "ScramblerFrequency", not the member name, unlike the other four
			// lookups in this constructor.
			DSDBM_AUDIO_SCRAMBLER_INVERSION_FREQ = GetField("ScramblerFrequency");
			DSDBM_FORCE_INTERNAL_OPTIONS_AUDIO_TO_VARIABLE_LEVEL = GetField("DSDBM_FORCE_INTERNAL_OPTIONS_AUDIO_TO_VARIABLE_LEVEL");
			DSDBM_INTERNAL_OPTIONS_CONTROLS_ADJUSTABLE_PA = GetField("DSDBM_INTERNAL_OPTIONS_CONTROLS_ADJUSTABLE_PA");
			DSDBM_INTERNAL_OPTIONS_DEFAULT_VOLUME_SCALE = GetField("DSDBM_INTERNAL_OPTIONS_DEFAULT_VOLUME_SCALE");
			DSDBM_FORCE_CONTROL_HEAD_RX_AUDIO_TO_VARIABLE_LEVEL = GetField("DSDBM_FORCE_CONTROL_HEAD_RX_AUDIO_TO_VARIABLE_LEVEL");
		}
	}

	#endregion DSDBM_AUDIO_INFO Class

	#region DSDBM_AUDIO_INFORow Class

    public class DSDBM_AUDIO_INFORow : Row<DSDBM_AUDIO_INFO>
	{
		/// <summary>
		/// A plain int passed straight to the field at this row's RecordNumber, and the setter
		/// applies no range check.
		/// </summary>
		public int DSDBM_AUDIO_SCRAMBLER_INVERSION_FREQ
		{
			get { return Parent.DSDBM_AUDIO_SCRAMBLER_INVERSION_FREQ.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_AUDIO_SCRAMBLER_INVERSION_FREQ.set_ValueLongUnsafe(RecordNumber, value); }
		}

		public dsdbm_enable_t DSDBM_FORCE_INTERNAL_OPTIONS_AUDIO_TO_VARIABLE_LEVEL
		{
			// Casting the stored int to dsdbm_enable_t accepts any number. A value outside the
			// enum's members comes back as an unnamed enum value rather than an error.
			get { return (dsdbm_enable_t)Parent.DSDBM_FORCE_INTERNAL_OPTIONS_AUDIO_TO_VARIABLE_LEVEL.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_FORCE_INTERNAL_OPTIONS_AUDIO_TO_VARIABLE_LEVEL.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		public dsdbm_enable_t DSDBM_INTERNAL_OPTIONS_CONTROLS_ADJUSTABLE_PA
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_INTERNAL_OPTIONS_CONTROLS_ADJUSTABLE_PA.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_INTERNAL_OPTIONS_CONTROLS_ADJUSTABLE_PA.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}

		public int DSDBM_INTERNAL_OPTIONS_DEFAULT_VOLUME_SCALE
		{
			get { return Parent.DSDBM_INTERNAL_OPTIONS_DEFAULT_VOLUME_SCALE.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_INTERNAL_OPTIONS_DEFAULT_VOLUME_SCALE.set_ValueLongUnsafe(RecordNumber, value); }
		}

		public dsdbm_enable_t DSDBM_FORCE_CONTROL_HEAD_RX_AUDIO_TO_VARIABLE_LEVEL
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_FORCE_CONTROL_HEAD_RX_AUDIO_TO_VARIABLE_LEVEL.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_FORCE_CONTROL_HEAD_RX_AUDIO_TO_VARIABLE_LEVEL.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
	}

	#endregion DSDBM_AUDIO_INFORow Class
}
