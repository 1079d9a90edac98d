using ComVectorLib1;
using Types;


namespace Garteno.DataSchema.Torso {
	public class DSDBM_SELCALL_TONE_SET : DataSchemaItem<DSDBM_SELCALL_TONE_SETRow> {
		public readonly IdbField DSDBM_SELCALL_TONE_SET_TYPE;
		public readonly IdbField DSDBM_SELCALL_TONE_SET_FREQUENCIES;
		public readonly IdbField DSDBM_SELCALL_TONE_SET_REMAP_TABLE;
		public readonly IdbField DSDBM_SELCALL_TONE_SET_LOW_FREQ;
		public readonly IdbField DSDBM_SELCALL_TONE_SET_HIGH_FREQ;
		public readonly IdbField DSDBM_SELCALL_TONE_SET_BANDWIDTH;
		public readonly IdbField DSDBM_SELCALL_TONE_SET_MIXING_FREQUENCY;
		public readonly IdbField DSDBM_DERIVED_SELCALL_TONE_SET;
		public readonly IdbField DSDBM_BASED_ON_TONE_SET;
		public readonly IdbField DSDBM_DERIVED_CUSTOM_FREQUENCIES_0;
		public readonly IdbField DSDBM_DERIVED_CUSTOM_FREQUENCIES_1;
		public readonly IdbField DSDBM_DERIVED_CUSTOM_FREQUENCIES_2;
		public readonly IdbField DSDBM_DERIVED_CUSTOM_FREQUENCIES_3;
		public readonly IdbField DSDBM_DERIVED_CUSTOM_FREQUENCIES_4;
		public readonly IdbField DSDBM_DERIVED_CUSTOM_FREQUENCIES_5;
		public readonly IdbField DSDBM_DERIVED_CUSTOM_FREQUENCIES_6;
		public readonly IdbField DSDBM_DERIVED_CUSTOM_FREQUENCIES_7;
		public readonly IdbField DSDBM_DERIVED_CUSTOM_FREQUENCIES_8;
		public readonly IdbField DSDBM_DERIVED_CUSTOM_FREQUENCIES_9;
		public readonly IdbField DSDBM_DERIVED_CUSTOM_FREQUENCIES_A;
		public readonly IdbField DSDBM_DERIVED_CUSTOM_FREQUENCIES_B;
		public readonly IdbField DSDBM_DERIVED_CUSTOM_FREQUENCIES_C;
		public readonly IdbField DSDBM_DERIVED_CUSTOM_FREQUENCIES_D;
		public readonly IdbField DSDBM_DERIVED_CUSTOM_FREQUENCIES_E;
		public readonly IdbField DSDBM_DERIVED_CUSTOM_FREQUENCIES_F;
		/// <summary>
		/// Binds the table with id 48 in the given partition. Each field is looked up by its stored
		/// name, so a string here must match the schema exactly; the C# member name does not have
		/// to match it.
		/// </summary>
		public DSDBM_SELCALL_TONE_SET(IdbPartition partition) : base(48, partition) {
			DSDBM_SELCALL_TONE_SET_TYPE=GetField("SelcallToneSet"); // no extra code
			// The member is named for tone-set frequencies but binds the stored field
			// "CustomFrequencies". Renaming either side independently breaks the binding.
			DSDBM_SELCALL_TONE_SET_FREQUENCIES=GetField("CustomFrequencies"); // no extra code
			DSDBM_SELCALL_TONE_SET_REMAP_TABLE=GetField("ToneSetRemapTable"); // no extra code
			DSDBM_SELCALL_TONE_SET_LOW_FREQ=GetField("ToneSetLowFreq"); // no extra code
			DSDBM_SELCALL_TONE_SET_HIGH_FREQ=GetField("ToneSetHighFreq"); // no extra code
			DSDBM_SELCALL_TONE_SET_BANDWIDTH=GetField("ToneSetBandwidth"); // no extra code
			DSDBM_SELCALL_TONE_SET_MIXING_FREQUENCY=GetField("ToneSetMixingFrequency"); // no extra code
			// The derived set type is a separate field from the set type above. Writing one does
			// not change the other through this class.
			DSDBM_DERIVED_SELCALL_TONE_SET=GetField("DerivedSelcallToneSet"); // no extra code
			DSDBM_BASED_ON_TONE_SET=GetField("BasedOnToneSet"); // no extra code
			// The sixteen derived custom frequencies are stored as separate scalar fields with
			// suffixes 0 to F, not as one list. Code that walks them in order must follow this
			// hex-digit sequence.
			DSDBM_DERIVED_CUSTOM_FREQUENCIES_0=GetField("DerivedCustomFrequencies0"); // no extra code
			DSDBM_DERIVED_CUSTOM_FREQUENCIES_1=GetField("DerivedCustomFrequencies1"); // no extra code
			DSDBM_DERIVED_CUSTOM_FREQUENCIES_2=GetField("DerivedCustomFrequencies2"); // no extra code
			DSDBM_DERIVED_CUSTOM_FREQUENCIES_3=GetField("DerivedCustomFrequencies3"); // no extra code
			DSDBM_DERIVED_CUSTOM_FREQUENCIES_4=GetField("DerivedCustomFrequencies4"); // no extra code
			DSDBM_DERIVED_CUSTOM_FREQUENCIES_5=GetField("DerivedCustomFrequencies5"); // no extra code
			DSDBM_DERIVED_CUSTOM_FREQUENCIES_6=GetField("DerivedCustomFrequencies6"); // no extra code
			DSDBM_DERIVED_CUSTOM_FREQUENCIES_7=GetField("DerivedCustomFrequencies7"); // no extra code
			DSDBM_DERIVED_CUSTOM_FREQUENCIES_8=GetField("DerivedCustomFrequencies8"); // no extra code
			DSDBM_DERIVED_CUSTOM_FREQUENCIES_9=GetField("DerivedCustomFrequencies9"); // no extra code
			DSDBM_DERIVED_CUSTOM_FREQUENCIES_A=GetField("DerivedCustomFrequenciesA"); // no extra code
			DSDBM_DERIVED_CUSTOM_FREQUENCIES_B=GetField("DerivedCustomFrequenciesB"); // no extra code
			DSDBM_DERIVED_CUSTOM_FREQUENCIES_C=GetField("DerivedCustomFrequenciesC"); // no extra code
			DSDBM_DERIVED_CUSTOM_FREQUENCIES_D=GetField("DerivedCustomFrequenciesD"); // no extra code
			DSDBM_DERIVED_CUSTOM_FREQUENCIES_E=GetField("DerivedCustomFrequenciesE"); // no extra code
			DSDBM_DERIVED_CUSTOM_FREQUENCIES_F=GetField("DerivedCustomFrequenciesF"); // no extra code
		}
	}

	/// <summary>
	/// Each property reads or writes one record of the parent table, chosen by RecordNumber. It
	/// goes straight through the unchecked field accessors with no caching, so every get reads the
	/// current stored value.
	/// </summary>
	public class DSDBM_SELCALL_TONE_SETRow : Row<DSDBM_SELCALL_TONE_SET> {
		/// <summary>
		/// The stored integer is cast to the enum without checking it. A stored value outside the
		/// enum's defined members comes back as an undefined enum value rather than failing.
		/// </summary>
		public cpcvsl_toneset_t DSDBM_SELCALL_TONE_SET_TYPE {
			get {
				return (cpcvsl_toneset_t)Parent.DSDBM_SELCALL_TONE_SET_TYPE.get_ValueLongUnsafe(RecordNumber); // no extra code
			}
			set {
				// Written as the enum's integer value. Renumbering enum members changes what is
				// stored and how existing records read.
				Parent.DSDBM_SELCALL_TONE_SET_TYPE.set_ValueLongUnsafe(RecordNumber, (int)value); // no extra code
			}
		}
		/// <summary>
		/// The frequencies are a numeric list (VLong), not one number, so the whole list is read or
		/// replaced as a single value.
		/// </summary>
		public VLong DSDBM_SELCALL_TONE_SET_FREQUENCIES {
			get {
				return Parent.DSDBM_SELCALL_TONE_SET_FREQUENCIES.get_ValueNumListUnsafe(RecordNumber); // no extra code
			}
			set {
				Parent.DSDBM_SELCALL_TONE_SET_FREQUENCIES.set_ValueNumListUnsafe(RecordNumber, value); // no extra code
			}
		}
		public VLong DSDBM_SELCALL_TONE_SET_REMAP_TABLE {
			get {
				return Parent.DSDBM_SELCALL_TONE_SET_REMAP_TABLE.get_ValueNumListUnsafe(RecordNumber); // no extra code
			}
			set {
				Parent.DSDBM_SELCALL_TONE_SET_REMAP_TABLE.set_ValueNumListUnsafe(RecordNumber, value); // no extra code
			}
		}
		/// <summary>
		/// The low and high frequency bounds are held as numeric lists, like the frequency table,
		/// not as single integers.
		/// </summary>
		public VLong DSDBM_SELCALL_TONE_SET_LOW_FREQ {
			get {
				return Parent.DSDBM_SELCALL_TONE_SET_LOW_FREQ.get_ValueNumListUnsafe(RecordNumber); // no extra code
			}
			set {
				Parent.DSDBM_SELCALL_TONE_SET_LOW_FREQ.set_ValueNumListUnsafe(RecordNumber, value); // no extra code
			}
		}
		public VLong DSDBM_SELCALL_TONE_SET_HIGH_FREQ {
			get {
				return Parent.DSDBM_SELCALL_TONE_SET_HIGH_FREQ.get_ValueNumListUnsafe(RecordNumber); // no extra code
			}
			set {
				Parent.DSDBM_SELCALL_TONE_SET_HIGH_FREQ.set_ValueNumListUnsafe(RecordNumber, value); // no extra code
			}
		}
		/// <summary>
		/// The bandwidth uses its own enum type, distinct from the tone-set type, and is cast
		/// unchecked in both directions.
		/// </summary>
		public spsl_bandwidth_t DSDBM_SELCALL_TONE_SET_BANDWIDTH {
			get {
				return (spsl_bandwidth_t)Parent.DSDBM_SELCALL_TONE_SET_BANDWIDTH.get_ValueLongUnsafe(RecordNumber); // no extra code
			}
			set {
				Parent.DSDBM_SELCALL_TONE_SET_BANDWIDTH.set_ValueLongUnsafe(RecordNumber, (int)value); // no extra code
			}
		}
		/// <summary>
		/// The mixing frequency is a plain integer with no enum and no range check here.
		/// </summary>
		public int DSDBM_SELCALL_TONE_SET_MIXING_FREQUENCY {
			get {
				return Parent.DSDBM_SELCALL_TONE_SET_MIXING_FREQUENCY.get_ValueLongUnsafe(RecordNumber); // no extra code
			}
			set {
				Parent.DSDBM_SELCALL_TONE_SET_MIXING_FREQUENCY.set_ValueLongUnsafe(RecordNumber, value); // no extra code
			}
		}
		public cpcvsl_toneset_t DSDBM_DERIVED_SELCALL_TONE_SET {
			get {
				return (cpcvsl_toneset_t)Parent.DSDBM_DERIVED_SELCALL_TONE_SET.get_ValueLongUnsafe(RecordNumber); // no extra code
			}
			set {
				Parent.DSDBM_DERIVED_SELCALL_TONE_SET.set_ValueLongUnsafe(RecordNumber, (int)value); // no extra code
			}
		}
		/// <summary>
		/// The base set uses a different enum type from the set-type fields above. Values from one
		/// enum must not be assigned to the other without conversion.
		/// </summary>
		public pcapps_tonesetAll_t DSDBM_BASED_ON_TONE_SET {
			get {
				return (pcapps_tonesetAll_t)Parent.DSDBM_BASED_ON_TONE_SET.get_ValueLongUnsafe(RecordNumber); // no extra code
			}
			set {
				Parent.DSDBM_BASED_ON_TONE_SET.set_ValueLongUnsafe(RecordNumber, (int)value); // no extra code
			}
		}
		/// <summary>
		/// Each derived custom frequency is a plain integer stored in its own field. The accessors
		/// from 0 to F repeat this same pattern.
		/// </summary>
		public int DSDBM_DERIVED_CUSTOM_FREQUENCIES_0 {
			get {
				return Parent.DSDBM_DERIVED_CUSTOM_FREQUENCIES_0.get_ValueLongUnsafe(RecordNumber); // no extra code
			}
			set {
				Parent.DSDBM_DERIVED_CUSTOM_FREQUENCIES_0.set_ValueLongUnsafe(RecordNumber, value); // no extra code
			}
		}
		public int DSDBM_DERIVED_CUSTOM_FREQUENCIES_1 {
			get {
				return Parent.DSDBM_DERIVED_CUSTOM_FREQUENCIES_1.get_ValueLongUnsafe(RecordNumber); // no extra code
			}
			set {
				Parent.DSDBM_DERIVED_CUSTOM_FREQUENCIES_1.set_ValueLongUnsafe(RecordNumber, value); // no extra code
			}
		}
		public int DSDBM_DERIVED_CUSTOM_FREQUENCIES_2 {
			get {
				return Parent.DSDBM_DERIVED_CUSTOM_FREQUENCIES_2.get_ValueLongUnsafe(RecordNumber); // no extra code
			}
			set {
				Parent.DSDBM_DERIVED_CUSTOM_FREQUENCIES_2.set_ValueLongUnsafe(RecordNumber, value); // no extra code
			}
		}
		public int DSDBM_DERIVED_CUSTOM_FREQUENCIES_3 {
			get {
				return Parent.DSDBM_DERIVED_CUSTOM_FREQUENCIES_3.get_ValueLongUnsafe(RecordNumber); // no extra code
			}
			set {
				Parent.DSDBM_DERIVED_CUSTOM_FREQUENCIES_3.set_ValueLongUnsafe(RecordNumber, value); // no extra code
			}
		}
		public int DSDBM_DERIVED_CUSTOM_FREQUENCIES_4 {
			get {
				return Parent.DSDBM_DERIVED_CUSTOM_FREQUENCIES_4.get_ValueLongUnsafe(RecordNumber); // no extra code
			}
			set {
				Parent.DSDBM_DERIVED_CUSTOM_FREQUENCIES_4.set_ValueLongUnsafe(RecordNumber, value); // no extra code
			}
		}
		public int DSDBM_DERIVED_CUSTOM_FREQUENCIES_5 {
			get {
				return Parent.DSDBM_DERIVED_CUSTOM_FREQUENCIES_5.get_ValueLongUnsafe(RecordNumber); // no extra code
			}
			set {
				Parent.DSDBM_DERIVED_CUSTOM_FREQUENCIES_5.set_ValueLongUnsafe(RecordNumber, value); // no extra code
			}
		}
		public int DSDBM_DERIVED_CUSTOM_FREQUENCIES_6 {
			get {
				return Parent.DSDBM_DERIVED_CUSTOM_FREQUENCIES_6.get_ValueLongUnsafe(RecordNumber); // no extra code
			}
			set {
				Parent.DSDBM_DERIVED_CUSTOM_FREQUENCIES_6.set_ValueLongUnsafe(RecordNumber, value); // no extra code
			}
		}
		public int DSDBM_DERIVED_CUSTOM_FREQUENCIES_7 {
			get {
				return Parent.DSDBM_DERIVED_CUSTOM_FREQUENCIES_7.get_ValueLongUnsafe(RecordNumber); // no extra code
			}
			set {
				Parent.DSDBM_DERIVED_CUSTOM_FREQUENCIES_7.set_ValueLongUnsafe(RecordNumber, value); // no extra code
			}
		}
		public int DSDBM_DERIVED_CUSTOM_FREQUENCIES_8 {
			get {
				return Parent.DSDBM_DERIVED_CUSTOM_FREQUENCIES_8.get_ValueLongUnsafe(RecordNumber); // no extra code
			}
			set {
				Parent.DSDBM_DERIVED_CUSTOM_FREQUENCIES_8.set_ValueLongUnsafe(RecordNumber, value); // no extra code
			}
		}
		public int DSDBM_DERIVED_CUSTOM_FREQUENCIES_9 {
			get {
				return Parent.DSDBM_DERIVED_CUSTOM_FREQUENCIES_9.get_ValueLongUnsafe(RecordNumber); // no extra code
			}
			set {
				Parent.DSDBM_DERIVED_CUSTOM_FREQUENCIES_9.set_ValueLongUnsafe(RecordNumber, value); // no extra code
			}
		}
		public int DSDBM_DERIVED_CUSTOM_FREQUENCIES_A {
			get {
				return Parent.DSDBM_DERIVED_CUSTOM_FREQUENCIES_A.get_ValueLongUnsafe(RecordNumber); // no extra code
			}
			set {
				Parent.DSDBM_DERIVED_CUSTOM_FREQUENCIES_A.set_ValueLongUnsafe(RecordNumber, value); // no extra code
			}
		}
		public int DSDBM_DERIVED_CUSTOM_FREQUENCIES_B {
			get {
				return Parent.DSDBM_DERIVED_CUSTOM_FREQUENCIES_B.get_ValueLongUnsafe(RecordNumber); // no extra code
			}
			set {
				Parent.DSDBM_DERIVED_CUSTOM_FREQUENCIES_B.set_ValueLongUnsafe(RecordNumber, value); // no extra code
			}
		}
		public int DSDBM_DERIVED_CUSTOM_FREQUENCIES_C {
			get {
				return Parent.DSDBM_DERIVED_CUSTOM_FREQUENCIES_C.get_ValueLongUnsafe(RecordNumber); // no extra code
			}
			set {
				Parent.DSDBM_DERIVED_CUSTOM_FREQUENCIES_C.set_ValueLongUnsafe(RecordNumber, value); // no extra code
			}
		}
		public int DSDBM_DERIVED_CUSTOM_FREQUENCIES_D {
			get {
				return Parent.DSDBM_DERIVED_CUSTOM_FREQUENCIES_D.get_ValueLongUnsafe(RecordNumber); // no extra code
			}
			set {
				Parent.DSDBM_DERIVED_CUSTOM_FREQUENCIES_D.set_ValueLongUnsafe(RecordNumber, value); // no extra code
			}
		}
		public int DSDBM_DERIVED_CUSTOM_FREQUENCIES_E {
			get {
				return Parent.DSDBM_DERIVED_CUSTOM_FREQUENCIES_E.get_ValueLongUnsafe(RecordNumber); // no extra code
			}
			set {
				Parent.DSDBM_DERIVED_CUSTOM_FREQUENCIES_E.set_ValueLongUnsafe(RecordNumber, value); // no extra code
			}
		}
		public int DSDBM_DERIVED_CUSTOM_FREQUENCIES_F {
			get {
				return Parent.DSDBM_DERIVED_CUSTOM_FREQUENCIES_F.get_ValueLongUnsafe(RecordNumber); // no extra code
			}
			set {
				Parent.DSDBM_DERIVED_CUSTOM_FREQUENCIES_F.set_ValueLongUnsafe(RecordNumber, value); // no extra code
			}
		}
	}
}
