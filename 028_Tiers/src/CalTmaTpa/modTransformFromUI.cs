/*
 * Writes UI-side values back for one field, choosing the action by the field's MappingID and
 * passing fixed item IDs, field names and suffix lists to modCal helpers, plus one
 * modvalCalRawData call. Listed IDs return true, even those with no action; unlisted IDs return
 * false. modTransformToUI holds the reading direction with mostly the same IDs and arguments, so
 * each case here has a counterpart to check there.
 */
using Garteno.DataSchema.Calibration;
using Types;

namespace Tiers.CalTmaTpa
{
	internal static class modTransformFromUI
	{
		/// <summary>
		/// The lookup reads only field, provider and recordNumber; tier is passed on only for
		/// mapping ID 832.
		/// </summary>
		public static bool TransformFromUI(Itier tier, Iprovider provider, IdbField field, int recordNumber)
		{
			var mappingId = field.MappingID;
			// The item ID and field name are joined with a dot; this key is used only by cases 860
			// and 861.
			var uiid = field.ItemID + "." + field.FieldName;

			switch (mappingId)
			{
				case 800:
					// Only records below 5 are converted. Mapping 800 with record 7 makes no call
					// but still returns true.
					if (recordNumber < 5)
					{
						modCal.SetCalibrationRawFromVirtualFields(provider, recordNumber, dsdbm_items.ChannelSpacing, "DB_TX_POWER_CONTROL_VS_FREQUENCY", dsdbm_items.CAL_TX_POWER_CONTROL_VS_FREQUENCY, "DB_TX_POWER_CONTROL_VS_FREQUENCY_", new [] { "0", "1", "2", "3", "4" });
					}
					break;

				// Unlike case 800, these cases pass one item ID. Cases 801 to 803 pass the same
				// field name twice, with letter suffixes "a" to "e".
				case 801: modCal.SetCalibrationRawFromVirtualFields(provider, recordNumber, dsdbm_items.Calibration_Reception, "DB_FINAL_BIAS1", "DB_FINAL_BIAS1", new[] { "a", "b", "c", "d", "e" }); break;
				case 802: modCal.SetCalibrationRawFromVirtualFields(provider, recordNumber, dsdbm_items.Calibration_Reception, "DB_FINAL_BIAS2", "DB_FINAL_BIAS2", new[] { "a", "b", "c", "d", "e" }); break;
				case 803: modCal.SetCalibrationRawFromVirtualFields(provider, recordNumber, dsdbm_items.Calibration_Reception, "DB_SET_OF_FREQUENCY_CAL_PTS", "DB_SET_OF_FREQUENCY_CAL_PTS", new[] { "a", "b", "c", "d", "e" }); break;
				case 804: modCal.SetCalibrationRawFromVirtualFields(provider, recordNumber, dsdbm_items.Calibration_Reception, "DB_FORWARD_POWER_CAL_PTS", "DB_FORWARD_POWER_CAL_PTS_", new[] { "0", "1", "2", "3" }); break;

				// Cases 807 to 810 share item CAL_MUTE_NOISE_CAL_PTS. Case 807 passes six suffixes
				// and cases 808 to 810 pass three.
				case 807: modCal.SetCalibrationRawFromVirtualFields(provider, recordNumber, dsdbm_items.CAL_MUTE_NOISE_CAL_PTS, "DB_MUTE_NOISE_CAL_PTS", "DB_MUTE_NOISE_CAL_PTS_", new[] { "a", "b", "c", "d", "e", "f" }); break;
				case 808: modCal.SetCalibrationRawFromVirtualFields(provider, recordNumber, dsdbm_items.CAL_MUTE_NOISE_CAL_PTS, "DB_SQUELCH_THRESHOLDS", "DB_SQUELCH_THRESHOLDS", new[] { "a", "b", "c" }); break;
				case 809: modCal.SetCalibrationRawFromVirtualFields(provider, recordNumber, dsdbm_items.CAL_MUTE_NOISE_CAL_PTS, "DB_RSSI_BUSY_OPENING_POINTS", "DB_RSSI_BUSY_OPENING_POINTS", new[] { "a", "b", "c" }); break;
				case 810: modCal.SetCalibrationRawFromVirtualFields(provider, recordNumber, dsdbm_items.CAL_MUTE_NOISE_CAL_PTS, "DB_RSSI_BUSY_HYSTERESES", "DB_RSSI_BUSY_HYSTERESES", new[] { "a", "b", "c" }); break;

				// These cases share CAL_VCXO_STATIC. Cases 814 and 815 number their suffixes from
				// "1", while 811 and 813 start at "0".
				case 811: modCal.SetCalibrationRawFromVirtualFields(provider, recordNumber, dsdbm_items.CAL_VCXO_STATIC, "DB_VCXO_OFFSET_CAL_PTS", "DB_VCXO_OFFSET_CAL_PTS_", new[] { "0", "1", "2", "3", "4" }); break;
				case 813: modCal.SetCalibrationRawFromVirtualFields(provider, recordNumber, dsdbm_items.CAL_VCXO_STATIC, "DB_VCO_FREQ_CAL_PTS", "DB_VCO_FREQ_CAL_PTS_", new[] { "0", "1", "2", "3", "4", "5", "6", "7", "8" }); break;
				case 814: modCal.SetCalibrationRawFromVirtualFields(provider, recordNumber, dsdbm_items.CAL_VCXO_STATIC, "DB_KVCXO_SANITY_CHECK_VALS", "DB_KVCXO_SANITY_CHECK_VALS_", new[] { "1", "2", "3", "4" }); break;
				case 815: modCal.SetCalibrationRawFromVirtualFields(provider, recordNumber, dsdbm_items.CAL_VCXO_STATIC, "DB_KVCO_SANITY_CHECK_VALS", "DB_KVCO_SANITY_CHECK_VALS_", new[] { "1", "2", "3", "4", "5", "6", "7", "8" }); break;

				// The only case routed to modvalCalRawData and the only one that uses tier.
				case 832: modvalCalRawData.SetTempThresholds(tier, provider, recordNumber); break;

				case 833: modCal.SetTxDriverBias(provider, recordNumber); break;

				case 837: modCal.SetCalibrationRawFromVirtualFields(provider, recordNumber, dsdbm_items.Calibration_Reception, "DB_TX_DRIVER_BIAS_LIMIT_5_POINTS", "DB_TX_DRIVER_BIAS_LIMIT_", new[] { "F0", "F1", "F2", "F3", "F4" }); break;

				// These IDs are recognised but take no action; they still return true, unlike
				// unknown IDs.
				case 827: case 828: case 829: case 830: case 831: case 835: case 838: case 850: break;

				case 851: modCal.SetFFSKSyncWord(provider); break;
				case 852: modCal.SetRSSIPinSwitchGainFactor(provider); break;
				// Cases 860 and 861 also pass the dotted key and the record number.
				case 860: modCal.SetTxDeviation9130(provider, uiid, recordNumber); break;
				case 861: modCal.SetTxDeviation18260(provider, uiid, recordNumber); break;
				// The CAL_ name is passed before the DB_ name; modTransformToUI passes the same
				// pair in the opposite order, as do cases 896 and 897.
				case 887: modCal.CopyFieldToFieldValueWithinItem(provider, dsdbm_items.CAL_AD6521_TX_AF_DATA, "CAL_AD6521_VOLTAGE_REFERENCE_OFFSET", "DB_AD6521_VOLTAGE_REFERENCE_OFFSET"); break;
				case 888: modCal.SetRSSIReceiverGainFactor(provider); break;
				// No action here, though modTransformToUI calls GetDeviationDefaults for this ID.
				case 889: break;
				// Each vector case pairs raw item CAL_RX_FE_TUNE_RAW with its own _VI item and
				// CAL_ field name.
				case 890: modCal.SetCalibrationRawVectorFromVirtualFieldRecords(provider, dsdbm_items.CAL_RX_FE_TUNE_RAW, "DB_RX_FE_TUNE_CAL_FREQUENCY_PTS", dsdbm_items.CAL_RX_FE_TUNE_CAL_FREQ_PTS_VI, "CAL_RX_FE_TUNE_CAL_FREQ_PTS"); break;
				case 891: modCal.SetCalibrationRawVectorFromVirtualFieldRecords(provider, dsdbm_items.CAL_RX_FE_TUNE_RAW, "DB_RX_FE_TUNE_BPFSETTINGS", dsdbm_items.CAL_RX_FE_TUNE_BPFSETTINGS_VI, "CAL_RX_FE_TUNE_BPFSETTINGS"); break;
				case 892: modCal.SetCalibrationRawVectorFromVirtualFieldRecords(provider, dsdbm_items.CAL_RX_FE_TUNE_RAW, "DB_RSSI_CAL_FREQUENCY_PTS", dsdbm_items.CAL_RSSI_CAL_FREQUENCY_PTS_VI, "CAL_RSSI_CAL_FREQUENCY_PTS"); break;
				case 893: modCal.SetRSSIDeltaGainValues(provider); break;
				case 894: modCal.SetAGCDeltaGainValues(provider); break;
				// This ID makes four calls in order: mute noise readings, then narrow, medium and
				// wide squelch hysteresis.
				case 895: modCal.SetCalibrationRawVectorFromVirtualFieldRecords(provider, dsdbm_items.CAL_RX_FE_TUNE_RAW, "DB_MUTE_NOISE_READINGS", dsdbm_items.CAL_MUTE_NOISE_READINGS_VI, "CAL_MUTE_NOISE_READINGS");
							 modCal.SetCalibrationRawVectorFromVirtualFieldRecords(provider, dsdbm_items.CAL_RX_FE_TUNE_RAW, "SQUELCH_HISTERESIS_NARROW_BAND", dsdbm_items.CAL_SQUELCH_HISTERESIS_NARROW_BAND_VI, "CAL_SQUELCH_HISTERESIS_NARROW_BAND");
							 modCal.SetCalibrationRawVectorFromVirtualFieldRecords(provider, dsdbm_items.CAL_RX_FE_TUNE_RAW, "SQUELCH_HISTERESIS_MEDIUM_BAND", dsdbm_items.CAL_SQUELCH_HISTERESIS_MEDIUM_BAND_VI, "CAL_SQUELCH_HISTERESIS_MEDIUM_BAND");
							 modCal.SetCalibrationRawVectorFromVirtualFieldRecords(provider, dsdbm_items.CAL_RX_FE_TUNE_RAW, "SQUELCH_HISTERESIS_WIDE_BAND", dsdbm_items.CAL_SQUELCH_HISTERESIS_WIDE_BAND_VI, "CAL_SQUELCH_HISTERESIS_WIDE_BAND"); break;
				case 896: modCal.CopyFieldToFieldValueWithinItem(provider, dsdbm_items.CAL_TX_RX_FE_STATIC, "CAL_TX_TCXO", "DB_TX_TCXO"); break;
				case 897: modCal.CopyFieldToFieldValueWithinItem(provider, dsdbm_items.CAL_TX_RX_FE_STATIC, "CAL_RX_TCXO", "DB_RX_TCXO"); break;
				case 898: modCal.SetCalibrationRawVectorFromVirtualFieldRecords(provider, dsdbm_items.CAL_RX_FE_TUNE_RAW, "DB_AGC_VOLTAGE_CAL_PTS", dsdbm_items.CAL_AGC_VOLTAGE_CAL_PTS_VI, "CAL_AGC_VOLTAGE_CAL_PTS"); break;

				// Unlisted IDs, including 805, 840 and 900, which modTransformToUI accepts, return
				// false and leave the provider unchanged.
				default:
					return false;
			}

			return true;
		}

	}
}
