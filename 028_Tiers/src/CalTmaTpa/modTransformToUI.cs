/*
 * Fills UI-side values for one field from stored data, choosing the action by the field's
 * MappingID and passing fixed item IDs, field names and suffix lists to modCal helpers, plus one
 * modvalCalRawData call. It follows modTransformFromUI case by case, with some differences: the
 * suffix-list helper takes an extra bool, cases 811, 831 and 889 use their own helpers, and more
 * IDs are accepted with no action. Listed IDs return true and all others return false.
 */
using Garteno.DataSchema.Calibration;
using Types;

namespace Tiers.CalTmaTpa
{
	internal static class modTransformToUI
	{
		/// <summary>
		/// Here tier is an ICalTier rather than an Itier; it is passed on for cases 831, 832 and
		/// 889.
		/// </summary>
		public static bool TransformToUI(ICalTier tier, Iprovider provider, IdbField field, int recordNumber)
		{
			var mappingId = field.MappingID;
			// Only cases 860 and 861 read this dotted key.
			var uiid = field.ItemID + "." + field.FieldName;

			switch (mappingId)
			{
				case 800:
					// Records from 5 upward skip the call but still return true.
					if (recordNumber < 5)
					{
						modCal.GetCalibrationVirtualsFromRawField(provider, recordNumber, false, dsdbm_items.ChannelSpacing, "DB_TX_POWER_CONTROL_VS_FREQUENCY", dsdbm_items.CAL_TX_POWER_CONTROL_VS_FREQUENCY, "DB_TX_POWER_CONTROL_VS_FREQUENCY_", new[] { "0", "1", "2", "3", "4" });
					}
					break;
				// The bool argument is false for cases 800 to 804 and true for cases 807 to 815
				// and 837; the write direction in modTransformFromUI passes no such flag.
				case 801: modCal.GetCalibrationVirtualsFromRawField(provider, recordNumber, false, dsdbm_items.Calibration_Reception, "DB_FINAL_BIAS1", "DB_FINAL_BIAS1", new[] { "a", "b", "c", "d", "e" }); break;
				case 802: modCal.GetCalibrationVirtualsFromRawField(provider, recordNumber, false, dsdbm_items.Calibration_Reception, "DB_FINAL_BIAS2", "DB_FINAL_BIAS2", new[] { "a", "b", "c", "d", "e" }); break;
				case 803: modCal.GetCalibrationVirtualsFromRawField(provider, recordNumber, false, dsdbm_items.Calibration_Reception, "DB_SET_OF_FREQUENCY_CAL_PTS", "DB_SET_OF_FREQUENCY_CAL_PTS", new []{"a", "b", "c", "d", "e"} ); break;
				case 804: modCal.GetCalibrationVirtualsFromRawField(provider, recordNumber, false, dsdbm_items.Calibration_Reception, "DB_FORWARD_POWER_CAL_PTS", "DB_FORWARD_POWER_CAL_PTS_", new[] { "0", "1", "2", "3"} ); break;

				case 807: modCal.GetCalibrationVirtualsFromRawField(provider, recordNumber, true, dsdbm_items.CAL_MUTE_NOISE_CAL_PTS, "DB_MUTE_NOISE_CAL_PTS", "DB_MUTE_NOISE_CAL_PTS_", new[] { "a", "b", "c", "d", "e", "f"} ); break;
				case 808: modCal.GetCalibrationVirtualsFromRawField(provider, recordNumber, true, dsdbm_items.CAL_MUTE_NOISE_CAL_PTS, "DB_SQUELCH_THRESHOLDS", "DB_SQUELCH_THRESHOLDS", new[] { "a", "b", "c" }); break;
				case 809: modCal.GetCalibrationVirtualsFromRawField(provider, recordNumber, true, dsdbm_items.CAL_MUTE_NOISE_CAL_PTS, "DB_RSSI_BUSY_OPENING_POINTS", "DB_RSSI_BUSY_OPENING_POINTS", new[] { "a", "b", "c" }); break;
				case 810: modCal.GetCalibrationVirtualsFromRawField(provider, recordNumber, true, dsdbm_items.CAL_MUTE_NOISE_CAL_PTS, "DB_RSSI_BUSY_HYSTERESES", "DB_RSSI_BUSY_HYSTERESES", new[] { "a", "b", "c" }); break;
				
				// These IDs return true with no action. IDs 805, 840 and 900 fall to the default
				// in modTransformFromUI, and 831 takes no action there but is handled below.
				case 805: case 827: case 828: case 829: case 830: case 835: case 838: case 840: case 850: case 900: break;
				// Case 811 uses its own helper, while modTransformFromUI uses the generic
				// suffix-list call for this ID.
				case 811: modCal.GetVCXOOffsetCalPts(provider, recordNumber); break;
				case 813: modCal.GetCalibrationVirtualsFromRawField(provider, recordNumber, true, dsdbm_items.CAL_VCXO_STATIC, "DB_VCO_FREQ_CAL_PTS", "DB_VCO_FREQ_CAL_PTS_", new[] { "0", "1", "2", "3", "4", "5", "6", "7", "8" }); break;
				case 814: modCal.GetCalibrationVirtualsFromRawField(provider, recordNumber, true, dsdbm_items.CAL_VCXO_STATIC, "DB_KVCXO_SANITY_CHECK_VALS", "DB_KVCXO_SANITY_CHECK_VALS_", new[] { "1", "2", "3", "4" }); break;
				case 815: modCal.GetCalibrationVirtualsFromRawField(provider, recordNumber, true, dsdbm_items.CAL_VCXO_STATIC, "DB_KVCO_SANITY_CHECK_VALS", "DB_KVCO_SANITY_CHECK_VALS_", new[] { "1", "2", "3", "4", "5", "6", "7", "8" }); break;

				// Passes only tier, with no provider or record number.
				case 831: modCal.GetBandFromFrequencyLimits(tier); break;
				// Pairs with SetTempThresholds in the write direction and is the only
				// modvalCalRawData call here.
				case 832: modvalCalRawData.GetTempThresholds(tier, provider, recordNumber); break;

				case 833: modCal.GetTxDriverBias(provider, recordNumber); break;

				case 837: modCal.GetCalibrationVirtualsFromRawField(provider, recordNumber, true, dsdbm_items.Calibration_Reception, "DB_TX_DRIVER_BIAS_LIMIT_5_POINTS", "DB_TX_DRIVER_BIAS_LIMIT_", new[] { "F0", "F1", "F2", "F3", "F4" }); break;

				case 851: modCal.GetFFSKSyncWord(provider); break;
				case 852: modCal.GetRSSIPinSwitchGainFactor(provider); break;
				case 860: modCal.GetTxDeviation9130(provider, uiid, recordNumber); break;
				case 861: modCal.GetTxDeviation18260(provider, uiid, recordNumber); break;
				// The DB_ name comes before the CAL_ name, the reverse of modTransformFromUI;
				// cases 896 and 897 follow the same pattern.
				case 887: modCal.CopyFieldToFieldValueWithinItem(provider, dsdbm_items.CAL_AD6521_TX_AF_DATA, "DB_AD6521_VOLTAGE_REFERENCE_OFFSET", "CAL_AD6521_VOLTAGE_REFERENCE_OFFSET"); break;
				case 888: modCal.GetRSSIReceiverGainFactor(provider); break;
				// Only this direction acts on ID 889, and it passes tier alone.
				case 889: modCal.GetDeviationDefaults(tier); break;
				// The vector cases use the same raw item, _VI items and field names as their
				// counterparts in the write direction.
				case 890: modCal.GetCalibrationVirtualFieldRecordsFromRawVectorField(provider, dsdbm_items.CAL_RX_FE_TUNE_RAW, "DB_RX_FE_TUNE_CAL_FREQUENCY_PTS", dsdbm_items.CAL_RX_FE_TUNE_CAL_FREQ_PTS_VI, "CAL_RX_FE_TUNE_CAL_FREQ_PTS"); break;
				case 891: modCal.GetCalibrationVirtualFieldRecordsFromRawVectorField(provider, dsdbm_items.CAL_RX_FE_TUNE_RAW, "DB_RX_FE_TUNE_BPFSETTINGS", dsdbm_items.CAL_RX_FE_TUNE_BPFSETTINGS_VI, "CAL_RX_FE_TUNE_BPFSETTINGS"); break;
				case 892: modCal.GetCalibrationVirtualFieldRecordsFromRawVectorField(provider, dsdbm_items.CAL_RX_FE_TUNE_RAW, "DB_RSSI_CAL_FREQUENCY_PTS", dsdbm_items.CAL_RSSI_CAL_FREQUENCY_PTS_VI, "CAL_RSSI_CAL_FREQUENCY_PTS"); break;
				case 893: modCal.GetRSSIDeltaGainVals(provider); break;
				case 894: modCal.GetAGCDeltaGainVals(provider); break;
				// Makes four calls in the same order as the matching write case: mute noise
				// readings, then narrow, medium and wide squelch hysteresis.
				case 895: modCal.GetCalibrationVirtualFieldRecordsFromRawVectorField(provider, dsdbm_items.CAL_RX_FE_TUNE_RAW, "DB_MUTE_NOISE_READINGS", dsdbm_items.CAL_MUTE_NOISE_READINGS_VI, "CAL_MUTE_NOISE_READINGS"); 
						  modCal.GetCalibrationVirtualFieldRecordsFromRawVectorField(provider, dsdbm_items.CAL_RX_FE_TUNE_RAW, "SQUELCH_HISTERESIS_NARROW_BAND", dsdbm_items.CAL_SQUELCH_HISTERESIS_NARROW_BAND_VI, "CAL_SQUELCH_HISTERESIS_NARROW_BAND"); 
						  modCal.GetCalibrationVirtualFieldRecordsFromRawVectorField(provider, dsdbm_items.CAL_RX_FE_TUNE_RAW, "SQUELCH_HISTERESIS_MEDIUM_BAND", dsdbm_items.CAL_SQUELCH_HISTERESIS_MEDIUM_BAND_VI, "CAL_SQUELCH_HISTERESIS_MEDIUM_BAND"); 
						  modCal.GetCalibrationVirtualFieldRecordsFromRawVectorField(provider, dsdbm_items.CAL_RX_FE_TUNE_RAW, "SQUELCH_HISTERESIS_WIDE_BAND", dsdbm_items.CAL_SQUELCH_HISTERESIS_WIDE_BAND_VI, "CAL_SQUELCH_HISTERESIS_WIDE_BAND"); break;
				case 896: modCal.CopyFieldToFieldValueWithinItem(provider, dsdbm_items.CAL_TX_RX_FE_STATIC, "DB_TX_TCXO", "CAL_TX_TCXO"); break;
				case 897: modCal.CopyFieldToFieldValueWithinItem(provider, dsdbm_items.CAL_TX_RX_FE_STATIC, "DB_RX_TCXO", "CAL_RX_TCXO"); break;
				case 898: modCal.GetCalibrationVirtualFieldRecordsFromRawVectorField(provider, dsdbm_items.CAL_RX_FE_TUNE_RAW, "DB_AGC_VOLTAGE_CAL_PTS", dsdbm_items.CAL_AGC_VOLTAGE_CAL_PTS_VI, "CAL_AGC_VOLTAGE_CAL_PTS"); break;

				// Unknown IDs return false and leave the provider unchanged.
				default:
					return false;
			}

			return true;
		}
	}
}
