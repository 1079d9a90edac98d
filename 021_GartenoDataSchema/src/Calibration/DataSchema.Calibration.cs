/*
 * Typed accessors for calibration records. Each item class here takes a partition and hands its
 * item number and that partition to the DataSchemaItem base. It then resolves one IdbField per
 * column through GetField by stored name and keeps it in a readonly field. Each paired Row class
 * reaches those fields through Parent and reads or writes the value at its own RecordNumber. A row
 * keeps no values of its own, so an item must be built before its rows are used, because every
 * property dereferences a field assigned in that item's constructor.
 */
using System;

namespace Garteno.DataSchema.Calibration
{
	///<summary>Signalling</summary>
	public class DSDBM_CAL_SIGNALLINGRow : Row<DSDBM_CAL_SIGNALLING>
	{
		/// <summary>SelcallTxDeviationLevel</summary>
		public Int32 DSDBM_SELCALL_TX_DEVIATION_LEVEL
		{
			// The getter reads through the Parent field of the same name at this row's
			// RecordNumber. Two rows with the same Parent and RecordNumber therefore read the same
			// stored value.
			get { return Parent.DSDBM_SELCALL_TX_DEVIATION_LEVEL.get_ValueLongUnsafe(RecordNumber); }
			// The value goes straight to the Parent field at RecordNumber with no range check or
			// validation here, so any Int32 is passed on as given.
			set { Parent.DSDBM_SELCALL_TX_DEVIATION_LEVEL.set_ValueLongUnsafe(RecordNumber, value); }
		}
	
		/// <summary>SibtTxDeviationLevel</summary>
		public Int32 DSDBM_SIBT_TX_DEVIATION_LEVEL
		{
			// Uses the same Long accessor pattern as the Selcall level above, but through a
			// different Parent field.
			get { return Parent.DSDBM_SIBT_TX_DEVIATION_LEVEL.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_SIBT_TX_DEVIATION_LEVEL.set_ValueLongUnsafe(RecordNumber, value); }
		}
	
		/// <summary>FfskTxLevel</summary>
		public Int32 DSDBM_FFSK_TX_LEVEL
		{
			// Integer level read through the Long accessor. Unlike the deviation levels, the
			// member name carries no DEVIATION part.
			get { return Parent.DSDBM_FFSK_TX_LEVEL.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_FFSK_TX_LEVEL.set_ValueLongUnsafe(RecordNumber, value); }
		}
	
		/// <summary>FfskSyncWord</summary>
		public Int32 DSDBM_FFSK_SYNC_WORD
		{
			// This sync word is read as an Int32 through the Long accessor.
			// DSDBM_PCA_FIELD_CAL_FFSK_SYNC_WORD further down uses the String accessor, so values
			// cannot move between the two without conversion.
			get { return Parent.DSDBM_FFSK_SYNC_WORD.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_FFSK_SYNC_WORD.set_ValueLongUnsafe(RecordNumber, value); }
		}
	
		/// <summary>DtmfTxDeviationLevel</summary>
		public Int32 DSDBM_DTMF_TX_DEVIATION_LEVEL
		{
			// Same Long accessor pattern, keyed by RecordNumber, on the DTMF deviation field.
			get { return Parent.DSDBM_DTMF_TX_DEVIATION_LEVEL.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_DTMF_TX_DEVIATION_LEVEL.set_ValueLongUnsafe(RecordNumber, value); }
		}
	
		/// <summary>SubAudioDcsCalibrationLevel</summary>
		public Int32 DSDBM_SUBAUD_DCS_CALIBRATION_LEVEL
		{
			// DCS and CTCSS levels below are separate Parent fields, although both use the Long
			// accessor.
			get { return Parent.DSDBM_SUBAUD_DCS_CALIBRATION_LEVEL.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_SUBAUD_DCS_CALIBRATION_LEVEL.set_ValueLongUnsafe(RecordNumber, value); }
		}
	
		/// <summary>SubAudioCtcssCalibrationLevel</summary>
		public Int32 DSDBM_SUBAUD_CTCSS_CALIBRATION_LEVEL
		{
			// Reads the CTCSS calibration field of Parent at this record.
			get { return Parent.DSDBM_SUBAUD_CTCSS_CALIBRATION_LEVEL.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_SUBAUD_CTCSS_CALIBRATION_LEVEL.set_ValueLongUnsafe(RecordNumber, value); }
		}
	
		/// <summary> FFSK Caller ID sync-word register</summary>
		public Int32 DSDBM_FFSK_CALLER_ID_SYNC_WORD
		{
			// A second sync word kept as Int32, alongside the plain FFSK sync word above.
			get { return Parent.DSDBM_FFSK_CALLER_ID_SYNC_WORD.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_FFSK_CALLER_ID_SYNC_WORD.set_ValueLongUnsafe(RecordNumber, value); }
		}
	
		/// <summary>Selcall Tx Deviation Level</summary>
		public Int32 DSDBM_PCA_FIELD_CAL_SELCALL_TX_DEVIATION_LEVEL
		{
			// Reads DSDBM_PCA_FIELD_CAL_SELCALL_TX_DEVIATION_LEVEL, a separate Parent member from
			// DSDBM_SELCALL_TX_DEVIATION_LEVEL, though both use the Long accessor at the same
			// RecordNumber.
			get { return Parent.DSDBM_PCA_FIELD_CAL_SELCALL_TX_DEVIATION_LEVEL.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_PCA_FIELD_CAL_SELCALL_TX_DEVIATION_LEVEL.set_ValueLongUnsafe(RecordNumber, value); }
		}
	
		/// <summary>Sibt Tx Deviation Level</summary>
		public Int32 DSDBM_PCA_FIELD_CAL_SIBT_TX_DEVIATION_LEVEL
		{
			// PCA_FIELD counterpart of the SIBT level, read through its own Parent field.
			get { return Parent.DSDBM_PCA_FIELD_CAL_SIBT_TX_DEVIATION_LEVEL.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_PCA_FIELD_CAL_SIBT_TX_DEVIATION_LEVEL.set_ValueLongUnsafe(RecordNumber, value); }
		}
	
		/// <summary>FFSK Tx Level</summary>
		public Int32 DSDBM_PCA_FIELD_CAL_FFSK_TX_LEVEL
		{
			// PCA_FIELD counterpart of the FFSK level, again an Int32 through the Long accessor.
			get { return Parent.DSDBM_PCA_FIELD_CAL_FFSK_TX_LEVEL.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_PCA_FIELD_CAL_FFSK_TX_LEVEL.set_ValueLongUnsafe(RecordNumber, value); }
		}
	
		/// <summary>FFSK SyncWord</summary>
		public String DSDBM_PCA_FIELD_CAL_FFSK_SYNC_WORD
		{
			// Read through get_ValueStringUnsafe, so callers get a String rather than the Int32
			// that DSDBM_FFSK_SYNC_WORD returns.
			get { return Parent.DSDBM_PCA_FIELD_CAL_FFSK_SYNC_WORD.get_ValueStringUnsafe(RecordNumber); }
			// Writes the String as given through the String accessor. Nothing in this class parses
			// or checks its format.
			set { Parent.DSDBM_PCA_FIELD_CAL_FFSK_SYNC_WORD.set_ValueStringUnsafe(RecordNumber, value); }
		}
	
		/// <summary>Dtmf Tx Deviation Level</summary>
		public Int32 DSDBM_PCA_FIELD_CAL_DTMF_TX_DEVIATION_LEVEL
		{
			// PCA_FIELD counterpart of the DTMF level, Int32 through the Long accessor.
			get { return Parent.DSDBM_PCA_FIELD_CAL_DTMF_TX_DEVIATION_LEVEL.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_PCA_FIELD_CAL_DTMF_TX_DEVIATION_LEVEL.set_ValueLongUnsafe(RecordNumber, value); }
		}
	
		/// <summary>Subaudio DCS Calibration Level</summary>
		public Int32 DSDBM_PCA_FIELD_CAL_SUBAUD_DCS_CALIBRATION_LEVEL
		{
			// PCA_FIELD counterpart of the DCS level on a separate Parent field.
			get { return Parent.DSDBM_PCA_FIELD_CAL_SUBAUD_DCS_CALIBRATION_LEVEL.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_PCA_FIELD_CAL_SUBAUD_DCS_CALIBRATION_LEVEL.set_ValueLongUnsafe(RecordNumber, value); }
		}
	
		/// <summary>Subaudio Ctcss Calibration Level</summary>
		public Int32 DSDBM_PCA_FIELD_CAL_SUBAUD_CTCSS_CALIBRATION_LEVEL
		{
			// PCA_FIELD counterpart of the CTCSS level, the last property of this row.
			get { return Parent.DSDBM_PCA_FIELD_CAL_SUBAUD_CTCSS_CALIBRATION_LEVEL.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_PCA_FIELD_CAL_SUBAUD_CTCSS_CALIBRATION_LEVEL.set_ValueLongUnsafe(RecordNumber, value); }
		}
	}

	///<summary>Birdie</summary>
	public class DSDBM_CAL_BIRDIE : DataSchemaItem<DSDBM_CAL_BIRDIERow>
	{
		/// <summary>
		/// Set once in the constructor and readonly afterwards. Every Birdie row dereferences this
		/// same field object instead of looking it up again.
		/// </summary>
		public readonly Types.IdbField DSDBM_BIRDIE_CHANNEL_DACVALUE;
		/// <summary>
		/// Resolved from DB_NON_BIRDIE_CHANNEL_DACVALUE in the constructor below.
		/// </summary>
		public readonly Types.IdbField DSDBM_NON_BIRDIE_CHANNEL_DACVALUE;
		/// <summary>
		/// Holds a list-valued column that rows reach through the NumList accessor rather than the
		/// Long one.
		/// </summary>
		public readonly Types.IdbField DSDBM_PCA_FIELD_CALCULATEBIRDIESETTINGS;
		/// <summary>
		/// C# runs base(71, partition) before this body, so the GetField calls below run after the
		/// base has its item number and partition.
		/// </summary>
		public DSDBM_CAL_BIRDIE(Types.IdbPartition partition)
			: base(71, partition)
		{
			// The stored name has a DB_ prefix that the member lacks. This string, not the member
			// name, decides which stored field is found.
			DSDBM_BIRDIE_CHANNEL_DACVALUE = GetField("DB_BIRDIE_CHANNEL_DACVALUE");
			// The same DB_ prefix applies to the non-birdie DAC value.
			DSDBM_NON_BIRDIE_CHANNEL_DACVALUE = GetField("DB_NON_BIRDIE_CHANNEL_DACVALUE");
			// The stored name here is in mixed case and differs in form from the member name.
			DSDBM_PCA_FIELD_CALCULATEBIRDIESETTINGS = GetField("CalculateBirdieSettings");
		}
	}
	///<summary>Birdie</summary>
	public class DSDBM_CAL_BIRDIERow : Row<DSDBM_CAL_BIRDIE>
	{
		/// <summary>
		/// The Birdie row properties carry no summaries. Each name matches the Parent field it
		/// reads.
		/// </summary>
		public Int32 DSDBM_BIRDIE_CHANNEL_DACVALUE
		{
			// Returns the birdie channel DAC value at this record as an Int32.
			get { return Parent.DSDBM_BIRDIE_CHANNEL_DACVALUE.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_BIRDIE_CHANNEL_DACVALUE.set_ValueLongUnsafe(RecordNumber, value); }
		}
	
		/// <summary>
		/// Same Long accessor pattern on the non-birdie DAC field.
		/// </summary>
		public Int32 DSDBM_NON_BIRDIE_CHANNEL_DACVALUE
		{
			get { return Parent.DSDBM_NON_BIRDIE_CHANNEL_DACVALUE.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_NON_BIRDIE_CHANNEL_DACVALUE.set_ValueLongUnsafe(RecordNumber, value); }
		}
	
		/// <summary>
		/// Typed as ComVectorLib1.VLong and read through get_ValueNumListUnsafe, so this column
		/// holds a list of numbers per record rather than one Int32.
		/// </summary>
		public ComVectorLib1.VLong DSDBM_PCA_FIELD_CALCULATEBIRDIESETTINGS
		{
			get { return Parent.DSDBM_PCA_FIELD_CALCULATEBIRDIESETTINGS.get_ValueNumListUnsafe(RecordNumber); }
			// The setter passes the given VLong object to the field at this record.
			set { Parent.DSDBM_PCA_FIELD_CALCULATEBIRDIESETTINGS.set_ValueNumListUnsafe(RecordNumber, value); }
		}
	}

	///<summary>Audio</summary>
	public class DSDBM_CAL_AUDIO : DataSchemaItem<DSDBM_CAL_AUDIORow>
	{
		/// <summary>
		/// The nine readonly fields below are each assigned once in the constructor, in declaration
		/// order.
		/// </summary>
		public readonly Types.IdbField DSDBM_ANR_MINIMUM_GAIN;
		public readonly Types.IdbField DSDBM_ANR_GAIN_THRESHOLD;
		public readonly Types.IdbField DSDBM_ANR_INPUT_COEFFICIENT;
		/// <summary>
		/// The CE fields below resolve stored names that omit the CE_ prefix.
		/// </summary>
		public readonly Types.IdbField DSDBM_CE_KEXP_SHIFT;
		/// <summary>
		/// Resolves the stored name KcompShift, not a name spelled like this member, so a text
		/// search for one name will not find the other.
		/// </summary>
		public readonly Types.IdbField DSDBM_CE_KCOMP;
		public readonly Types.IdbField DSDBM_CE_EXPANDER_GAIN_CONST;
		public readonly Types.IdbField DSDBM_CE_COMPRESSOR_GAIN_CONST;
		public readonly Types.IdbField DSDBM_CE_A2_ATTACK;
		public readonly Types.IdbField DSDBM_CE_A2_DECAY;
		/// <summary>
		/// The base receives item number 73 and the partition before any GetField call in this
		/// body.
		/// </summary>
		public DSDBM_CAL_AUDIO(Types.IdbPartition partition)
			: base(73, partition)
		{
			// Stored names for the ANR fields are in mixed case, such as ANRMinimumGain.
			DSDBM_ANR_MINIMUM_GAIN = GetField("ANRMinimumGain");
			DSDBM_ANR_GAIN_THRESHOLD = GetField("ANRGainThreshold");
			DSDBM_ANR_INPUT_COEFFICIENT = GetField("ANRInputCoefficient");
			// DSDBM_CE_KEXP_SHIFT resolves KexpShift.
			DSDBM_CE_KEXP_SHIFT = GetField("KexpShift");
			DSDBM_CE_KCOMP = GetField("KcompShift");
			// Gain constants are looked up by the names ExpanderGainConst and CompressorGainConst.
			DSDBM_CE_EXPANDER_GAIN_CONST = GetField("ExpanderGainConst");
			DSDBM_CE_COMPRESSOR_GAIN_CONST = GetField("CompressorGainConst");
			// Attack and decay resolve the A2Attack and A2Decay stored names.
			DSDBM_CE_A2_ATTACK = GetField("A2Attack");
			DSDBM_CE_A2_DECAY = GetField("A2Decay");
		}
	}
	///<summary>Audio</summary>
	public class DSDBM_CAL_AUDIORow : Row<DSDBM_CAL_AUDIO>
	{
		/// <summary>
		/// The Audio row maps each of the nine Parent fields to an Int32 property through the Long
		/// accessor.
		/// </summary>
		public Int32 DSDBM_ANR_MINIMUM_GAIN
		{
			get { return Parent.DSDBM_ANR_MINIMUM_GAIN.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_ANR_MINIMUM_GAIN.set_ValueLongUnsafe(RecordNumber, value); }
		}
	
		public Int32 DSDBM_ANR_GAIN_THRESHOLD
		{
			get { return Parent.DSDBM_ANR_GAIN_THRESHOLD.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_ANR_GAIN_THRESHOLD.set_ValueLongUnsafe(RecordNumber, value); }
		}
	
		public Int32 DSDBM_ANR_INPUT_COEFFICIENT
		{
			get { return Parent.DSDBM_ANR_INPUT_COEFFICIENT.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_ANR_INPUT_COEFFICIENT.set_ValueLongUnsafe(RecordNumber, value); }
		}
	
		public Int32 DSDBM_CE_KEXP_SHIFT
		{
			get { return Parent.DSDBM_CE_KEXP_SHIFT.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_CE_KEXP_SHIFT.set_ValueLongUnsafe(RecordNumber, value); }
		}
	
		/// <summary>
		/// Reads Parent.DSDBM_CE_KCOMP, whose stored name is KcompShift.
		/// </summary>
		public Int32 DSDBM_CE_KCOMP
		{
			get { return Parent.DSDBM_CE_KCOMP.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_CE_KCOMP.set_ValueLongUnsafe(RecordNumber, value); }
		}
	
		public Int32 DSDBM_CE_EXPANDER_GAIN_CONST
		{
			get { return Parent.DSDBM_CE_EXPANDER_GAIN_CONST.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_CE_EXPANDER_GAIN_CONST.set_ValueLongUnsafe(RecordNumber, value); }
		}
	
		public Int32 DSDBM_CE_COMPRESSOR_GAIN_CONST
		{
			get { return Parent.DSDBM_CE_COMPRESSOR_GAIN_CONST.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_CE_COMPRESSOR_GAIN_CONST.set_ValueLongUnsafe(RecordNumber, value); }
		}
	
		public Int32 DSDBM_CE_A2_ATTACK
		{
			get { return Parent.DSDBM_CE_A2_ATTACK.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_CE_A2_ATTACK.set_ValueLongUnsafe(RecordNumber, value); }
		}
	
		/// <summary>
		/// The last Audio property, reading the A2Decay field at this record.
		/// </summary>
		public Int32 DSDBM_CE_A2_DECAY
		{
			get { return Parent.DSDBM_CE_A2_DECAY.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_CE_A2_DECAY.set_ValueLongUnsafe(RecordNumber, value); }
		}
	}

	/// <summary>
	/// Single-field item built with item number 1090, matching the class suffix. The items from
	/// 1090 to 1204 below follow this one-field shape.
	/// </summary>
	public class DSDBM_PCA_ITEM_1090 : DataSchemaItem<DSDBM_PCA_ITEM_1090Row>
	{
		/// <summary>
		/// Resolved by the stored name CAL_RX_FE_TUNE_CAL_FREQ_PTS in the constructor.
		/// </summary>
		public readonly Types.IdbField DSDBM_PCA_FIELD_CAL_RX_FE_TUNE_CAL_FREQ_PTS;
		/// <summary>
		/// Passes 1090 and the partition to the base, then resolves its one field.
		/// </summary>
		public DSDBM_PCA_ITEM_1090(Types.IdbPartition partition)
			: base(1090, partition)
		{
			DSDBM_PCA_FIELD_CAL_RX_FE_TUNE_CAL_FREQ_PTS = GetField("CAL_RX_FE_TUNE_CAL_FREQ_PTS");
		}
	}
	/// <summary>
	/// The row for item 1090 exposes its one field as an Int32.
	/// </summary>
	public class DSDBM_PCA_ITEM_1090Row : Row<DSDBM_PCA_ITEM_1090>
	{
		public Int32 DSDBM_PCA_FIELD_CAL_RX_FE_TUNE_CAL_FREQ_PTS
		{
			// Reads the value at RecordNumber through the Long accessor.
			get { return Parent.DSDBM_PCA_FIELD_CAL_RX_FE_TUNE_CAL_FREQ_PTS.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_PCA_FIELD_CAL_RX_FE_TUNE_CAL_FREQ_PTS.set_ValueLongUnsafe(RecordNumber, value); }
		}
	}

	/// <summary>
	/// Item 1091 has the same shape, differing only in item number and stored name.
	/// </summary>
	public class DSDBM_PCA_ITEM_1091 : DataSchemaItem<DSDBM_PCA_ITEM_1091Row>
	{
		public readonly Types.IdbField DSDBM_PCA_FIELD_CAL_RX_FE_TUNE_BPFSETTINGS;
		public DSDBM_PCA_ITEM_1091(Types.IdbPartition partition)
			: base(1091, partition)
		{
			DSDBM_PCA_FIELD_CAL_RX_FE_TUNE_BPFSETTINGS = GetField("CAL_RX_FE_TUNE_BPFSETTINGS");
		}
	}
	public class DSDBM_PCA_ITEM_1091Row : Row<DSDBM_PCA_ITEM_1091>
	{
		/// <summary>
		/// Returns the band-pass filter setting column as an Int32.
		/// </summary>
		public Int32 DSDBM_PCA_FIELD_CAL_RX_FE_TUNE_BPFSETTINGS
		{
			get { return Parent.DSDBM_PCA_FIELD_CAL_RX_FE_TUNE_BPFSETTINGS.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_PCA_FIELD_CAL_RX_FE_TUNE_BPFSETTINGS.set_ValueLongUnsafe(RecordNumber, value); }
		}
	}

	/// <summary>
	/// Item 1092 holds the RSSI calibration frequency column.
	/// </summary>
	public class DSDBM_PCA_ITEM_1092 : DataSchemaItem<DSDBM_PCA_ITEM_1092Row>
	{
		public readonly Types.IdbField DSDBM_PCA_FIELD_CAL_RSSI_CAL_FREQUENCY_PTS;
		public DSDBM_PCA_ITEM_1092(Types.IdbPartition partition)
			: base(1092, partition)
		{
			DSDBM_PCA_FIELD_CAL_RSSI_CAL_FREQUENCY_PTS = GetField("CAL_RSSI_CAL_FREQUENCY_PTS");
		}
	}
	public class DSDBM_PCA_ITEM_1092Row : Row<DSDBM_PCA_ITEM_1092>
	{
		/// <summary>
		/// Int32 through the Long accessor, like item 1090.
		/// </summary>
		public Int32 DSDBM_PCA_FIELD_CAL_RSSI_CAL_FREQUENCY_PTS
		{
			get { return Parent.DSDBM_PCA_FIELD_CAL_RSSI_CAL_FREQUENCY_PTS.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_PCA_FIELD_CAL_RSSI_CAL_FREQUENCY_PTS.set_ValueLongUnsafe(RecordNumber, value); }
		}
	}

	/// <summary>
	/// Item 1093, whose row uses the String accessor rather than Long.
	/// </summary>
	public class DSDBM_PCA_ITEM_1093 : DataSchemaItem<DSDBM_PCA_ITEM_1093Row>
	{
		public readonly Types.IdbField DSDBM_PCA_FIELD_CAL_RSSI_DELTA_GAIN_VALUES;
		public DSDBM_PCA_ITEM_1093(Types.IdbPartition partition)
			: base(1093, partition)
		{
			DSDBM_PCA_FIELD_CAL_RSSI_DELTA_GAIN_VALUES = GetField("CAL_RSSI_DELTA_GAIN_VALUES");
		}
	}
	public class DSDBM_PCA_ITEM_1093Row : Row<DSDBM_PCA_ITEM_1093>
	{
		/// <summary>
		/// Delta gain values come back as a single String per record. Nothing here splits or parses
		/// it.
		/// </summary>
		public String DSDBM_PCA_FIELD_CAL_RSSI_DELTA_GAIN_VALUES
		{
			get { return Parent.DSDBM_PCA_FIELD_CAL_RSSI_DELTA_GAIN_VALUES.get_ValueStringUnsafe(RecordNumber); }
			set { Parent.DSDBM_PCA_FIELD_CAL_RSSI_DELTA_GAIN_VALUES.set_ValueStringUnsafe(RecordNumber, value); }
		}
	}

	/// <summary>
	/// Item 1094 mirrors item 1093 for the AGC delta gain column.
	/// </summary>
	public class DSDBM_PCA_ITEM_1094 : DataSchemaItem<DSDBM_PCA_ITEM_1094Row>
	{
		public readonly Types.IdbField DSDBM_PCA_FIELD_CAL_AGC_DELTA_GAIN_VALUES;
		public DSDBM_PCA_ITEM_1094(Types.IdbPartition partition)
			: base(1094, partition)
		{
			DSDBM_PCA_FIELD_CAL_AGC_DELTA_GAIN_VALUES = GetField("CAL_AGC_DELTA_GAIN_VALUES");
		}
	}
	public class DSDBM_PCA_ITEM_1094Row : Row<DSDBM_PCA_ITEM_1094>
	{
		/// <summary>
		/// String accessor, so callers get the raw stored text for the AGC delta gain values.
		/// </summary>
		public String DSDBM_PCA_FIELD_CAL_AGC_DELTA_GAIN_VALUES
		{
			get { return Parent.DSDBM_PCA_FIELD_CAL_AGC_DELTA_GAIN_VALUES.get_ValueStringUnsafe(RecordNumber); }
			set { Parent.DSDBM_PCA_FIELD_CAL_AGC_DELTA_GAIN_VALUES.set_ValueStringUnsafe(RecordNumber, value); }
		}
	}

	/// <summary>
	/// Item 1095 returns to an Int32 column.
	/// </summary>
	public class DSDBM_PCA_ITEM_1095 : DataSchemaItem<DSDBM_PCA_ITEM_1095Row>
	{
		public readonly Types.IdbField DSDBM_PCA_FIELD_CAL_MUTE_NOISE_READINGS;
		public DSDBM_PCA_ITEM_1095(Types.IdbPartition partition)
			: base(1095, partition)
		{
			DSDBM_PCA_FIELD_CAL_MUTE_NOISE_READINGS = GetField("CAL_MUTE_NOISE_READINGS");
		}
	}
	public class DSDBM_PCA_ITEM_1095Row : Row<DSDBM_PCA_ITEM_1095>
	{
		/// <summary>
		/// Mute noise readings are read as one Int32 at this record.
		/// </summary>
		public Int32 DSDBM_PCA_FIELD_CAL_MUTE_NOISE_READINGS
		{
			get { return Parent.DSDBM_PCA_FIELD_CAL_MUTE_NOISE_READINGS.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_PCA_FIELD_CAL_MUTE_NOISE_READINGS.set_ValueLongUnsafe(RecordNumber, value); }
		}
	}

	/// <summary>
	/// Item 1096 holds the AGC voltage calibration column.
	/// </summary>
	public class DSDBM_PCA_ITEM_1096 : DataSchemaItem<DSDBM_PCA_ITEM_1096Row>
	{
		public readonly Types.IdbField DSDBM_PCA_FIELD_CAL_AGC_VOLTAGE_CAL_PTS;
		public DSDBM_PCA_ITEM_1096(Types.IdbPartition partition)
			: base(1096, partition)
		{
			DSDBM_PCA_FIELD_CAL_AGC_VOLTAGE_CAL_PTS = GetField("CAL_AGC_VOLTAGE_CAL_PTS");
		}
	}
	public class DSDBM_PCA_ITEM_1096Row : Row<DSDBM_PCA_ITEM_1096>
	{
		/// <summary>
		/// Int32 through the Long accessor at this record.
		/// </summary>
		public Int32 DSDBM_PCA_FIELD_CAL_AGC_VOLTAGE_CAL_PTS
		{
			get { return Parent.DSDBM_PCA_FIELD_CAL_AGC_VOLTAGE_CAL_PTS.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_PCA_FIELD_CAL_AGC_VOLTAGE_CAL_PTS.set_ValueLongUnsafe(RecordNumber, value); }
		}
	}

	/// <summary>Squelch Hysteresis Calibration Values for Narrow Band</summary>
	public class DSDBM_PCA_ITEM_1097 : DataSchemaItem<DSDBM_PCA_ITEM_1097Row>
	{
		/// <summary>
		/// The member and stored name share the HISTERESIS spelling. GetField receives exactly this
		/// string.
		/// </summary>
		public readonly Types.IdbField DSDBM_PCA_FIELD_CAL_SQUELCH_HISTERESIS_NARROW_BAND;
		/// <summary>
		/// Items 1097, 1098 and 1099 differ only in item number and in the narrow, medium or wide
		/// band stored name.
		/// </summary>
		public DSDBM_PCA_ITEM_1097(Types.IdbPartition partition)
			: base(1097, partition)
		{
			DSDBM_PCA_FIELD_CAL_SQUELCH_HISTERESIS_NARROW_BAND = GetField("CAL_SQUELCH_HISTERESIS_NARROW_BAND");
		}
	}
	/// <summary>Squelch Hysteresis Calibration Values for Narrow Band</summary>
	public class DSDBM_PCA_ITEM_1097Row : Row<DSDBM_PCA_ITEM_1097>
	{
		/// <summary>
		/// Narrow band hysteresis value as an Int32.
		/// </summary>
		public Int32 DSDBM_PCA_FIELD_CAL_SQUELCH_HISTERESIS_NARROW_BAND
		{
			get { return Parent.DSDBM_PCA_FIELD_CAL_SQUELCH_HISTERESIS_NARROW_BAND.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_PCA_FIELD_CAL_SQUELCH_HISTERESIS_NARROW_BAND.set_ValueLongUnsafe(RecordNumber, value); }
		}
	}

	/// <summary>Squelch Hysteresis Calibration Values for Medium Band</summary>
	public class DSDBM_PCA_ITEM_1098 : DataSchemaItem<DSDBM_PCA_ITEM_1098Row>
	{
		public readonly Types.IdbField DSDBM_PCA_FIELD_CAL_SQUELCH_HISTERESIS_MEDIUM_BAND;
		public DSDBM_PCA_ITEM_1098(Types.IdbPartition partition)
			: base(1098, partition)
		{
			DSDBM_PCA_FIELD_CAL_SQUELCH_HISTERESIS_MEDIUM_BAND = GetField("CAL_SQUELCH_HISTERESIS_MEDIUM_BAND");
		}
	}
	/// <summary>Squelch Hysteresis Calibration Values for Medium Band</summary>
	public class DSDBM_PCA_ITEM_1098Row : Row<DSDBM_PCA_ITEM_1098>
	{
		/// <summary>
		/// Medium band hysteresis value, read like the narrow band one.
		/// </summary>
		public Int32 DSDBM_PCA_FIELD_CAL_SQUELCH_HISTERESIS_MEDIUM_BAND
		{
			get { return Parent.DSDBM_PCA_FIELD_CAL_SQUELCH_HISTERESIS_MEDIUM_BAND.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_PCA_FIELD_CAL_SQUELCH_HISTERESIS_MEDIUM_BAND.set_ValueLongUnsafe(RecordNumber, value); }
		}
	}

	/// <summary>Squelch Hysteresis Calibration Values for Wide Band</summary>
	public class DSDBM_PCA_ITEM_1099 : DataSchemaItem<DSDBM_PCA_ITEM_1099Row>
	{
		public readonly Types.IdbField DSDBM_PCA_FIELD_CAL_SQUELCH_HISTERESIS_WIDE_BAND;
		public DSDBM_PCA_ITEM_1099(Types.IdbPartition partition)
			: base(1099, partition)
		{
			DSDBM_PCA_FIELD_CAL_SQUELCH_HISTERESIS_WIDE_BAND = GetField("CAL_SQUELCH_HISTERESIS_WIDE_BAND");
		}
	}
	/// <summary>Squelch Hysteresis Calibration Values for Wide Band</summary>
	public class DSDBM_PCA_ITEM_1099Row : Row<DSDBM_PCA_ITEM_1099>
	{
		/// <summary>
		/// Wide band hysteresis value, the last of the three.
		/// </summary>
		public Int32 DSDBM_PCA_FIELD_CAL_SQUELCH_HISTERESIS_WIDE_BAND
		{
			get { return Parent.DSDBM_PCA_FIELD_CAL_SQUELCH_HISTERESIS_WIDE_BAND.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_PCA_FIELD_CAL_SQUELCH_HISTERESIS_WIDE_BAND.set_ValueLongUnsafe(RecordNumber, value); }
		}
	}

	/// <summary>
	/// Item 1200 starts a run of items whose single column is read as a String.
	/// </summary>
	public class DSDBM_PCA_ITEM_1200 : DataSchemaItem<DSDBM_PCA_ITEM_1200Row>
	{
		public readonly Types.IdbField DSDBM_PCA_FIELD_TCXO_INSTRUCTIONS;
		public DSDBM_PCA_ITEM_1200(Types.IdbPartition partition)
			: base(1200, partition)
		{
			DSDBM_PCA_FIELD_TCXO_INSTRUCTIONS = GetField("TCXO_INSTRUCTIONS");
		}
	}
	public class DSDBM_PCA_ITEM_1200Row : Row<DSDBM_PCA_ITEM_1200>
	{
		/// <summary>
		/// TCXO instructions come back as a String through the String accessor.
		/// </summary>
		public String DSDBM_PCA_FIELD_TCXO_INSTRUCTIONS
		{
			get { return Parent.DSDBM_PCA_FIELD_TCXO_INSTRUCTIONS.get_ValueStringUnsafe(RecordNumber); }
			set { Parent.DSDBM_PCA_FIELD_TCXO_INSTRUCTIONS.set_ValueStringUnsafe(RecordNumber, value); }
		}
	}

	public class DSDBM_PCA_ITEM_1201 : DataSchemaItem<DSDBM_PCA_ITEM_1201Row>
	{
		/// <summary>
		/// Resolved by the stored name MOVESENSE_INSTRUCTIONS.
		/// </summary>
		public readonly Types.IdbField DSDBM_PCA_FIELD_MOVESENSE_INSTRUCTIONS;
		public DSDBM_PCA_ITEM_1201(Types.IdbPartition partition)
			: base(1201, partition)
		{
			DSDBM_PCA_FIELD_MOVESENSE_INSTRUCTIONS = GetField("MOVESENSE_INSTRUCTIONS");
		}
	}
	public class DSDBM_PCA_ITEM_1201Row : Row<DSDBM_PCA_ITEM_1201>
	{
		/// <summary>
		/// Returns the stored text for this record as given.
		/// </summary>
		public String DSDBM_PCA_FIELD_MOVESENSE_INSTRUCTIONS
		{
			get { return Parent.DSDBM_PCA_FIELD_MOVESENSE_INSTRUCTIONS.get_ValueStringUnsafe(RecordNumber); }
			set { Parent.DSDBM_PCA_FIELD_MOVESENSE_INSTRUCTIONS.set_ValueStringUnsafe(RecordNumber, value); }
		}
	}

	public class DSDBM_PCA_ITEM_1202 : DataSchemaItem<DSDBM_PCA_ITEM_1202Row>
	{
		/// <summary>
		/// Item 1202 holds the receiver instructions column.
		/// </summary>
		public readonly Types.IdbField DSDBM_PCA_FIELD_RECEIVER_INSTRUCTIONS;
		public DSDBM_PCA_ITEM_1202(Types.IdbPartition partition)
			: base(1202, partition)
		{
			DSDBM_PCA_FIELD_RECEIVER_INSTRUCTIONS = GetField("RECEIVER_INSTRUCTIONS");
		}
	}
	public class DSDBM_PCA_ITEM_1202Row : Row<DSDBM_PCA_ITEM_1202>
	{
		/// <summary>
		/// String accessor at RecordNumber, like items 1200 and 1201.
		/// </summary>
		public String DSDBM_PCA_FIELD_RECEIVER_INSTRUCTIONS
		{
			get { return Parent.DSDBM_PCA_FIELD_RECEIVER_INSTRUCTIONS.get_ValueStringUnsafe(RecordNumber); }
			set { Parent.DSDBM_PCA_FIELD_RECEIVER_INSTRUCTIONS.set_ValueStringUnsafe(RecordNumber, value); }
		}
	}

	/// <summary>Final Bias 1 Settings</summary>
	public class DSDBM_PCA_ITEM_1203 : DataSchemaItem<DSDBM_PCA_ITEM_1203Row>
	{
		/// <summary>
		/// Items 1203 and 1204 are the same apart from the digit in the stored name.
		/// </summary>
		public readonly Types.IdbField DSDBM_PCA_FIELD_FINALBIAS1_INSTRUCTIONS;
		public DSDBM_PCA_ITEM_1203(Types.IdbPartition partition)
			: base(1203, partition)
		{
			DSDBM_PCA_FIELD_FINALBIAS1_INSTRUCTIONS = GetField("FINALBIAS1_INSTRUCTIONS");
		}
	}
	/// <summary>Final Bias 1 Settings</summary>
	public class DSDBM_PCA_ITEM_1203Row : Row<DSDBM_PCA_ITEM_1203>
	{
		/// <summary>
		/// Returns the Final Bias 1 instruction text for this record.
		/// </summary>
		public String DSDBM_PCA_FIELD_FINALBIAS1_INSTRUCTIONS
		{
			get { return Parent.DSDBM_PCA_FIELD_FINALBIAS1_INSTRUCTIONS.get_ValueStringUnsafe(RecordNumber); }
			set { Parent.DSDBM_PCA_FIELD_FINALBIAS1_INSTRUCTIONS.set_ValueStringUnsafe(RecordNumber, value); }
		}
	}

	/// <summary>Final Bias 2 Settings</summary>
	public class DSDBM_PCA_ITEM_1204 : DataSchemaItem<DSDBM_PCA_ITEM_1204Row>
	{
		/// <summary>
		/// Resolved by FINALBIAS2_INSTRUCTIONS, the last field in these items.
		/// </summary>
		public readonly Types.IdbField DSDBM_PCA_FIELD_FINALBIAS2_INSTRUCTIONS;
		public DSDBM_PCA_ITEM_1204(Types.IdbPartition partition)
			: base(1204, partition)
		{
			DSDBM_PCA_FIELD_FINALBIAS2_INSTRUCTIONS = GetField("FINALBIAS2_INSTRUCTIONS");
		}
	}
	/// <summary>Final Bias 2 Settings</summary>
	public class DSDBM_PCA_ITEM_1204Row : Row<DSDBM_PCA_ITEM_1204>
	{
		/// <summary>
		/// Returns the Final Bias 2 instruction text for this record.
		/// </summary>
		public String DSDBM_PCA_FIELD_FINALBIAS2_INSTRUCTIONS
		{
			get { return Parent.DSDBM_PCA_FIELD_FINALBIAS2_INSTRUCTIONS.get_ValueStringUnsafe(RecordNumber); }
			// Writes the String to the Parent field at this record. No check is made on it here.
			set { Parent.DSDBM_PCA_FIELD_FINALBIAS2_INSTRUCTIONS.set_ValueStringUnsafe(RecordNumber, value); }
		}
	}
}
