/*
 * Gives typed, per-record access to one table of audible indicator settings. The schema class
 * looks up nine field handles by name, once, in its constructor and keeps them in readonly fields.
 * Each row object then reads and writes its own record through those handles on Parent, keyed by
 * its RecordNumber. Int and enum columns go through the long accessors; the option name goes
 * through the string accessors.
 */
using XpaCore;
using Types;
namespace Garteno.DataSchema.Torso
{
	public class DSDBM_AUDIBLE_INDICATORS_PROG_DATA : DataSchemaItem<DSDBM_AUDIBLE_INDICATORS_PROG_DATARow>
	{
		public readonly IdbField DSDBM_AUDIBLE_INDICATOR_CADENCE;
		public readonly IdbField DSDBM_AUDIBLE_INDICATOR_NUM_TONES;
		public readonly IdbField DSDBM_AUDIBLE_INDICATOR_FREQUENCY1;
		public readonly IdbField DSDBM_AUDIBLE_INDICATOR_TONE_DURATION;
		public readonly IdbField DSDBM_AUDIBLE_INDICATOR_FREQUENCY2;
		public readonly IdbField DSDBM_AUDIBLE_INDICATOR_TONESET;
		public readonly IdbField DSDBM_AUDIBLE_INDICATOR_ID;
		public readonly IdbField DSDBM_AUDIBLE_INDICATOR_OPTION_ID;
		public readonly IdbField DSDBM_AUDIBLE_INDICATOR_OPTION_NAME;
		/// <summary>
		/// Passes 60 and the partition to the base; each schema class in these files passes a
		/// different number. The string given to GetField, not the member name, decides which
		/// stored field a handle binds to. Renaming DSDBM_AUDIBLE_INDICATOR_NUM_TONES changes
		/// nothing stored, but editing "TonesPerIndicator" makes GetField look up a different name.
		/// </summary>
		public DSDBM_AUDIBLE_INDICATORS_PROG_DATA(IdbPartition partition) : base(60, partition)
		{
			DSDBM_AUDIBLE_INDICATOR_CADENCE =  GetField("AudibleIndicatorCadence");
			DSDBM_AUDIBLE_INDICATOR_NUM_TONES =  GetField("TonesPerIndicator");
			DSDBM_AUDIBLE_INDICATOR_FREQUENCY1 =  GetField("AudibleIndicatorFrequency1");
			DSDBM_AUDIBLE_INDICATOR_TONE_DURATION =  GetField("ToneDuration");
			DSDBM_AUDIBLE_INDICATOR_FREQUENCY2 =  GetField("AudibleIndicatorFrequency2");
			// From here on each key is the member's own name, while the five lookups above use
			// different, shorter keys.
			DSDBM_AUDIBLE_INDICATOR_TONESET =  GetField("DSDBM_AUDIBLE_INDICATOR_TONESET");
			DSDBM_AUDIBLE_INDICATOR_ID =  GetField("DSDBM_AUDIBLE_INDICATOR_ID");
			DSDBM_AUDIBLE_INDICATOR_OPTION_ID =  GetField("DSDBM_AUDIBLE_INDICATOR_OPTION_ID");
			DSDBM_AUDIBLE_INDICATOR_OPTION_NAME =  GetField("DSDBM_AUDIBLE_INDICATOR_OPTION_NAME");
		}
	}

	/// <summary>
	/// The row declares no fields of its own, so nothing is held or buffered here: every get and
	/// set calls straight into Parent's handle at this row's RecordNumber.
	/// </summary>
	public class DSDBM_AUDIBLE_INDICATORS_PROG_DATARow : Row<DSDBM_AUDIBLE_INDICATORS_PROG_DATA>
	{
		public int DSDBM_AUDIBLE_INDICATOR_CADENCE{ 
			set {
				Parent.DSDBM_AUDIBLE_INDICATOR_CADENCE.set_ValueLongUnsafe(RecordNumber, value);
			}
			get
			{
				return Parent.DSDBM_AUDIBLE_INDICATOR_CADENCE.get_ValueLongUnsafe(RecordNumber);
			}
		}

		public int DSDBM_AUDIBLE_INDICATOR_NUM_TONES{ 
			set {
				Parent.DSDBM_AUDIBLE_INDICATOR_NUM_TONES.set_ValueLongUnsafe(RecordNumber, value);
			}
			get
			{
				return Parent.DSDBM_AUDIBLE_INDICATOR_NUM_TONES.get_ValueLongUnsafe(RecordNumber);
			}
		}

		/// <summary>
		/// The enum is stored as its int value: the setter casts to int before calling
		/// set_ValueLongUnsafe, and the getter casts the stored int back. A stored int that matches
		/// no declared member still converts without error and comes back as an unnamed enum value.
		/// </summary>
		public rdclcm_frequency_t DSDBM_AUDIBLE_INDICATOR_FREQUENCY1{ 
			set {
				Parent.DSDBM_AUDIBLE_INDICATOR_FREQUENCY1.set_ValueLongUnsafe(RecordNumber, (int)value);
			}
			get
			{
				return (rdclcm_frequency_t)Parent.DSDBM_AUDIBLE_INDICATOR_FREQUENCY1.get_ValueLongUnsafe(RecordNumber);
			}
		}

		public int DSDBM_AUDIBLE_INDICATOR_TONE_DURATION{ 
			set {
				Parent.DSDBM_AUDIBLE_INDICATOR_TONE_DURATION.set_ValueLongUnsafe(RecordNumber, value);
			}
			get
			{
				return Parent.DSDBM_AUDIBLE_INDICATOR_TONE_DURATION.get_ValueLongUnsafe(RecordNumber);
			}
		}

		/// <summary>
		/// Uses the same int round trip as FREQUENCY1 but its own handle and key, so the two
		/// frequencies are stored separately.
		/// </summary>
		public rdclcm_frequency_t DSDBM_AUDIBLE_INDICATOR_FREQUENCY2{ 
			set {
				Parent.DSDBM_AUDIBLE_INDICATOR_FREQUENCY2.set_ValueLongUnsafe(RecordNumber, (int)value);
			}
			get
			{
				return (rdclcm_frequency_t)Parent.DSDBM_AUDIBLE_INDICATOR_FREQUENCY2.get_ValueLongUnsafe(RecordNumber);
			}
		}

		public pcapps_mptToneSet_t DSDBM_AUDIBLE_INDICATOR_TONESET{ 
			set {
				Parent.DSDBM_AUDIBLE_INDICATOR_TONESET.set_ValueLongUnsafe(RecordNumber, (int)value);
			}
			get
			{
				return (pcapps_mptToneSet_t)Parent.DSDBM_AUDIBLE_INDICATOR_TONESET.get_ValueLongUnsafe(RecordNumber);
			}
		}
		public uicmau_audibleIndicatorIdList_t DSDBM_AUDIBLE_INDICATOR_ID{ 
			set {
				Parent.DSDBM_AUDIBLE_INDICATOR_ID.set_ValueLongUnsafe(RecordNumber, (int)value);
			}
			get
			{
				return (uicmau_audibleIndicatorIdList_t)Parent.DSDBM_AUDIBLE_INDICATOR_ID.get_ValueLongUnsafe(RecordNumber);
			}
		}
		/// <summary>
		/// Example: setting 4 on a row whose RecordNumber is 2 calls set_ValueLongUnsafe(2, 4) on
		/// the handle found under "DSDBM_AUDIBLE_INDICATOR_OPTION_ID".
		/// </summary>
		public int DSDBM_AUDIBLE_INDICATOR_OPTION_ID{
			set {
				Parent.DSDBM_AUDIBLE_INDICATOR_OPTION_ID.set_ValueLongUnsafe(RecordNumber, value);
			}
			get
			{
				return (int)Parent.DSDBM_AUDIBLE_INDICATOR_OPTION_ID.get_ValueLongUnsafe(RecordNumber);
			}
		}

		/// <summary>
		/// This is the only text column in this table, so it uses the string accessors rather than
		/// the long ones.
		/// </summary>
		public string DSDBM_AUDIBLE_INDICATOR_OPTION_NAME{ 
			set {
				Parent.DSDBM_AUDIBLE_INDICATOR_OPTION_NAME.set_ValueStringUnsafe(RecordNumber, value);
			}
			get
			{
				return Parent.DSDBM_AUDIBLE_INDICATOR_OPTION_NAME.get_ValueStringUnsafe(RecordNumber);
			}
		}

	}
}
