using System;
using Garteno.DataSchema;
using Types;

namespace Garteno.DataSchema.Torso
{
	/// <summary>
	/// DataSchemaItem for the torso table DSDBM_SINGLE_IN_BAND_TONE, which has 14 fields:
	/// <para>DSDBM_SIBT_TYPE:cpcasi_singleInBandToneSignallingType_t</para>
	/// <para>DSDBM_SIBT_FREQUENCY:int (-2147483648 to 2147483647)</para>
	/// <para>DSDBM_SIBT_LOWER_BOUND:int (-2147483648 to 2147483647)</para>
	/// <para>DSDBM_SIBT_UPPER_BOUND:int (-2147483648 to 2147483647)</para>
	/// <para>DSDBM_SIBT_MIXING_FREQUENCY:int (-2147483648 to 2147483647)</para>
	/// <para>DSDBM_SIBT_BANDWIDTH:spsl_bandwidth_t</para>
	/// <para>DSDBM_SIBT_ENCODE_DURATION:int (-2147483648 to 2147483647)</para>
	/// <para>DSDBM_SIBT_LEAD_IN_DELAY:int (-2147483648 to 2147483647)</para>
	/// <para>DSDBM_SIBT_LEAD_OUT_DELAY:int (-2147483648 to 2147483647)</para>
	/// <para>DSDBM_SIBT_MINIMUM_DECODE_DURATION:int (-2147483648 to 2147483647)</para>
	/// <para>DSDBM_SIBT_NETWORK_ID:int (-2147483648 to 2147483647)</para>
	/// <para>DSDBM_SIBT_ENABLED:dsdbm_enable_t</para>
	/// <para>DSDBM_SIBT_TONE_POSITION:cpcasi_singleInBandToneSignallingType_t</para>
	/// <para>DSDBM_SIBT_FREQUENCY_UI:int (-2147483648 to 2147483647)</para>
	/// </summary>
	public class DSDBM_SINGLE_IN_BAND_TONE : DataSchemaItem<DSDBM_SINGLE_IN_BAND_TONERow>
	{
		/// <summary>IDBPartition.CreateField("SIBTRawEnabled")</summary>
		public readonly IdbField DSDBM_SIBT_TYPE;
		/// <summary>IDBPartition.CreateField("DSDBM_SIBT_FREQUENCY")</summary>
		public readonly IdbField DSDBM_SIBT_FREQUENCY;
		/// <summary>IDBPartition.CreateField("SIBTLowerBound")</summary>
		public readonly IdbField DSDBM_SIBT_LOWER_BOUND;
		/// <summary>IDBPartition.CreateField("SIBTUpperBound")</summary>
		public readonly IdbField DSDBM_SIBT_UPPER_BOUND;
		/// <summary>IDBPartition.CreateField("SIBTMixingFrequency")</summary>
		public readonly IdbField DSDBM_SIBT_MIXING_FREQUENCY;
		/// <summary>IDBPartition.CreateField("SIBTToneBandwidth")</summary>
		public readonly IdbField DSDBM_SIBT_BANDWIDTH;
		/// <summary>IDBPartition.CreateField("SIBTToneEncodeDuration")</summary>
		public readonly IdbField DSDBM_SIBT_ENCODE_DURATION;
		/// <summary>IDBPartition.CreateField("SIBTToneLeadInDelay")</summary>
		public readonly IdbField DSDBM_SIBT_LEAD_IN_DELAY;
		/// <summary>IDBPartition.CreateField("SIBTToneLeadOutDelay")</summary>
		public readonly IdbField DSDBM_SIBT_LEAD_OUT_DELAY;
		/// <summary>IDBPartition.CreateField("SIBTMinimumDecodeDuration")</summary>
		public readonly IdbField DSDBM_SIBT_MINIMUM_DECODE_DURATION;
		/// <summary>IDBPartition.CreateField("SIBTNetworkID")</summary>
		public readonly IdbField DSDBM_SIBT_NETWORK_ID;
		/// <summary>IDBPartition.CreateField("SIBTEnabled")</summary>
		public readonly IdbField DSDBM_SIBT_ENABLED;
		/// <summary>IDBPartition.CreateField("SIBTTonePosition")</summary>
		public readonly IdbField DSDBM_SIBT_TONE_POSITION;
		/// <summary>IDBPartition.CreateField("SIBTFrequency")</summary>
		public readonly IdbField DSDBM_SIBT_FREQUENCY_UI;
		/// <summary>Constructor.</summary>
		public DSDBM_SINGLE_IN_BAND_TONE(IdbPartition partition)
                	: base (75, partition)
		{
		   // DSDBM_SIBT_TYPE is bound to the field named SIBTRawEnabled, not to a name built from
		   // the property, so renaming either side breaks the mapping without a compile error.
		   DSDBM_SIBT_TYPE = GetField(""+preamble+"SIBTRawEnabled"+postamble);
		   // Only DSDBM_SIBT_FREQUENCY uses its own property name as the field name; the
		   // user-facing frequency below comes from the differently named field SIBTFrequency, so
		   // the two must not be confused.
		   DSDBM_SIBT_FREQUENCY = GetField(""+preamble+"DSDBM_SIBT_FREQUENCY"+postamble);
		   // LOWER_BOUND and UPPER_BOUND are stored independently, and nothing here checks that
		   // the lower value is not above the upper.
		   DSDBM_SIBT_LOWER_BOUND = GetField(""+preamble+"SIBTLowerBound"+postamble);
		   DSDBM_SIBT_UPPER_BOUND = GetField(""+preamble+"SIBTUpperBound"+postamble);
		   DSDBM_SIBT_MIXING_FREQUENCY = GetField(""+preamble+"SIBTMixingFrequency"+postamble);
		   // Bandwidth is an enum stored as an integer, so reordering spsl_bandwidth_t members
		   // changes the meaning of records already saved.
		   DSDBM_SIBT_BANDWIDTH = GetField(""+preamble+"SIBTToneBandwidth"+postamble);
		   // The duration and delay fields are bare integers; the shown code sets no unit and no
		   // lower limit, so zero and negative values pass straight through.
		   DSDBM_SIBT_ENCODE_DURATION = GetField(""+preamble+"SIBTToneEncodeDuration"+postamble);
		   DSDBM_SIBT_LEAD_IN_DELAY = GetField(""+preamble+"SIBTToneLeadInDelay"+postamble);
		   DSDBM_SIBT_LEAD_OUT_DELAY = GetField(""+preamble+"SIBTToneLeadOutDelay"+postamble);
		   DSDBM_SIBT_MINIMUM_DECODE_DURATION = GetField(""+preamble+"SIBTMinimumDecodeDuration"+postamble);
		   DSDBM_SIBT_NETWORK_ID = GetField(""+preamble+"SIBTNetworkID"+postamble);
		   // Enable state is kept in its own field, separate from the SIBTRawEnabled field that
		   // feeds DSDBM_SIBT_TYPE.
		   DSDBM_SIBT_ENABLED = GetField(""+preamble+"SIBTEnabled"+postamble);
		   // Tone position shares the enum type cpcasi_singleInBandToneSignallingType_t with
		   // DSDBM_SIBT_TYPE but is stored in its own field, so the two can hold different values.
		   DSDBM_SIBT_TONE_POSITION = GetField(""+preamble+"SIBTTonePosition"+postamble);
		   // This handle reads the field named SIBTFrequency, while DSDBM_SIBT_FREQUENCY reads a
		   // differently named field; a write to one never changes the other.
		   DSDBM_SIBT_FREQUENCY_UI = GetField(""+preamble+"SIBTFrequency"+postamble);
		}
	}

	/// <summary>
	/// A handle on a record with 14 fields.
	/// <seealso cref="DSDBM_SINGLE_IN_BAND_TONE"/>
	/// <para>"DSDBM_SIBT_TYPE" : cpcasi_singleInBandToneSignallingType_t</para>
	/// <para>"DSDBM_SIBT_FREQUENCY" : int (-2147483648 to 2147483647)</para>
	/// <para>"DSDBM_SIBT_LOWER_BOUND" : int (-2147483648 to 2147483647)</para>
	/// <para>"DSDBM_SIBT_UPPER_BOUND" : int (-2147483648 to 2147483647)</para>
	/// <para>"DSDBM_SIBT_MIXING_FREQUENCY" : int (-2147483648 to 2147483647)</para>
	/// <para>"DSDBM_SIBT_BANDWIDTH" : spsl_bandwidth_t</para>
	/// <para>"DSDBM_SIBT_ENCODE_DURATION" : int (-2147483648 to 2147483647)</para>
	/// <para>"DSDBM_SIBT_LEAD_IN_DELAY" : int (-2147483648 to 2147483647)</para>
	/// <para>"DSDBM_SIBT_LEAD_OUT_DELAY" : int (-2147483648 to 2147483647)</para>
	/// <para>"DSDBM_SIBT_MINIMUM_DECODE_DURATION" : int (-2147483648 to 2147483647)</para>
	/// <para>"DSDBM_SIBT_NETWORK_ID" : int (-2147483648 to 2147483647)</para>
	/// <para>"DSDBM_SIBT_ENABLED" : dsdbm_enable_t</para>
	/// <para>"DSDBM_SIBT_TONE_POSITION" : cpcasi_singleInBandToneSignallingType_t</para>
	/// <para>"DSDBM_SIBT_FREQUENCY_UI" : int (-2147483648 to 2147483647)</para>
	/// </summary>
	public class DSDBM_SINGLE_IN_BAND_TONERow : Row<DSDBM_SINGLE_IN_BAND_TONE>
	{
		/// <summary>Ensure unsafe access is set. Type: cpcasi_singleInBandToneSignallingType_t</summary>
		public cpcasi_singleInBandToneSignallingType_t DSDBM_SIBT_TYPE
		{
			// The stored integer is cast to cpcasi_singleInBandToneSignallingType_t with no check,
			// so out-of-range numbers come back as unnamed enum values.
			get { return (cpcasi_singleInBandToneSignallingType_t)Parent.DSDBM_SIBT_TYPE.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_SIBT_TYPE.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		
		/// <summary>Ensure unsafe access is set. Type: int (-2147483648 to 2147483647)</summary>
		public int DSDBM_SIBT_FREQUENCY
		{
			get { return Parent.DSDBM_SIBT_FREQUENCY.get_ValueLongUnsafe(RecordNumber); }
			// The frequency is returned as stored, with no clamping to LOWER_BOUND or UPPER_BOUND.
			set { Parent.DSDBM_SIBT_FREQUENCY.set_ValueLongUnsafe(RecordNumber, value); }
		}
		
		/// <summary>Ensure unsafe access is set. Type: int (-2147483648 to 2147483647)</summary>
		public int DSDBM_SIBT_LOWER_BOUND
		{
			get { return Parent.DSDBM_SIBT_LOWER_BOUND.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_SIBT_LOWER_BOUND.set_ValueLongUnsafe(RecordNumber, value); }
		}
		
		/// <summary>Ensure unsafe access is set. Type: int (-2147483648 to 2147483647)</summary>
		public int DSDBM_SIBT_UPPER_BOUND
		{
			get { return Parent.DSDBM_SIBT_UPPER_BOUND.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_SIBT_UPPER_BOUND.set_ValueLongUnsafe(RecordNumber, value); }
		}
		
		/// <summary>Ensure unsafe access is set. Type: int (-2147483648 to 2147483647)</summary>
		public int DSDBM_SIBT_MIXING_FREQUENCY
		{
			get { return Parent.DSDBM_SIBT_MIXING_FREQUENCY.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_SIBT_MIXING_FREQUENCY.set_ValueLongUnsafe(RecordNumber, value); }
		}
		
		/// <summary>Ensure unsafe access is set. Type: spsl_bandwidth_t</summary>
		public spsl_bandwidth_t DSDBM_SIBT_BANDWIDTH
		{
			// Any integer read from storage is accepted as spsl_bandwidth_t, and the setter writes
			// the enum's underlying number.
			get { return (spsl_bandwidth_t)Parent.DSDBM_SIBT_BANDWIDTH.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_SIBT_BANDWIDTH.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		
		/// <summary>Ensure unsafe access is set. Type: int (-2147483648 to 2147483647)</summary>
		public int DSDBM_SIBT_ENCODE_DURATION
		{
			get { return Parent.DSDBM_SIBT_ENCODE_DURATION.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_SIBT_ENCODE_DURATION.set_ValueLongUnsafe(RecordNumber, value); }
		}
		
		/// <summary>Ensure unsafe access is set. Type: int (-2147483648 to 2147483647)</summary>
		public int DSDBM_SIBT_LEAD_IN_DELAY
		{
			get { return Parent.DSDBM_SIBT_LEAD_IN_DELAY.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_SIBT_LEAD_IN_DELAY.set_ValueLongUnsafe(RecordNumber, value); }
		}
		
		/// <summary>Ensure unsafe access is set. Type: int (-2147483648 to 2147483647)</summary>
		public int DSDBM_SIBT_LEAD_OUT_DELAY
		{
			get { return Parent.DSDBM_SIBT_LEAD_OUT_DELAY.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_SIBT_LEAD_OUT_DELAY.set_ValueLongUnsafe(RecordNumber, value); }
		}
		
		/// <summary>Ensure unsafe access is set. Type: int (-2147483648 to 2147483647)</summary>
		public int DSDBM_SIBT_MINIMUM_DECODE_DURATION
		{
			get { return Parent.DSDBM_SIBT_MINIMUM_DECODE_DURATION.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_SIBT_MINIMUM_DECODE_DURATION.set_ValueLongUnsafe(RecordNumber, value); }
		}
		
		/// <summary>Ensure unsafe access is set. Type: int (-2147483648 to 2147483647)</summary>
		public int DSDBM_SIBT_NETWORK_ID
		{
			get { return Parent.DSDBM_SIBT_NETWORK_ID.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_SIBT_NETWORK_ID.set_ValueLongUnsafe(RecordNumber, value); }
		}
		
		/// <summary>Ensure unsafe access is set. Type: dsdbm_enable_t</summary>
		public dsdbm_enable_t DSDBM_SIBT_ENABLED
		{
			// dsdbm_enable_t is stored as its integer value, so an unknown number reads back as an
			// undefined enum value rather than failing.
			get { return (dsdbm_enable_t)Parent.DSDBM_SIBT_ENABLED.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_SIBT_ENABLED.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		
		/// <summary>Ensure unsafe access is set. Type: cpcasi_singleInBandToneSignallingType_t</summary>
		public cpcasi_singleInBandToneSignallingType_t DSDBM_SIBT_TONE_POSITION
		{
			// Tone position uses the same enum type as DSDBM_SIBT_TYPE, but it is read from a
			// separate field.
			get { return (cpcasi_singleInBandToneSignallingType_t)Parent.DSDBM_SIBT_TONE_POSITION.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_SIBT_TONE_POSITION.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
		
		/// <summary>Ensure unsafe access is set. Type: int (-2147483648 to 2147483647)</summary>
		public int DSDBM_SIBT_FREQUENCY_UI
		{
			// The getter reads the SIBTFrequency field, not the field behind DSDBM_SIBT_FREQUENCY.
			get { return Parent.DSDBM_SIBT_FREQUENCY_UI.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_SIBT_FREQUENCY_UI.set_ValueLongUnsafe(RecordNumber, value); }
		}
		
		
		/// <summary>
		/// Completely useless constructor to avoid: "Type 'Garteno.DataSchema.Torso.DSDBM_SINGLE_IN_BAND_TONERow' already defines a member called '.ctor' with the same parameter types"
		/// </summary>
		public DSDBM_SINGLE_IN_BAND_TONERow()
		{
		}
	}
}
