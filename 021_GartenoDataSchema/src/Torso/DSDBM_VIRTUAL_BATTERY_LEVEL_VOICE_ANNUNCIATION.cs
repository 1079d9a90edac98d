/*
 * Gives typed access to one schema table, passed to the base class as 1241 along with the given
 * partition. The table class looks up each of its four string columns by name once in its
 * constructor and keeps them in readonly fields. The row class reads and writes one record by
 * passing its RecordNumber to those column objects on its Parent, so the table must be fully
 * constructed before any row property is used.
 */
using Types;
using Garteno.DataSchema;
using Garteno.DataSchema.Torso;

namespace Garteno.DataSchema.Torso
{
	public class DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION : DataSchemaItem<DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATIONRow>
	{
		/// <summary>
		/// Column handles shared by every row of this table; being readonly, they are set only in
		/// the constructor below.
		/// </summary>
		public readonly IdbField DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FLAT;
		public readonly IdbField DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_LOW;
		public readonly IdbField DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_GOOD;
		public readonly IdbField DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FULL;

		public DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION(IdbPartition partition)
			: base(1241, partition)
		{
			// Each string passed to GetField is exactly the name of the field it fills, so
			// renaming a column means changing both the field and this string.
			DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FLAT = GetField("DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FLAT");
			DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_LOW = GetField("DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_LOW");
			DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_GOOD = GetField("DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_GOOD");
			DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FULL = GetField("DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FULL");
		}
	}

	public class DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATIONRow : Row<DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION>
	{
		/// <summary>
		/// Holds no value of its own: get and set pass this row's RecordNumber, and the string
		/// value, to the matching column handle on Parent.
		/// </summary>
		public string DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FLAT
		{
			get { return Parent.DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FLAT.get_ValueStringUnsafe(RecordNumber); }
			set { Parent.DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FLAT.set_ValueStringUnsafe(RecordNumber, value); }
		}

		public string DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_LOW
		{
			get { return Parent.DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_LOW.get_ValueStringUnsafe(RecordNumber); }
			set { Parent.DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_LOW.set_ValueStringUnsafe(RecordNumber, value); }
		}

		public string DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_GOOD
		{
			get { return Parent.DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_GOOD.get_ValueStringUnsafe(RecordNumber); }
			set { Parent.DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_GOOD.set_ValueStringUnsafe(RecordNumber, value); }
		}

		public string DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FULL
		{
			get { return Parent.DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FULL.get_ValueStringUnsafe(RecordNumber); }
			set { Parent.DSDBM_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FULL.set_ValueStringUnsafe(RecordNumber, value); }
		}

	}
}
