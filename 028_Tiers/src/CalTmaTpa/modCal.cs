/*
 * Converts calibration data held in a radio database provider between its raw stored form and
 * editable per-element or display fields, and seeds calibration defaults from a parameter table.
 * Most public methods come in Get/Set pairs. The Get method reads a raw field, which may be a
 * packed list, a scaled integer, a two's-complement number or a hex word, and writes the editable
 * fields. Its Set partner rebuilds the raw field from them. The class keeps no state of its own:
 * everything lives in provider items and fields, addressed by item number, field name and a record
 * number counted from 1. Several Get methods first add records to the destination item so the
 * per-record writes that follow have somewhere to land. Default seeding works out the band,
 * hardware id, revision and option, then copies named tables from the tier's calibration
 * parameters into the database.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Garteno.DataSchema.Calibration;
using Types;
using Garteno.Utilities;
using ComVectorLib1;
using System.Windows.Forms;
using Garteno.DataSchema;
using XpaCore;
using TerminalSupportSoftwareResources;

namespace Tiers.CalTmaTpa
{
    /// <summary>
    /// Every method is handed the provider or tier it works on, so calls share nothing except the
    /// database fields themselves. A Set method only reflects what its Get partner, or the user,
    /// last left in the editable fields.
    /// </summary>
    internal static class modCal
    {
        /// <summary>
        /// Picks the band from the band-edge frequencies in record 1 of the calibration item and
        /// stores that band's BandType in Band_t9k_cal.
        /// SetCalibrationValuesForSuppliedRadioInformation writes those edges from the FreqMin and
        /// FreqMax table entries, so running it first gives a band that matches the parameter
        /// table.
        /// </summary>
        public static void GetBandFromFrequencyLimits(ICalTier tier)
        {
            ChanBandLimits bandLimits = new ChanBandLimits();
            int BottomBandFrequency = tier.CurrentProvider.Items[(int)dsdbm_items.DSDBM_CALIBRATION]["DB_BOTTOM_BAND_FREQUENCY"].get_ValueLong(1);
            int TopBandFrequency = tier.CurrentProvider.Items[(int)dsdbm_items.DSDBM_CALIBRATION]["DB_TOP_BAND_FREQUENCY"].get_ValueLong(1);

            // A zero in either edge, as in a blank database, skips the range lookup entirely. A
            // zero in just one edge is enough to choose the fallback.
            if (BottomBandFrequency == 0 || TopBandFrequency == 0)
                bandLimits = tier.BandLimits.GetBandLimitsByBandDesc("H5");     // Work around to prevent a null reference exception. H5 is a sensible default if something goes wrong.
            else
                bandLimits = tier.BandLimits.GetBandLimitsByFreqRange(BottomBandFrequency, TopBandFrequency);

            // SetCalibrationDefaultValues and the blank-database path of
            // SetCalibrationValuesOnSaveWrite read this field back as a combo box position to
            // choose their band description.
            tier.CurrentProvider.get_Field("Band_t9k_cal").set_ValueLong(1, bandLimits.BandType);
        }

        /// <summary>
        /// Copies record 1 of one long field into record 1 of another field in the same item. Both
        /// fields must be VTLong. For any other pairing an ArgumentException is thrown and nothing
        /// is written.
        /// </summary>
        public static void CopyFieldToFieldValueWithinItem(Iprovider provider, dsdbm_items itemNumber, string sourceFieldName, string destinationFieldName)
        {
            IdbItem item = provider.Items[(int)itemNumber];

            if (item[sourceFieldName].VectorType == VType.VTLong && item[destinationFieldName].VectorType == VType.VTLong)
                item[destinationFieldName].set_ValueLong(1, item[sourceFieldName].get_ValueLong(1));
            else
                throw new ArgumentException(NotTranslated.Exception_UnrecognizedFieldType);
        }

        /// <summary>
        /// Convenience overload for the common case where the source list and the destination
        /// fields live in the same item. It forwards that one item number as both source and
        /// destination.
        /// </summary>
        public static void GetCalibrationVirtualsFromRawField(Iprovider provider, int recordNumber, bool setToDefaultIfZero, dsdbm_items itemNumber, string sourceField, string destinationFieldPrefix, params string[] destinationFieldSuffixes)
        {
            GetCalibrationVirtualsFromRawField(provider, recordNumber, setToDefaultIfZero, itemNumber, sourceField, itemNumber, destinationFieldPrefix, destinationFieldSuffixes);
        }

        /// <summary>
        /// Splits one list-valued record into separate named fields. Element i of the list goes to
        /// the field named prefix + suffixes[i], in the same record number. For example, prefix
        /// "CAL_X_" with suffixes "A" and "B" puts values[0] into CAL_X_A and values[1] into
        /// CAL_X_B. The order of the suffix array therefore fixes which element lands in which
        /// field.
        /// </summary>
        public static void GetCalibrationVirtualsFromRawField(Iprovider provider, int recordNumber, bool setToDefaultIfZero, dsdbm_items sourceItemNumber, string sourceFieldName, dsdbm_items destinationItemNumber, string destinationFieldPrefix, params string[] destinationFieldSuffixes)
        {
            IdbItem destinationItem = provider.Items[(int)destinationItemNumber];
            IdbField sourceField = provider.Items[(int)sourceItemNumber][sourceFieldName];

            // Only the destination item is grown. This loop adds records one at a time until
            // recordNumber exists, and adds none if the item already has that many.
            while (destinationItem.RecordCount < recordNumber)
                destinationItem.AddRecord();

            // The source field's type picks the branch. Only double lists and number lists are
            // accepted; any other type throws before anything is written.
            if (sourceField.VectorType == VType.VTDoubleList)
            {   // Handle a source VDouble extracting from the source and writing to the destination.
                VDouble values = sourceField.get_ValueDblList(recordNumber);

                // Write the virtual fields.
                for (int i = 0; i < destinationFieldSuffixes.Count(); i++)
                {
                    IdbField destinationField = destinationItem[destinationFieldPrefix + destinationFieldSuffixes[i]];

                    // Each destination field's type is checked as it is reached. An unsupported
                    // type throws part way through, and the fields for the earlier suffixes stay
                    // written.
                    if (destinationField.VectorType == VType.VTDouble)
                        destinationField.set_ValueDouble(recordNumber, setToDefaultIfZero && (values[i] == 0) ? destinationField.DefaultValueDouble : values[i]);
                    else if (destinationField.VectorType == VType.VTLong)
                        destinationField.set_ValueLong(recordNumber, Convert.ToInt32(setToDefaultIfZero && (values[i] == 0) ? destinationField.DefaultValueLong : values[i]));
                    else
                        throw new ArgumentException(NotTranslated.Exception_UnrecognizedFieldType);
                }
            }
            else if (sourceField.VectorType == VType.VTNumList)
            {   // Handle a source VLong extracting from the source and writing to the destination.
                VLong values = sourceField.get_ValueNumList(recordNumber);

                for (int i = 0; i < destinationFieldSuffixes.Count(); i++)
                {
                    IdbField destinationField = destinationItem[destinationFieldPrefix + destinationFieldSuffixes[i]];

                    // The number-list branch mirrors the double branch. Here longs are widened to
                    // double for double destinations and copied directly for long destinations.
                    if (destinationField.VectorType == VType.VTDouble)
                        destinationField.set_ValueDouble(recordNumber, Convert.ToDouble(setToDefaultIfZero && values[i] == 0 ? destinationField.DefaultValueDouble : values[i]));
                    else if (destinationField.VectorType == VType.VTLong)
                        destinationField.set_ValueLong(recordNumber, setToDefaultIfZero && (values[i] == 0) ? destinationField.DefaultValueLong : values[i]);
                    else
                        throw new ArgumentException(NotTranslated.Exception_UnrecognizedFieldType);
                }
            }
            else
                throw new ArgumentException(NotTranslated.Exception_UnrecognizedFieldType);
        }

        /// <summary>
        /// Convenience overload for when the list field and the per-element fields share one item.
        /// </summary>
        public static void SetCalibrationRawFromVirtualFields(Iprovider provider, int recordNumber, dsdbm_items itemNumber, string destinationField, string sourceFieldPrefix, params string[] sourceFieldSuffixes)
        {
            SetCalibrationRawFromVirtualFields(provider, recordNumber, itemNumber, destinationField, itemNumber, sourceFieldPrefix, sourceFieldSuffixes);
        }

        /// <summary>
        /// Inverse of GetCalibrationVirtualsFromRawField. It reads prefix + suffix for each suffix,
        /// in array order, from one record and packs the values into a list stored in the same
        /// record of the destination. Passing the same suffix array in both directions keeps
        /// elements in their places. Doubles packed into a number list are rounded by
        /// Convert.ToInt32, so a round trip through a long list loses fractions; for example, 1.6
        /// comes back as 2.
        /// </summary>
        public static void SetCalibrationRawFromVirtualFields(Iprovider provider, int recordNumber, dsdbm_items destinationItemNumber, string destinationFieldName, dsdbm_items sourceItemNumber, string sourceFieldPrefix, params string[] sourceFieldSuffixes)
        {
            IdbItem sourceItem = provider.Items[(int)sourceItemNumber];
            IdbField destinationField = provider.Items[(int)destinationItemNumber][destinationFieldName];

            // The destination's type decides the list kind. The source fields may be any mix of
            // double and long fields.
            if (destinationField.VectorType == VType.VTDoubleList)
            {
                VDouble values = new VDouble();
                values.Capacity = sourceFieldSuffixes.Length;

                foreach (string suffix in sourceFieldSuffixes)
                {
                    IdbField sourceField = sourceItem[sourceFieldPrefix + suffix];

                    if (sourceField.VectorType == VType.VTDouble)
                        values.Add(sourceField.get_ValueDouble(recordNumber));
                    else if (sourceField.VectorType == VType.VTLong)
                        values.Add(Convert.ToDouble(sourceField.get_ValueLong(recordNumber)));
                    else
                        throw new ArgumentException(NotTranslated.Exception_UnrecognizedFieldType);
                }

                // The list is written in a single call after every source has been read. An
                // unsupported source type therefore throws before the destination is touched.
                destinationField.set_ValueDblList(recordNumber, values);
            }
            else if (destinationField.VectorType == VType.VTNumList)
            {
                VLong values = new VLong();
                values.Capacity = sourceFieldSuffixes.Length;

                foreach (string suffix in sourceFieldSuffixes)
                {
                    IdbField sourceField = sourceItem[sourceFieldPrefix + suffix];

                    if (sourceField.VectorType == VType.VTDouble)
                        values.Add(Convert.ToInt32(sourceField.get_ValueDouble(recordNumber)));
                    else if (sourceField.VectorType == VType.VTLong)
                        values.Add(sourceField.get_ValueLong(recordNumber));
                    else
                        throw new ArgumentException(NotTranslated.Exception_UnrecognizedFieldType);
                }

                // Stores the packed long list. Any double sources in it have already been rounded.
                destinationField.set_ValueNumList(recordNumber, values);
            }
            else
                throw new ArgumentException(NotTranslated.Exception_UnrecognizedFieldType);
        }

        /// <summary>
        /// Spreads the list held in record 1 of the source field across the records of the
        /// destination field. Element i goes to record i + 1, so a three-element list fills records
        /// 1 to 3. Records beyond the list's length keep whatever they held before.
        /// </summary>
        public static void GetCalibrationVirtualFieldRecordsFromRawVectorField(Iprovider provider, dsdbm_items sourceItemNumber, string sourceFieldName, dsdbm_items destinationItemNumber, string destinationFieldName)
        {
            IdbField sourceField = provider.Items[(int)sourceItemNumber][sourceFieldName];
            IdbItem destinationItem = provider.Items[(int)destinationItemNumber];
            IdbField destinationField = destinationItem[destinationFieldName];

            if (sourceField.VectorType == VType.VTDoubleList)
            {
                VDouble sourceValues = sourceField.get_ValueDblList(1);

                // The destination is padded to MaxRecords before any element is written. An empty
                // source list still pads the item, and because the destination type is checked
                // inside the loop, it then raises no error.
                while (destinationItem.RecordCount < destinationItem.MaxRecords)
                    destinationItem.AddRecord();

                for (int i = 0; i <= sourceValues.Count - 1; i++)
                {
                    if (destinationField.VectorType == VType.VTDouble)
                        destinationField.set_ValueDouble(i + 1, sourceValues[i]);
                    else if (destinationField.VectorType == VType.VTLong)
                        destinationField.set_ValueLong(i + 1, Convert.ToInt32(sourceValues[i]));
                    else
                        throw new ArgumentException(NotTranslated.Exception_UnrecognizedFieldType);
                }
            }

            else if (sourceField.VectorType == VType.VTNumList)
            {
                // A number-list source can only feed a VTLong destination. This differs from the
                // double-list branch, which also accepts double destinations.
                VLong sourceValues = sourceField.get_ValueNumList(1);

                while (destinationItem.RecordCount < destinationItem.MaxRecords)
                    destinationItem.AddRecord();

                // The type check sits outside the loop here, so a wrong destination type throws
                // even for an empty list, though only after the padding above has run.
                if (destinationField.VectorType == VType.VTLong)
                {
                    for (int i = 0; i <= sourceValues.Count - 1; i++)
                        destinationField.set_ValueLong(i + 1, sourceValues[i]);
                }
                else
                    throw new ArgumentException(NotTranslated.Exception_UnrecognizedFieldType);
            }
            else
                throw new ArgumentException(NotTranslated.Exception_UnrecognizedFieldType);
        }

        /// <summary>
        /// Inverse of GetCalibrationVirtualFieldRecordsFromRawVectorField. It walks every record
        /// number the source field reports and packs the values, in that order, into record 1 of
        /// the destination list. Records added by the Get method's padding are included, so the
        /// rebuilt list has one element per existing record, not per original element.
        /// </summary>
        public static void SetCalibrationRawVectorFromVirtualFieldRecords(Iprovider provider, dsdbm_items destinationItemNumber, string destinationFieldName, dsdbm_items sourceItemNumber, string sourceFieldName)
        {
            IdbItem sourceItem = provider.Items[(int)sourceItemNumber];
            IdbField sourceField = sourceItem[sourceFieldName];
            IdbField destinationField = provider.Items[(int)destinationItemNumber][destinationFieldName];

            if (destinationField.VectorType == VType.VTNumList)
            {
                VLong values = new VLong();
                values.Capacity = sourceField.RecordCount;

                // The source type is checked inside the loop. With no records, an empty list is
                // written and no type error is raised.
                foreach (int recordNumber in sourceField.RecordNumbers)
                {
                    if (sourceField.VectorType == VType.VTLong)
                        values.Add(sourceField.get_ValueLong(recordNumber));
                    else if (sourceField.VectorType == VType.VTDouble)
                        values.Add(Convert.ToInt32(sourceField.get_ValueDouble(recordNumber)));
                    else
                        throw new ArgumentException(NotTranslated.Exception_UnrecognizedFieldType);
                }

                destinationField.set_ValueNumList(1, values);
            }
            else if (destinationField.VectorType == VType.VTDoubleList)
            {
                VDouble values = new VDouble();
                values.Capacity = sourceField.RecordCount;

                foreach (int recordNumber in sourceField.RecordNumbers)
                {
                    if (sourceField.VectorType == VType.VTLong)
                        values.Add(Convert.ToDouble(sourceField.get_ValueLong(recordNumber)));
                    else if (sourceField.VectorType == VType.VTDouble)
                        values.Add(sourceField.get_ValueDouble(recordNumber));
                    else
                        throw new ArgumentException(NotTranslated.Exception_UnrecognizedFieldType);
                }

                // The double list receives long sources widened without loss.
                destinationField.set_ValueDblList(1, values);
            }
            else
                throw new ArgumentException(NotTranslated.Exception_UnrecognizedFieldType);
        }

        /// <summary>
        /// Converts the connected radio's power targets into square-root values scaled by 1000 and
        /// stores them as a five-element list in DB_POWER_LEVELSQRT record 1. For example, a target
        /// of "4" gives sqrt(4) * 1000 = 2000, and "0.25" gives 500. The list order is very low,
        /// low, medium, high, then high again.
        /// </summary>
        public static void SetPwrLevelSqrts(ICalTier tier)
        {
            VLong dblPwrLevelSqrt = new VLong();
            Dictionary<string, string> cplTxPowerControlTargets = tier.CalParameters.GetTableForConnectedRadio(tier, "cplTxPowerControlTargets");
            dblPwrLevelSqrt.Capacity = 5;
            dblPwrLevelSqrt.Add(Convert.ToInt32(Math.Sqrt(Convert.ToDouble(cplTxPowerControlTargets["VeryLoPowerLevelF4"])) * 1000));
            dblPwrLevelSqrt.Add(Convert.ToInt32(Math.Sqrt(Convert.ToDouble(cplTxPowerControlTargets["LoPowerLevelF4"])) * 1000));
            dblPwrLevelSqrt.Add(Convert.ToInt32(Math.Sqrt(Convert.ToDouble(cplTxPowerControlTargets["MedPowerLevelF4"])) * 1000));
            dblPwrLevelSqrt.Add(Convert.ToInt32(Math.Sqrt(Convert.ToDouble(cplTxPowerControlTargets["HiPowerLevelF4"])) * 1000));
            dblPwrLevelSqrt.Add(Convert.ToInt32(Math.Sqrt(Convert.ToDouble(cplTxPowerControlTargets["HiPowerLevelF4"])) * 1000));    // There are 5 power levels, historically the first was under powered so a radio does not exist that markets a 5 setting power option. For this reason, we dupicate the top power level as the bottom supported power level.
            // The whole list is written in one call after all five values are computed. A missing
            // or unparsable target leaves the stored list unchanged.
            tier.CurrentProvider.Items[(int)dsdbm_items.DSDBM_DSP_TX_CONTROL]["DB_POWER_LEVELSQRT"].set_ValueNumList(1, dblPwrLevelSqrt);
        }

        /// <summary>
        /// Reads the first five elements of the offset list in record recordNr and writes each, as
        /// a signed value, to DB_VCXO_OFFSET_CAL_PTS_0 through _4 in the same record. The list must
        /// hold at least five elements.
        /// </summary>
        public static void GetVCXOOffsetCalPts(Iprovider provider, int recordNr)  // This calculates the signed integer value for the frequency test points that are used by the servocal
        {   // We ensure that the cal points are valid for a range of -512 to +765Hz offsets limited by the 13 bits.
            IdbItem item = provider.Items[(int)dsdbm_items.DSDBM_CALIBRATION];
            VLong cplVCXOFreqCalPts = item["DB_VCXO_OFFSET_CAL_PTS"].get_ValueNumList(recordNr);

            for (int i = 0; i <= 4; i++)
            {
                int temp = cplVCXOFreqCalPts[i];
                // Values up to 4095 are kept, and larger ones have 8192 subtracted to turn the
                // stored 13-bit pattern into a negative number. For example, 8000 becomes -192,
                // 4095 stays 4095, and 4096 becomes -4096.
                int offset = (temp <= 4095) ? (temp) : (temp - 8192);
                item["DB_VCXO_OFFSET_CAL_PTS_" + i.ToString()].set_ValueLong(recordNr, offset);
            }
        }

        /// <summary>
        /// Sign-extends each 12-bit element of the RSSI delta gain list, divides it by 10 and
        /// stores it as text in the delta gain table, one element per record starting at 1.
        /// </summary>
        public static void GetRSSIDeltaGainVals(Iprovider provider)
        {
            // This signed integer value for the temperature and voltage factors that are used by the servocal.
            // We ensure that the factors are valid for a range of -204.8 to 204.7 limited by the 12 bits.
            VLong ILSP_RSSI_GAINS = provider.Items[(int)dsdbm_items.DSDBS_RSP]["DB_RSSI_DELTA_GAIN_VALUES"].get_ValueNumList(1);

            // With an empty list, the table is neither padded nor changed.
            if (ILSP_RSSI_GAINS.Count > 0)
            {
                IdbItem item = provider.Items[(int)dsdbm_items.DSDBS_DELTA_GAIN_TBL];
                // The table is padded to MaxRecords before writing. SetRSSIDeltaGainValues later
                // reads back every one of these records.
                while (item.RecordCount < item.MaxRecords)
                    item.AddRecord();
                IdbField field = item["CAL_RSSI_DELTA_GAIN_VALUES"];

                for (int i = 0; i < ILSP_RSSI_GAINS.Count; i++)
                {
                    int temp = ILSP_RSSI_GAINS[i];
                    // For example, raw 4000 becomes 4000 - 4096 = -96, which is stored as "-9.6".
                    // Raw 2047 stays 2047 and is stored as "204.7".
                    int int_factor = (temp <= 2047) ? temp : (temp - 4096);
                    double dbl_factor = int_factor / 10.0;
                    // double.ToString uses the current culture, so the stored text may use a comma
                    // as the decimal separator.
                    field.set_ValueString(i + 1, dbl_factor.ToString());
                }
            }
        }

        /// <summary>
        /// Rebuilds the RSSI delta gain list from the text in every record of the table field. Each
        /// value is multiplied by 10 and rounded. For example, "-9.6" becomes -96 and "12.5"
        /// becomes 125. Negative results are stored as negative integers rather than folded back
        /// into the 12-bit form that GetRSSIDeltaGainVals decodes.
        /// </summary>
        public static void SetRSSIDeltaGainValues(Iprovider provider)
        {
            VLong RSSIGains = new VLong();
            IdbField rawDeltaGainValues = provider.Items[(int)dsdbm_items.DSDBS_DELTA_GAIN_TBL]["CAL_RSSI_DELTA_GAIN_VALUES"];
            int noOfCalPoints = rawDeltaGainValues.RecordCount;
            RSSIGains.Capacity = noOfCalPoints;

            for (int i = 1; i <= noOfCalPoints; i++)
            {
                double dbl_factor = Convert.ToDouble(rawDeltaGainValues.get_ValueString(i).Replace(".", CommonGlobals.DecimalSymbol()));
                int calibratedFactor = Convert.ToInt32(dbl_factor * 10);
                RSSIGains.Add(calibratedFactor);
            }

            // The list is written in one call after every record has parsed.
            provider.Items[(int)dsdbm_items.DSDBS_RSP]["DB_RSSI_DELTA_GAIN_VALUES"].set_ValueNumList(1, RSSIGains);
        }

        /// <summary>
        /// Converts each AGC switching element to text by dividing it by 10, one element per record
        /// of the AGC delta gain table. Unlike the RSSI version, no 12-bit sign extension is
        /// applied. So 25 becomes "2.5", and 4000 becomes "400", not a negative value.
        /// </summary>
        public static void GetAGCDeltaGainVals(Iprovider provider)
        {
            // This returns the signed integer value for the AGC switching factors that are used by tune and align.
            // We ensure that the factors are valid for a range of -204.8 to 204.7 limited by the 12 bits.
            VLong ILSP_AGCGAIN_SWITCHING = provider.Items[(int)dsdbm_items.DSDBS_RSP]["DB_AGC_DELTA_GAIN_VALUES"].get_ValueNumList(1);

            // An empty list leaves the table untouched and unpadded.
            if (ILSP_AGCGAIN_SWITCHING.Count != 0)
            {
                IdbItem item = provider.Items[(int)dsdbm_items.DSDBS_AGCDELTA_GAIN_TBL];
                while (item.RecordCount < item.MaxRecords)
                    item.AddRecord();

                for (int i = 0; i <= ILSP_AGCGAIN_SWITCHING.Count - 1; i++)
                {
                    double dbl_factor = ILSP_AGCGAIN_SWITCHING[i] / 10.0;
                    item["CAL_AGC_DELTA_GAIN_VALUES"].set_ValueString(i + 1, Convert.ToString(dbl_factor));
                }
            }
        }

        /// <summary>
        /// Rebuilds the AGC switching list from the text in every record of the table. Each value
        /// is multiplied by 10, rounded, and clamped at zero. For example, "2.5" gives 25, and
        /// "-1.5" gives -15, which is stored as 0.
        /// </summary>
        public static void SetAGCDeltaGainValues(Iprovider provider)
        {
            VLong ILSP_AGCGAIN_SWITCHING = new VLong();
            IdbField temp = provider.Items[(int)dsdbm_items.DSDBS_AGCDELTA_GAIN_TBL]["CAL_AGC_DELTA_GAIN_VALUES"];
            int intSwitchingFactor;
            int noOfCalPoints = temp.RecordCount;
            ILSP_AGCGAIN_SWITCHING.Capacity = noOfCalPoints;

            for (int i = 1; i <= noOfCalPoints; i++)
            {
                intSwitchingFactor = Convert.ToInt32(Convert.ToDouble(temp.get_ValueString(i)) * 10);

                if (intSwitchingFactor < 0)
                    intSwitchingFactor = 0;

                ILSP_AGCGAIN_SWITCHING.Add(intSwitchingFactor);
            }

            provider.Items[(int)dsdbm_items.DSDBS_RSP]["DB_AGC_DELTA_GAIN_VALUES"].set_ValueNumList(1, ILSP_AGCGAIN_SWITCHING);
        }

        /// <summary>
        /// Fills records 1 to 8 of the peak deviation scaler and normaliser from the band limit
        /// tables, but only when record 1 of the scaler is zero. A nonzero first record leaves all
        /// eight records of both fields as they are.
        /// </summary>
        public static void GetDeviationDefaults(ICalTier tier)
        {
            IdbItem item = tier.CurrentProvider.Items[(int)dsdbm_items.DSDBM_DSP_BW_SYSTEM_DEVIATIONS];
            
            if (item["DB_BW_PEAK_SYS_DEVIATION_SCALER"].get_ValueLong(1) == 0)
            {
                // load table values for the scaler and normalizers.
                for (int i = 1; i <= 8; i++)
                {
                    // The tables are indexed with the same 1 to 8 used as record numbers, so entry
                    // i goes to record i.
                    item["DB_BW_PEAK_SYS_DEVIATION_SCALER"].set_ValueLong(i, tier.BandLimits.PSDScaler()[i]);
                    item["DB_BW_PEAK_SYS_DEVIATION_NORMALISER"].set_ValueLong(i, tier.BandLimits.PSDNormaliser()[i]);
                }
            }
        }

        /// <summary>
        /// Turns the raw receiver gain factor in record 1 into one-decimal display text. For
        /// example, 125 becomes "12.5". The text follows current-culture formatting.
        /// </summary>
        public static void GetRSSIReceiverGainFactor(Iprovider provider)
        {
            IdbItem item = provider.Items[(int)dsdbm_items.DSDBS_RSP];
            int ILSP_RX_GAIN_FACTOR = item["DB_RSSI_RECEIVER_GAIN_FACTOR"].get_ValueLong(1);
            double dblRxGainFactor = ILSP_RX_GAIN_FACTOR / 10.0;
            item["RSSIReceiverGainFactor"].set_ValueString(1, dblRxGainFactor.ToString());
        }

        /// <summary>
        /// Inverse of GetRSSIReceiverGainFactor: it multiplies the text value by 10 and rounds it
        /// back into the raw field, so "12.5" becomes 125. Text that fails CommonGlobals.IsNumeric
        /// is skipped without error, and the raw field keeps its old value.
        /// </summary>
        public static void SetRSSIReceiverGainFactor(Iprovider provider)
        {
            IdbItem item = provider.Items[(int)dsdbm_items.DSDBS_RSP];
            string rxGainFactorString = item["RSSIReceiverGainFactor"].get_ValueString(1);

            // The numeric check runs on the text as entered, before the "." is replaced with the
            // symbol from CommonGlobals.DecimalSymbol.
            if (CommonGlobals.IsNumeric(rxGainFactorString))
            {
                rxGainFactorString = rxGainFactorString.Replace(".", CommonGlobals.DecimalSymbol());
                int rssiReceiverGainFactor = Convert.ToInt32(Convert.ToDouble(rxGainFactorString) * 10);
                item["DB_RSSI_RECEIVER_GAIN_FACTOR"].set_ValueLong(1, rssiReceiverGainFactor);
            }
        }

        /// <summary>
        /// The raw field's name comes from the display field's name by replacing every "CAL_" with
        /// "DB_". The raw value is multiplied by 100 in integer arithmetic, then divided by 18260.0
        /// and rounded. For example, raw 18260 gives 100, and raw 10000 gives 54.76, stored as 55.
        /// </summary>
        public static void GetTxDeviation18260(Iprovider provider, string destinationFieldName, int recordNumber)
        {   // Convert the raw iLSP value to a 1 decimal place deviation value
            string sourceFieldName = destinationFieldName.Replace("CAL_", "DB_");
            int rawValue = Convert.ToInt32(provider.get_Field(sourceFieldName).get_ValueLong(recordNumber) * 100 / 18260.0);
            provider.get_Field(destinationFieldName).set_ValueLong(recordNumber, rawValue);
        }

        /// <summary>
        /// Inverse scaling, with the field names derived the same way. Display 55 gives 18260 *
        /// 0.55 = 10043. So a raw value of 10000 that goes through Get and then Set comes back as
        /// 10043; the round trip is not exact.
        /// </summary>
        public static void SetTxDeviation18260(Iprovider provider, string sourceFieldName, int recordNumber)
        {   // Convert the 1 decimal place deviation value to the raw and store in the calibration table.
            string destinationFieldName = sourceFieldName.Replace("CAL_", "DB_");
            int rawValue = Convert.ToInt32(18260.0 * (provider.get_Field(sourceFieldName).get_ValueLong(recordNumber) / 100.0));
            provider.get_Field(destinationFieldName).set_ValueLong(recordNumber, rawValue);
        }

        /// <summary>
        /// Same conversion as GetTxDeviation18260 with 9130 as the divisor. For example, raw 4565
        /// gives 50, and raw 9130 gives 100.
        /// </summary>
        public static void GetTxDeviation9130(Iprovider provider, string destinationFieldName, int recordNumber)
        {   // Convert the raw iLSP value to a 1 decimal place deviation value
            string sourceFieldName = destinationFieldName.Replace("CAL_", "DB_");
            int rawValue = Convert.ToInt32(provider.get_Field(sourceFieldName).get_ValueLong(recordNumber) * 100 / 9130.0);
            provider.get_Field(destinationFieldName).set_ValueLong(recordNumber, rawValue);
        }

        /// <summary>
        /// Same inverse conversion with 9130 as the scale. Display 50 gives 4565, and display 33
        /// gives 9130 * 0.33 = 3012.9, stored as 3013.
        /// </summary>
        public static void SetTxDeviation9130(Iprovider provider, string sourceFieldName, int recordNumber)
        {   // Convert the 1 decimal place deviation value to the raw and store in the calibration table.
            string destinationFieldName = sourceFieldName.Replace("CAL_", "DB_");
            int rawValue = Convert.ToInt32(9130.0 * (provider.get_Field(sourceFieldName).get_ValueLong(recordNumber) / 100.0));
            provider.get_Field(destinationFieldName).set_ValueLong(recordNumber, rawValue);
        }

        /// <summary>
        /// Parses the hex text in the CAL_ sync word field into a number and stores it in the DB_
        /// field, record 1 of the FFSK settings item.
        /// </summary>
        public static void SetFFSKSyncWord(Iprovider provider)
        {
            IdbItem item = provider.Items[(int)dsdbm_items.DSDBS_FFSK_SETTINGS];
            int numeric = CommonGlobals.ConvertHexToNumericInteger(item["CAL_FFSK_SYNC_WORD"].get_ValueString(1));
            item["DB_FFSK_SYNC_WORD"].set_ValueLong(1, numeric);
        }

        /// <summary>
        /// Reverse of SetFFSKSyncWord: it formats the stored sync word as hex text for the CAL_
        /// field.
        /// </summary>
        public static void GetFFSKSyncWord(Iprovider provider)
        {
            IdbItem item = provider.Items[(int)dsdbm_items.DSDBS_FFSK_SETTINGS];
            string hex = CommonGlobals.ConvertNumericToHex(item["DB_FFSK_SYNC_WORD"].get_ValueLong(1), true);
            item["CAL_FFSK_SYNC_WORD"].set_ValueString(1, hex);
        }

        /// <summary>
        /// Reads the pin switch gain factor from record 1 as a double and divides it by 10 into
        /// display text. For example, 35 becomes "3.5".
        /// </summary>
        public static void GetRSSIPinSwitchGainFactor(Iprovider provider)
        {
            IdbItem item = provider.Items[(int)dsdbm_items.DSDBS_RSP];
            double RSSIPinSwitchGainFactor = item["DB_RSSI_PIN_SWITCH_GAIN_FACTOR"].get_ValueDouble(1) / 10.0;
            item["RSSIPinSwitchGainFactor"].set_ValueString(1, RSSIPinSwitchGainFactor.ToString());
        }

        public static void SetRSSIPinSwitchGainFactor(Iprovider provider)
        {
            IdbItem item = provider.Items[(int)dsdbm_items.DSDBS_RSP];
            string dblPSG = item["RSSIPinSwitchGainFactor"].get_ValueString(1).Replace(".", CommonGlobals.DecimalSymbol());
            int intPSG = Convert.ToInt32(Convert.ToDouble(dblPSG) * 10);
            item["DB_RSSI_PIN_SWITCH_GAIN_FACTOR"].set_ValueLong(1, intPSG);
        }

        /// <summary>
        /// Copies a raw bias limit into the TxDriverBias display field for the given record. The
        /// raw source is the MAX field for products that CommonGlobals.IsHighPowerProduct reports
        /// as high power, and the F0 field otherwise.
        /// </summary>
        public static void SetTxDriverBias(Iprovider provider, int recordNumber)
        {
            IdbItem item = provider.Items[(int)dsdbm_items.DSDBM_DSP_TX_CONTROL];
            string rawFieldName = (CommonGlobals.IsHighPowerProduct(provider.TierKey)) ? ("DB_TX_DRIVER_BIAS_LIMIT_MAX") : ("DB_TX_DRIVER_BIAS_LIMIT_F0");
            item["TxDriverBias"].set_ValueLong(recordNumber, item[rawFieldName].get_ValueLong(recordNumber));
        }

        /// <summary>
        /// Normalises the TxDriverBias display field and, for high-power products only, copies it
        /// into the raw MAX field. For other products the raw F0 field is not written by this
        /// method.
        /// </summary>
        public static void GetTxDriverBias(Iprovider provider, int recordNumber)
        {
            IdbItem item = provider.Items[(int)dsdbm_items.DSDBM_DSP_TX_CONTROL];
            IdbField txDriverBiasValue = item["TxDriverBias"];

            // A value of -1 is turned into 0 before the copy below, so the raw MAX field never
            // receives -1 from here.
            if (txDriverBiasValue.get_ValueLong(recordNumber) == -1)
                txDriverBiasValue.set_ValueLong(recordNumber, 0);

            // Copy the vlaue from the plural bias table to the signular for the purposes of display
            if (CommonGlobals.IsHighPowerProduct(provider.TierKey))
                item["DB_TX_DRIVER_BIAS_LIMIT_MAX"].set_ValueLong(recordNumber, txDriverBiasValue.get_ValueLong(recordNumber));
        }

        /// <summary>
        /// Seeds calibration values when no radio information is at hand. The band comes from the
        /// Band_t9k_cal position, along with a fixed revision, option "0" and the tier's default
        /// hardware id.
        /// </summary>
        public static void SetCalibrationDefaultValues(ICalTier tier)
        {
            string bandDescription = tier.BandLimits.GetBandLimitsByComboBoxPosition(tier.CurrentProvider.get_Field("Band_t9k_cal").get_ValueLong(1)).Code;
            short hardwareRevision = 9999;
            string radioOption = "0";
            string hardwareID = tier.GetDefaultHardwareId(); // Find the HWID string for this hardware so we can reference the correct field in the cal params file.

            // All table lookups and writes happen in the shared routine below.
            SetCalibrationValuesForSuppliedRadioInformation(tier, bandDescription, hardwareRevision, radioOption, hardwareID);
        }

        /// <summary>
        /// Seeds calibration values from the configuration the messenger last decoded from the
        /// radio.
        /// </summary>
        public static void SetCalibrationValuesOnSaveWrite(ICalTier tier)
        {
            // Get the radio information decoded from the last access of the 399 command.
            IRadioInfo lastDecodedConfigData = tier.Messenger.GetLastDecodedConfigData();
            string bandDescription = lastDecodedConfigData.BandDescription;
            string hardwareRevisionString = lastDecodedConfigData.HardwareRevision;
            string radioOption = lastDecodedConfigData.RadioOption;
            string hardwareID = lastDecodedConfigData.HardwareIdString;

            // special case if we have a blank database.
            // Must use default values.
            if (String.IsNullOrEmpty(bandDescription))
            {   // We go and get the default H5 data.
                bandDescription = tier.BandLimits.GetBandLimitsByComboBoxPosition(tier.CurrentProvider.get_Field("Band_t9k_cal").get_ValueLong(1)).Code;
                hardwareRevisionString = "9999";
                hardwareID = tier.GetDefaultHardwareId(); // Find the HWID string for this hardware so we can reference the correct field in the cal params file.
            }

            // Convert.ToInt16 returns 0 for a null revision string. It throws for text that is not
            // a whole number or lies outside the short range.
            SetCalibrationValuesForSuppliedRadioInformation(tier, bandDescription, Convert.ToInt16(hardwareRevisionString), radioOption, hardwareID);
        }

        /// <summary>
        /// The band, hardware id, revision and option select each table. Each GetTable result
        /// replaces fieldsToUpdate, and every value is parsed with Convert.ToInt32. A missing key
        /// throws KeyNotFoundException and leaves the fields written before it changed. Fields are
        /// written in record 1 unless stated.
        /// </summary>
        private static void SetCalibrationValuesForSuppliedRadioInformation(ICalTier tier, string bandDescription, short hardwareRevision, string radioOption, string hardwareID)
        {   // Use the radio information to find calibration values in the cal params file and use them to overwrite values in the radio database.
            Iprovider provider = tier.CurrentProvider;
            IdbItem CALPartition = provider.Items[(int)dsdbm_items.DSDBM_CALIBRATION];
            // This is read before anything is written, because the guarded block below overwrites
            // this very field. Taking it first means both guarded blocks are decided by the state
            // from before this call.
            bool calibrationPointsEmpty = CALPartition["DB_KVCO_SANITY_CHECK_VALS_1"].get_ValueLong(1) == 0;
            bool digitalTier = CommonGlobals.IsDigitalProduct(tier.CurrentTierInfo.TierName);
            bool portableCalTier = CommonGlobals.IsPortableCalTier(tier);
            Dictionary<string, string> fieldsToUpdate;

            // Correctly set these default values based on the radio being tested.
            fieldsToUpdate = tier.CalParameters.GetTable(bandDescription, hardwareID, hardwareRevision, "BandLimits", radioOption, false);
            // The band-edge values written here are the ones GetBandFromFrequencyLimits later
            // reads.
            CALPartition["DB_TCXO"].set_ValueLong(1, Convert.ToInt32(fieldsToUpdate["TCXO"]));
            CALPartition["DB_IF_FREQUENCY"].set_ValueLong(1, Convert.ToInt32(fieldsToUpdate["IFFrequency"]));
            CALPartition["DB_PRESCALER"].set_ValueLong(1, Convert.ToInt32(fieldsToUpdate["Prescalar"]));
            CALPartition["DB_TOP_BAND_FREQUENCY"].set_ValueLong(1, Convert.ToInt32(fieldsToUpdate["FreqMax"]));
            CALPartition["DB_BOTTOM_BAND_FREQUENCY"].set_ValueLong(1, Convert.ToInt32(fieldsToUpdate["FreqMin"]));
            CALPartition["DB_M1NUMERATOR"].set_ValueLong(1, Convert.ToInt32(fieldsToUpdate["M1_Numerator"]));
            CALPartition["DB_DEFAULT_M3_SCALAR"].set_ValueLong(1, Convert.ToInt32(fieldsToUpdate["Def_M3_Scalar"]));
            CALPartition["DB_HI/_LO_SIDE_INJECTION"].set_ValueLong(1, Convert.ToInt32(fieldsToUpdate["Lo_SideInjection"]));
            // For digital tiers these seven fields are set to 0 and their keys are never read,
            // because of the conditional operator. A digital table therefore need not contain
            // them.
            CALPartition["DB_RX_REFERENCE_FREQUENCY"].set_ValueLong(1, digitalTier ? 0 : Convert.ToInt32(fieldsToUpdate["ReferenceFreqRx"]));
            CALPartition["DB_TX_REFERENCE_FREQUENCY"].set_ValueLong(1, digitalTier ? 0 : Convert.ToInt32(fieldsToUpdate["ReferenceFreqTx"]));
            CALPartition["DB_N2"].set_ValueLong(1, digitalTier ? 0 : Convert.ToInt32(fieldsToUpdate["N2"]));
            CALPartition["DB_R2"].set_ValueLong(1, digitalTier ? 0 : Convert.ToInt32(fieldsToUpdate["R2"]));
            CALPartition["DB_M2_NUMERATOR"].set_ValueLong(1, digitalTier ? 0 : Convert.ToInt32(fieldsToUpdate["M2_Numerator"]));
            CALPartition["DB_DEFAULT_M1_SCALAR"].set_ValueLong(1, digitalTier ? 0 : Convert.ToInt32(fieldsToUpdate["Def_M1_Scalar"]));
            CALPartition["DB_DEFAULT_M2_SCALAR"].set_ValueLong(1, digitalTier ? 0 : Convert.ToInt32(fieldsToUpdate["Def_M2_Scalar"]));

            if (digitalTier)
            {   // Ensure values are correct for NF2 so that the etch integrity checks (if enabled) pass correctly.
                // These settings are written only for digital tiers, from keys that only this
                // branch reads.
                IdbItem vcomSettings = provider.Items[(int)dsdbm_items.DSDBSEXT_VCOM_SETTINGS];
                vcomSettings["DSDBM_FCL_FREQ"].set_ValueLong(1, Convert.ToInt32(fieldsToUpdate["FCLFreq"]));
                vcomSettings["DSDBM_DDS_OFFSET"].set_ValueLong(1, Convert.ToInt32(fieldsToUpdate["DDSOffset"]));
                vcomSettings["DSDBM_REFERENCE_DIVIDER"].set_ValueLong(1, Convert.ToInt32(fieldsToUpdate["ReferenceDivider"]));
                vcomSettings["DSDBM_FRAC_DENOM"].set_ValueLong(1, Convert.ToInt32(fieldsToUpdate["FracDenom"]));
                vcomSettings["DSDBM_PLL_FAST_TIMER_TX"].set_ValueLong(1, Convert.ToInt32(fieldsToUpdate["PLLFastTimerTx"]));
                vcomSettings["DSDBM_PLL_FAST_TIMER_RX"].set_ValueLong(1, Convert.ToInt32(fieldsToUpdate["PLLFastTimerRx"]));
                vcomSettings["DSDBM_TX_CHARGE_PUMP"].set_ValueLong(1, Convert.ToInt32(fieldsToUpdate["TxChargePump"]));
                vcomSettings["DSDBM_RX_CHARGE_PUMP"].set_ValueLong(1, Convert.ToInt32(fieldsToUpdate["RxChargePump"]));
            }

            fieldsToUpdate = tier.CalParameters.GetTable(bandDescription, hardwareID, hardwareRevision, "cvCscTCXOVerificationFactor", radioOption, false);
            // The verification factor table is read for every tier type.
            CALPartition["DB_TCXO_CAL_VERIFICATION_FACTOR"].set_ValueLong(1, Convert.ToInt32(fieldsToUpdate["TCXOVerificationFactor"]));

            // Digital tiers zero the front-end switching and both birdie DAC values without
            // reading any table. Other tiers take them from two tables.
            if (digitalTier)
            {
                CALPartition["DB_FE_AGC_SWITCHING_ENABLED"].set_ValueLong(1, 0);    // Don't support this in digital
                provider.get_Field("DB_NON_BIRDIE_CHANNEL_DACVALUE").set_ValueLong(1, 0);       // Don't support this in digital
                provider.get_Field("DB_BIRDIE_CHANNEL_DACVALUE").set_ValueLong(1, 0);           // Don't support this in digital
            }
            else
            {
                fieldsToUpdate = tier.CalParameters.GetTable(bandDescription, hardwareID, hardwareRevision, "FrontEndGainSwitching", radioOption, false);
                CALPartition["DB_FE_AGC_SWITCHING_ENABLED"].set_ValueLong(1, Convert.ToInt32(fieldsToUpdate["Enabled"]));
                fieldsToUpdate = tier.CalParameters.GetTable(bandDescription, hardwareID, hardwareRevision, "BirdieCalibrationValues", radioOption, false);
                provider.get_Field("DB_NON_BIRDIE_CHANNEL_DACVALUE").set_ValueLong(1, Convert.ToInt32(fieldsToUpdate["NonBirdieChannelDACValue"]));
                provider.get_Field("DB_BIRDIE_CHANNEL_DACVALUE").set_ValueLong(1, Convert.ToInt32(fieldsToUpdate["BirdieChannelDACValue"]));
            }

            // The block runs when the calibration points are empty or the provider is not in
            // factory mode. Only a factory-mode provider whose first KVCO sanity value is already
            // nonzero keeps its existing points.
            if (calibrationPointsEmpty || !provider.GetFactoryMode())       // Do not protect the cal points from overwriting by the ludicrous on first setting values for a new tier type.
            {
                if (portableCalTier)
                {   // Portables dont support VSWR.
                    provider.Items[(int)dsdbm_items.DSDBM_DSP_TX_CONTROL]["DB_REVERSE_POWER_VSWR"].set_ValueLong(1, 0);  // Setting the values here to a none zero values causes problems later on.
                }
                else
                {
                    // Only non-portable tiers read the detector constant table.
                    fieldsToUpdate = tier.CalParameters.GetTable(bandDescription, hardwareID, hardwareRevision, "DetectorConstant", radioOption, false);
                    provider.Items[(int)dsdbm_items.DSDBM_DSP_TX_CONTROL]["DB_REVERSE_POWER_VSWR"].set_ValueLong(1, Convert.ToInt32(fieldsToUpdate["ReversePowerVSWR"]));
                }

                fieldsToUpdate = tier.CalParameters.GetTable(bandDescription, hardwareID, hardwareRevision, "cvXscVCXOSanityCheckVals", radioOption, false);
                CALPartition["DB_KVCXO_SANITY_CHECK_VALS_1"].set_ValueLong(1, Convert.ToInt32(fieldsToUpdate["SanityCheck0"]));
                CALPartition["DB_KVCXO_SANITY_CHECK_VALS_2"].set_ValueLong(1, Convert.ToInt32(fieldsToUpdate["SanityCheck1"]));
                CALPartition["DB_KVCXO_SANITY_CHECK_VALS_3"].set_ValueLong(1, Convert.ToInt32(fieldsToUpdate["SanityCheck2"]));
                CALPartition["DB_KVCXO_SANITY_CHECK_VALS_4"].set_ValueLong(1, Convert.ToInt32(fieldsToUpdate["SanityCheck3"]));

                fieldsToUpdate = tier.CalParameters.GetTable(bandDescription, hardwareID, hardwareRevision, "ctfVCXOTestFreqs", radioOption, false);
                // These are the same offset fields that GetVCXOOffsetCalPts fills from a packed
                // list. Here they are written in record 1 directly from the table.
                CALPartition["DB_VCXO_OFFSET_CAL_PTS_0"].set_ValueLong(1, Convert.ToInt32(fieldsToUpdate["F0"]));
                CALPartition["DB_VCXO_OFFSET_CAL_PTS_1"].set_ValueLong(1, Convert.ToInt32(fieldsToUpdate["F1"]));
                CALPartition["DB_VCXO_OFFSET_CAL_PTS_2"].set_ValueLong(1, Convert.ToInt32(fieldsToUpdate["F2"]));
                CALPartition["DB_VCXO_OFFSET_CAL_PTS_3"].set_ValueLong(1, Convert.ToInt32(fieldsToUpdate["F3"]));
                CALPartition["DB_VCXO_OFFSET_CAL_PTS_4"].set_ValueLong(1, Convert.ToInt32(fieldsToUpdate["F4"]));

                fieldsToUpdate = tier.CalParameters.GetTable(bandDescription, hardwareID, hardwareRevision, "cvCscVCOSanityCheckVals", radioOption, false);
                // Writing this field from the table means that a later call will treat the points
                // as not empty whenever the table value is nonzero.
                CALPartition["DB_KVCO_SANITY_CHECK_VALS_1"].set_ValueLong(1, Convert.ToInt32(fieldsToUpdate["SanityCheck0"]));
                CALPartition["DB_KVCO_SANITY_CHECK_VALS_2"].set_ValueLong(1, Convert.ToInt32(fieldsToUpdate["SanityCheck1"]));
                CALPartition["DB_KVCO_SANITY_CHECK_VALS_3"].set_ValueLong(1, Convert.ToInt32(fieldsToUpdate["SanityCheck2"]));
                CALPartition["DB_KVCO_SANITY_CHECK_VALS_4"].set_ValueLong(1, Convert.ToInt32(fieldsToUpdate["SanityCheck3"]));
                CALPartition["DB_KVCO_SANITY_CHECK_VALS_5"].set_ValueLong(1, Convert.ToInt32(fieldsToUpdate["SanityCheck4"]));
                CALPartition["DB_KVCO_SANITY_CHECK_VALS_6"].set_ValueLong(1, Convert.ToInt32(fieldsToUpdate["SanityCheck5"]));
                CALPartition["DB_KVCO_SANITY_CHECK_VALS_7"].set_ValueLong(1, Convert.ToInt32(fieldsToUpdate["SanityCheck6"]));
                CALPartition["DB_KVCO_SANITY_CHECK_VALS_8"].set_ValueLong(1, Convert.ToInt32(fieldsToUpdate["SanityCheck7"]));

                fieldsToUpdate = tier.CalParameters.GetTable(bandDescription, hardwareID, hardwareRevision, "ctfVCOTestFreqs", radioOption, false);
                CALPartition["DB_VCO_FREQ_CAL_PTS_0"].set_ValueLong(1, Convert.ToInt32(fieldsToUpdate["F0"]));
                CALPartition["DB_VCO_FREQ_CAL_PTS_1"].set_ValueLong(1, Convert.ToInt32(fieldsToUpdate["F1"]));
                CALPartition["DB_VCO_FREQ_CAL_PTS_2"].set_ValueLong(1, Convert.ToInt32(fieldsToUpdate["F2"]));
                CALPartition["DB_VCO_FREQ_CAL_PTS_3"].set_ValueLong(1, Convert.ToInt32(fieldsToUpdate["F3"]));
                CALPartition["DB_VCO_FREQ_CAL_PTS_4"].set_ValueLong(1, Convert.ToInt32(fieldsToUpdate["F4"]));
                CALPartition["DB_VCO_FREQ_CAL_PTS_5"].set_ValueLong(1, Convert.ToInt32(fieldsToUpdate["F5"]));
                CALPartition["DB_VCO_FREQ_CAL_PTS_6"].set_ValueLong(1, Convert.ToInt32(fieldsToUpdate["F6"]));
                CALPartition["DB_VCO_FREQ_CAL_PTS_7"].set_ValueLong(1, Convert.ToInt32(fieldsToUpdate["F7"]));
                CALPartition["DB_VCO_FREQ_CAL_PTS_8"].set_ValueLong(1, Convert.ToInt32(fieldsToUpdate["F8"]));

                fieldsToUpdate = tier.CalParameters.GetTable(bandDescription, hardwareID, hardwareRevision, "ctfTxTestFreqs", radioOption, false);
                // The five Tx test frequencies go to fields lettered a to e, in table order F0 to
                // F4.
                provider.get_Field("DB_SET_OF_FREQUENCY_CAL_PTSa").set_ValueLong(1, Convert.ToInt32(fieldsToUpdate["F0"]));
                provider.get_Field("DB_SET_OF_FREQUENCY_CAL_PTSb").set_ValueLong(1, Convert.ToInt32(fieldsToUpdate["F1"]));
                provider.get_Field("DB_SET_OF_FREQUENCY_CAL_PTSc").set_ValueLong(1, Convert.ToInt32(fieldsToUpdate["F2"]));
                provider.get_Field("DB_SET_OF_FREQUENCY_CAL_PTSd").set_ValueLong(1, Convert.ToInt32(fieldsToUpdate["F3"]));
                provider.get_Field("DB_SET_OF_FREQUENCY_CAL_PTSe").set_ValueLong(1, Convert.ToInt32(fieldsToUpdate["F4"]));
            }

            // Unlike the block above, this one depends only on the points being empty; factory
            // mode makes no difference.
            if (calibrationPointsEmpty)  // Do not protect the cal points from overwriting by the ludicrous on first setting values for a new tier type.
            {
                if (portableCalTier || !digitalTier) // Ports don't support power cal and NB dont't support the setting of forward power calibration points.
                {
                    // Zeros are written for every tier except digital non-portable ones, which
                    // take the four points from the table below.
                    provider.get_Field("DB_FORWARD_POWER_CAL_PTS_0").set_ValueLong(1, 0);
                    provider.get_Field("DB_FORWARD_POWER_CAL_PTS_1").set_ValueLong(1, 0);
                    provider.get_Field("DB_FORWARD_POWER_CAL_PTS_2").set_ValueLong(1, 0);
                    provider.get_Field("DB_FORWARD_POWER_CAL_PTS_3").set_ValueLong(1, 0);
                }
                else
                {
                    fieldsToUpdate = tier.CalParameters.GetTable(bandDescription, hardwareID, hardwareRevision, "DB_FORWARD_POWER_CAL_PTS", radioOption, false);
                    provider.get_Field("DB_FORWARD_POWER_CAL_PTS_0").set_ValueLong(1, Convert.ToInt32(fieldsToUpdate["PH_fL"]));
                    provider.get_Field("DB_FORWARD_POWER_CAL_PTS_1").set_ValueLong(1, Convert.ToInt32(fieldsToUpdate["PVL_fL"]));
                    provider.get_Field("DB_FORWARD_POWER_CAL_PTS_2").set_ValueLong(1, Convert.ToInt32(fieldsToUpdate["PH_fH"]));
                    provider.get_Field("DB_FORWARD_POWER_CAL_PTS_3").set_ValueLong(1, Convert.ToInt32(fieldsToUpdate["PL_fH"]));
                }

                if (digitalTier)
                {
                    // The gain factor is stored as one-decimal text, the same form
                    // GetRSSIReceiverGainFactor produces. For example, a table value of "125" is
                    // stored as "12.5". The raw field is only updated once
                    // SetRSSIReceiverGainFactor runs.
                    fieldsToUpdate = tier.CalParameters.GetTable(bandDescription, hardwareID, hardwareRevision, "RSSIReceiverGainFactor", radioOption, false);
                    IdbItem item2 = tier.CurrentProvider.Items[(int)dsdbm_items.DSDBS_RSP];
                    item2["RSSIReceiverGainFactor"].set_ValueString(1, (Convert.ToInt32(fieldsToUpdate["DB_RSSI_RECEIVER_GAIN_FACTOR"]) / 10.0).ToString());

                    fieldsToUpdate = tier.CalParameters.GetTable(bandDescription, hardwareID, hardwareRevision, "DefaultFETuningBPFSettings", radioOption, false);
                    // The five band-pass defaults go into records 1 to 5 of one field, not into
                    // separate fields.
                    provider.get_Field("CAL_RX_FE_TUNE_BPFSETTINGS").set_ValueLong(1, Convert.ToInt32(fieldsToUpdate["F0Default"]));
                    provider.get_Field("CAL_RX_FE_TUNE_BPFSETTINGS").set_ValueLong(2, Convert.ToInt32(fieldsToUpdate["F1Default"]));
                    provider.get_Field("CAL_RX_FE_TUNE_BPFSETTINGS").set_ValueLong(3, Convert.ToInt32(fieldsToUpdate["F2Default"]));
                    provider.get_Field("CAL_RX_FE_TUNE_BPFSETTINGS").set_ValueLong(4, Convert.ToInt32(fieldsToUpdate["F3Default"]));
                    provider.get_Field("CAL_RX_FE_TUNE_BPFSETTINGS").set_ValueLong(5, Convert.ToInt32(fieldsToUpdate["F4Default"]));

                    fieldsToUpdate = tier.CalParameters.GetTable(bandDescription, hardwareID, hardwareRevision, "Noise_Mute_Cal_Points", radioOption, false);
                    // The six mute points go to fields lettered a to f, in NB, MB, WB order with
                    // the country value before the hard value in each pair.
                    provider.get_Field("DB_MUTE_NOISE_CAL_PTS_a").set_ValueLong(1, Convert.ToInt32(fieldsToUpdate["Mute_SINAD_NB_Country"]));
                    provider.get_Field("DB_MUTE_NOISE_CAL_PTS_b").set_ValueLong(1, Convert.ToInt32(fieldsToUpdate["Mute_SINAD_NB_Hard"]));
                    provider.get_Field("DB_MUTE_NOISE_CAL_PTS_c").set_ValueLong(1, Convert.ToInt32(fieldsToUpdate["Mute_SINAD_MB_Country"]));
                    provider.get_Field("DB_MUTE_NOISE_CAL_PTS_d").set_ValueLong(1, Convert.ToInt32(fieldsToUpdate["Mute_SINAD_MB_Hard"]));
                    provider.get_Field("DB_MUTE_NOISE_CAL_PTS_e").set_ValueLong(1, Convert.ToInt32(fieldsToUpdate["Mute_SINAD_WB_Country"]));
                    provider.get_Field("DB_MUTE_NOISE_CAL_PTS_f").set_ValueLong(1, Convert.ToInt32(fieldsToUpdate["Mute_SINAD_WB_Hard"]));

                    fieldsToUpdate = tier.CalParameters.GetTable(bandDescription, hardwareID, hardwareRevision, "Noise_Mute_Default_Cal_Thresholds", radioOption, false);
                    // The six default thresholds fill records 1 to 6 of one field, in the same
                    // order as the mute points above.
                    provider.get_Field("CAL_MUTE_NOISE_READINGS").set_ValueLong(1, Convert.ToInt32(fieldsToUpdate["Mute_Default_Noise_Threshold_NB_Country"]));
                    provider.get_Field("CAL_MUTE_NOISE_READINGS").set_ValueLong(2, Convert.ToInt32(fieldsToUpdate["Mute_Default_Noise_Threshold_NB_Hard"]));
                    provider.get_Field("CAL_MUTE_NOISE_READINGS").set_ValueLong(3, Convert.ToInt32(fieldsToUpdate["Mute_Default_Noise_Threshold_MB_Country"]));
                    provider.get_Field("CAL_MUTE_NOISE_READINGS").set_ValueLong(4, Convert.ToInt32(fieldsToUpdate["Mute_Default_Noise_Threshold_MB_Hard"]));
                    provider.get_Field("CAL_MUTE_NOISE_READINGS").set_ValueLong(5, Convert.ToInt32(fieldsToUpdate["Mute_Default_Noise_Threshold_WB_Country"]));
                    provider.get_Field("CAL_MUTE_NOISE_READINGS").set_ValueLong(6, Convert.ToInt32(fieldsToUpdate["Mute_Default_Noise_Threshold_WB_Hard"]));
                }
            }
        }

        /// <summary>
        /// Returns true only when the last decoded configuration names one of the four listed tiers
        /// and its software version begins with the prefix given for that pair. Any other tier or
        /// version returns false, and so does a null tier name, since it matches no case.
        /// </summary>
        public static bool RadioHasUnstableSevenHundredCommand(ICalTier tier)
        {
            switch (tier.Messenger.GetLastDecodedConfigData().ProgTier)
            {
                case "TM9000":
                case "TP9000":
                    // The decoded configuration is fetched again for the version check, so it must
                    // still describe the same radio. StartsWith with a plain string argument
                    // compares using the current culture.
                    if (tier.Messenger.GetLastDecodedConfigData().SoftwareVersion.StartsWith("7.93"))
                        return true;
                    break;

                case "TM9400":
                case "TP9400":
                    if (tier.Messenger.GetLastDecodedConfigData().SoftwareVersion.StartsWith("1.06"))
                        return true;
                    break;
            }
            return false;
        }
    }
}
