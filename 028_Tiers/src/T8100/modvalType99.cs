/*
 * Validates and maintains the two-tone (Type 99) records held in provider item 37. Field-level
 * handlers check one edited value against its record: duration fields go through a shared range,
 * step and excluded-value check, then a min-not-above-max comparison with their stored partner.
 * Custom tone frequencies are checked against frequency limits, excluded bands and the other tones
 * of their group. Form-level validation takes the record named by CurrentType99Nr, checks that its
 * tone set has a decodable combination and, for custom sets, that neighbouring tones are far
 * enough apart. Deletion is refused while a network references the record; otherwise the
 * current-record pointer is pulled back off the last record.
 */
using System;
using System.Linq;
using System.Windows.Forms;
using TerminalSupportSoftwareResources;
using ComVectorLib1;
using Garteno.DataSchema;
using Types;
using XpaCore;
using Microsoft.VisualBasic;

namespace Tiers.T8100
{
    static class modvalType99
    {
        /// <summary>
        /// Applies the library defaults for the chosen table format to record RecordNr. A record
        /// number below 1 is rejected with false, no message is shown and nothing is changed.
        /// </summary>
        public static bool OnChangeTableFormat(Itier objTier, string UIID, object Value, int RecordNr)
        {
            eType99Format iFormat = eType99Format.eMotorola;

            if (RecordNr < 1)
                return false;

            // Get the value of the signalling type and call the library routine to set
            // the defaults

            iFormat = (eType99Format)Value;
            // Value is cast straight to eType99Format, so it must hold the enum's underlying value
            // for the newly selected format.
            modType99.SetDefaultValues(objTier.CurrentProvider, iFormat, RecordNr, false);
            return true;
        }
        /// <summary>
        /// Looks up the display labels of both field ids and fills them into the cannot-exceed
        /// message as its two placeholders, minimum label first.
        /// </summary>
        private static void ShowCannotExceedMessage(Itier tier, string minField, string maxField)
        {
            string label1 = null;
            string label2 = null;

            label1 = tier.Messenger.GetFieldLabel(minField);
            label2 = tier.Messenger.GetFieldLabel(maxField);

            string msg = Properties.Resources.TheValueOf_Tk0_CannotExceedTheValueOf_Tk1_;

            tier.Messenger.MsgBox(msg, MsgBoxStyle.Exclamation, label1, label2);
        }

        /// <summary>
        /// Shared by all six min/max handlers. Equal values pass; only a minimum strictly above its
        /// maximum is rejected, e.g. min 300 with max 200 fails, while 200 with 200 passes.
        /// </summary>
        private static bool ValidateTonePeriodMinMax(Itier tier, int minValue, int maxValue, string minUiid, string maxUiid)
        {
            if (minValue > maxValue)
            {
                ShowCannotExceedMessage(tier, minUiid, maxUiid);              
                return false;
            }

            return true;
        }

        /// <summary>
        /// Each min/max handler first applies the format's duration limits to the edited value,
        /// then pairs it with the stored opposite bound of the same record: the edited side comes
        /// from Value, the other side from the provider.
        /// </summary>
        public static bool ValidateFirstTonePeriodMin(Itier objTier, string UIID, object Value, int RecordNr)
        {
            if (!ValidateDuration(objTier, UIID, Value, RecordNr, eType99Duration.eFirstToneMin))
            {
                return false;
            }

            // Reads the stored maximum for this record; the minimum under test is the incoming
            // Value.
            int maxValue = objTier.CurrentProvider.get_Field("T99MaxFirstTonePeriod_t9k").get_ValueLong(RecordNr);
            int minValue = Convert.ToInt32(Value);

            return ValidateTonePeriodMinMax(objTier, minValue, maxValue, "T99MinFirstTonePeriod_t9k", "T99MaxFirstTonePeriod_t9k");
        }

        public static bool ValidateFirstTonePeriodMax(Itier objTier, string UIID, object Value, int RecordNr)
        {
            if (!ValidateDuration(objTier, UIID, Value, RecordNr, eType99Duration.eFirstToneMax))
            {
                return false;
            }

            // Here the roles swap: the stored minimum is read and Value is the maximum. The field
            // ids are still passed minimum first, so the message reads the same either way.
            int minValue = objTier.CurrentProvider.get_Field("T99MinFirstTonePeriod_t9k").get_ValueLong(RecordNr);
            int maxValue = Convert.ToInt32(Value);

            return ValidateTonePeriodMinMax(objTier, minValue, maxValue, "T99MinFirstTonePeriod_t9k", "T99MaxFirstTonePeriod_t9k");
        }

        /// <summary>
        /// Same pattern as the first-tone pair, applied to the gap period fields.
        /// </summary>
        public static bool ValidateGapPeriodMin(Itier objTier, string UIID, object Value, int RecordNr)
        {
            if (!ValidateDuration(objTier, UIID, Value, RecordNr, eType99Duration.eGapMin))
            {
                return false;
            }

            int maxValue = objTier.CurrentProvider.get_Field("T99MaxGapPeriod_t9k").get_ValueLong(RecordNr);
            int minValue = Convert.ToInt32(Value);

            return ValidateTonePeriodMinMax(objTier, minValue, maxValue, "T99MinGapPeriod_t9k", "T99MaxGapPeriod_t9k");
        }

        public static bool ValidateGapPeriodMax(Itier objTier, string UIID, object Value, int RecordNr)
        {
            if (!ValidateDuration(objTier, UIID, Value, RecordNr, eType99Duration.eGapMax))
            {
                return false;
            }

            int minValue = objTier.CurrentProvider.get_Field("T99MinGapPeriod_t9k").get_ValueLong(RecordNr);
            int maxValue = Convert.ToInt32(Value);

            return ValidateTonePeriodMinMax(objTier, minValue, maxValue, "T99MinGapPeriod_t9k", "T99MaxGapPeriod_t9k");
        }

        /// <summary>
        /// Same pattern, applied to the second-tone period fields.
        /// </summary>
        public static bool ValidateSecondTonePeriodMin(Itier objTier, string UIID, object Value, int RecordNr)
        {
            if (!ValidateDuration(objTier, UIID, Value, RecordNr, eType99Duration.eSecondToneMin))
            {
                return false;
            }

            int maxValue = objTier.CurrentProvider.get_Field("T99MaxSecondTonePeriod_t9k").get_ValueLong(RecordNr);
            int minValue = Convert.ToInt32(Value);

            return ValidateTonePeriodMinMax(objTier, minValue, maxValue, "T99MinSecondTonePeriod_t9k", "T99MaxSecondTonePeriod_t9k");
        }

        public static bool ValidateSecondTonePeriodMax(Itier objTier, string UIID, object Value, int RecordNr)
        {
            if (!ValidateDuration(objTier, UIID, Value, RecordNr, eType99Duration.eSecondToneMax))
            {
                return false;
            }

            int minValue = objTier.CurrentProvider.get_Field("T99MinSecondTonePeriod_t9k").get_ValueLong(RecordNr);
            int maxValue = Convert.ToInt32(Value);

            return ValidateTonePeriodMinMax(objTier, minValue, maxValue, "T99MinSecondTonePeriod_t9k", "T99MaxSecondTonePeriod_t9k");
        }

        /// <summary>
        /// Same pattern, applied to the all-call tone period fields.
        /// </summary>
        public static bool ValidateAllCallTonePeriodMin(Itier objTier, string UIID, object Value, int RecordNr)
        {
            if (!ValidateDuration(objTier, UIID, Value, RecordNr, eType99Duration.eAllCallToneMin))
            {
                return false;
            }

            int maxValue = objTier.CurrentProvider.get_Field("T99MaxAllCallTonePeriod_t9k").get_ValueLong(RecordNr);
            int minValue = Convert.ToInt32(Value);

            return ValidateTonePeriodMinMax(objTier, minValue, maxValue, "T99MinAllCallTonePeriod_t9k", "T99MaxAllCallTonePeriod_t9k");
        }

        public static bool ValidateAllCallTonePeriodMax(Itier objTier, string UIID, object Value, int RecordNr)
        {
            if (!ValidateDuration(objTier, UIID, Value, RecordNr, eType99Duration.eAllCallToneMax))
            {
                return false;
            }

            int minValue = objTier.CurrentProvider.get_Field("T99MinAllCallTonePeriod_t9k").get_ValueLong(RecordNr);
            int maxValue = Convert.ToInt32(Value);

            return ValidateTonePeriodMinMax(objTier, minValue, maxValue, "T99MinAllCallTonePeriod_t9k", "T99MaxAllCallTonePeriod_t9k");
        }


        /// <summary>
        /// Rejects Value in three ordered steps, using constraints looked up for the record's table
        /// format and the given duration kind. It fails if Value lies outside [min, max] inclusive,
        /// if it is not a multiple of the step, or if it equals the excluded value. For example,
        /// with a step of 10, 105 fails the step test even when it is in range.
        /// </summary>
        private static bool ValidateDuration(Itier objTier, string UIID, object Value, int RecordNr, eType99Duration eDuration)
        {
            bool blnValid = false;
            eType99Format format = eType99Format.eMotorola;
            string strFieldLabel = string.Empty;
            string strMesg = string.Empty;
            string[] varArg = null;
            string strUnits = string.Empty;
            int iMin = 0;
            int iMax = 0;
            int iStep = 0;
            int iExc = 0;
            // Value is converted before any check, so a non-numeric value throws here instead of
            // producing a message.
            int iVal = Convert.ToInt32(Value);

            blnValid = true;
            strFieldLabel = objTier.Messenger.GetFieldLabel(UIID);
            strUnits = objTier.UserInterface.GetUnitsByUIID(UIID, objTier.CurrentProvider);
            // The format comes from the record being edited, so the same value can pass for one
            // record and fail for another record with a different format.
            format = (eType99Format)objTier.CurrentProvider.get_Field("37.T99TableFormat").get_ValueLong(RecordNr);

            iMin = modType99.GetToneDurationConstraint(format, eDuration, eType99Constraint.eMin);
            iMax = modType99.GetToneDurationConstraint(format, eDuration, eType99Constraint.eMax);
            iStep = modType99.GetToneDurationConstraint(format, eDuration, eType99Constraint.eStep);
            iExc = modType99.GetToneDurationConstraint(format, eDuration, eType99Constraint.eExcluded);

            // Check min max range
            if (iVal < iMin | iVal > iMax)
            {
                // Range message placeholders in order: field label, minimum, maximum, units.
                strMesg = Properties.Resources.The_Tk0_MustBeAValueWithinTheRange_Tk1_To_Tk2__Tk3_;
                varArg = new string[] { strFieldLabel, Convert.ToString(iMin), Convert.ToString(iMax), strUnits }; 
                objTier.Messenger.MsgBox(strMesg, MsgBoxStyle.Exclamation, varArg);
                return false;
            }

            // Check step intervals
            if ((iVal % iStep) != 0)
            {
                strMesg = Properties.Resources.The_Tk0_MustHaveAStepOf_Tk1__Tk2_;
                varArg = new string[] {strFieldLabel, Convert.ToString(iStep), strUnits};
                objTier.Messenger.MsgBox(strMesg, MsgBoxStyle.Exclamation, varArg);
                return false;
            }

            // Checked after range and step, so this message only appears for a value that is in
            // range and on a step. Zero is accepted here unless the excluded constraint is itself
            // zero.
            if (iVal == iExc)
            {
                // cannot enter this duration, but 0 is OK
                strMesg = Properties.Resources.ADurationOf_Tk0_IsNotAllowedEnterAValueWithinTheRange100And_Tk1_Or0ForNoDuration;
                // Unlike the other messages, this one takes the raw Value and the maximum, not the
                // field label.
                varArg = new string[] { Convert.ToString(Value), Convert.ToString(iMax) };
                objTier.Messenger.MsgBox(strMesg, MsgBoxStyle.Exclamation, varArg);
                return false;
            }

            return blnValid;
        }

        /// <summary>
        /// Accepts a custom tone frequency. Zero means no tone and passes once it is numeric. Any
        /// other value, rounded to one decimal place, must lie within the frequency limits, fall
        /// outside every excluded band and differ from the other tones of its group in the same
        /// record.
        /// </summary>
        public static bool ValidateCustomTone(Itier objTier, string UIID, object Value, int RecordNr)
        {
            string strMesg = string.Empty;
            string[] varArg = null;
            string strFieldLabel = string.Empty;
            string strUnits = string.Empty;
            eType99Format format = eType99Format.eMotorola;
            int iTenthsHz = 0;
            double dFreqMin = 0;
            double dFreqMax = 0;
            string[] strExcl = null;
            string[] ExclValues = null;
            string strEditType = string.Empty;
            bool ToneValueIsUnique = false;

            // Non-numeric input is stopped here, before any conversion could throw.
            if (!CommonGlobals.IsNumeric(Value))
            {
                strMesg = Properties.Resources.InvalidFrequencyFormat;
                objTier.Messenger.MsgBox(strMesg, MsgBoxStyle.Exclamation);
                return false;
            }

            // Get the format record field value
            strUnits = objTier.UserInterface.GetUnitsByUIID(UIID, objTier.CurrentProvider);

            // The record's table format selects which excluded bands are checked below.
            format = (eType99Format)objTier.CurrentProvider.Items[37].Fields["T99TableFormat"].get_ValueLong(RecordNr);

            // Hz range could be hard coded, but may change in the future
            dFreqMin = modType99.GetFrequencyMin(eType99Format.eMotorola);
            // Both limits are requested for eMotorola, independent of the record's format.
            dFreqMax = modType99.GetFrequencyMax(eType99Format.eMotorola);
            // The value is rounded with one decimal place requested, and this rounded value is
            // what every later check and the uniqueness comparison use.
            double val = CommonGlobals.Round(Convert.ToDouble(Value), 1);

            // Validate freq if it is not 0
            if (val != 0)
            {
                // Check min max range
                if (val < dFreqMin)
                {
                    strMesg = Properties.Resources.ValuesBelow_Tk0__Tk1_AreNotValid;
                    varArg = new string[] { Convert.ToString(dFreqMin), strUnits }; 
                    objTier.Messenger.MsgBox(strMesg, MsgBoxStyle.Exclamation, varArg);
                    return false;
                }

                if (val > dFreqMax)
                {
                    strMesg = Properties.Resources.ValuesAbove_Tk0__Tk1_AreNotValid;
                    varArg = new string[] {Convert.ToString(dFreqMax), strUnits}; 
                    objTier.Messenger.MsgBox(strMesg, MsgBoxStyle.Exclamation, varArg);
                    return false;
                }

                //Check other excluded freq ranges
                foreach (string item in modType99.GetFrequencyExclusions(format))
                {
                    // Each exclusion is a "low-high" string split on "-". Both ends are inclusive,
                    // so for a band "1000-1100" both 1000 and 1100 are rejected.
                    strExcl = CommonGlobals.SplitString(item, "-", -1, CompareMethod.Binary);
                    dFreqMin = Convert.ToDouble(strExcl[0]);
                    dFreqMax = Convert.ToDouble(strExcl[1]);
                    if (val >= dFreqMin & val <= dFreqMax)
                    {
                        strMesg = Properties.Resources.ValuesInTheRange_Tk1_To_Tk2__Tk3_AreNotValid;
                        varArg = new string[] { strFieldLabel, Convert.ToString(dFreqMin), Convert.ToString(dFreqMax), strUnits };
                        objTier.Messenger.MsgBox(strMesg, MsgBoxStyle.Exclamation, varArg);
                        return false;
                    }
                }

                // check if the tone value is unique
                ToneValueIsUnique = true;
                // Uniqueness compares text, so the rounded value's string form must match the
                // stored string exactly.
                string strVal = Convert.ToString(val);
                // The group is picked from the UIID's tail: the character five from the end, e.g.
                // "B" from a UIID ending in "B_t9k", selects the unnumbered A–D group.
                strEditType = Strings.Mid(Strings.Right(UIID, 5), 1, 1);
                if (strEditType == "A" | strEditType == "B" | strEditType == "C" | strEditType == "D")
                {
                    ToneValueIsUnique = IsToneValueUnique(objTier.CurrentProvider, UIID, strVal, RecordNr,
                        "T99CustomToneA", "T99CustomToneB", "T99CustomToneC", "T99CustomToneD");
                }
                else
                {
                    // Otherwise the two characters six from the end name a numbered group, e.g.
                    // "C3" from a tail "C3_t9k". A tail matching no case leaves the value counted
                    // as unique.
                    strEditType = Strings.Mid(Strings.Right(UIID, 6), 1, 2);

                    switch (strEditType)
                    {
                        case "A2":
                        case "B2":
                        case "C2":
                        case "D2":
                            ToneValueIsUnique = IsToneValueUnique(objTier.CurrentProvider, UIID, strVal, RecordNr,
                                "T99CustomToneA2", "T99CustomToneB2", "T99CustomToneC2", "T99CustomToneD2");
                            break;
                        case "A3":
                        case "B3":
                        case "C3":
                        case "D3":
                            ToneValueIsUnique = IsToneValueUnique(objTier.CurrentProvider, UIID, strVal, RecordNr,
                                "T99CustomToneA3", "T99CustomToneB3", "T99CustomToneC3", "T99CustomToneD3");
                            break;
                        case "A4":
                        case "B4":
                        case "C4":
                        case "D4":
                            ToneValueIsUnique = IsToneValueUnique(objTier.CurrentProvider, UIID, strVal, RecordNr,
                                "T99CustomToneA4", "T99CustomToneB4", "T99CustomToneC4", "T99CustomToneD4");
                            break;
                    }
                }

                if (!ToneValueIsUnique)
                {
                    strMesg = Properties.Resources.ToneFrequenciesInADecodeSetMustBeUnique;
                    objTier.Messenger.MsgBox(strMesg, MsgBoxStyle.Exclamation);
                    return false;
                }
                else
                {
                    return true;
                }
            }

            return true;
        }

        /// <summary>
        /// Reads the other fields of the group for the record and reports whether none of them
        /// holds the same string. The edited field is skipped by its field name, so a value is
        /// never compared with its own stored copy.
        /// </summary>
        private static bool IsToneValueUnique(Iprovider provider, string uiid, string value, int recordNumber, params string[] args)
        {
            string fieldNameToExclude = provider.get_Field(uiid).FieldName;
            IdbItem twoToneItem = provider.Items[37];

            var uniqueTones = from a in (from fieldname in args
                                         where fieldname != fieldNameToExclude
                                         select new
                                         {
                                             fieldName = fieldname,
                                             fieldValue = twoToneItem.Fields[fieldname].get_ValueString(recordNumber)
                                         })
                              where a.fieldValue == value
                              select a.fieldValue;

            return (!uniqueTones.Any());            
        }  


        /// <summary>
        /// Refuses deletion while any network record with SignallingType 3 has a
        /// NetworkSignallingID equal to this record's T99NetworkID. Otherwise it only adjusts
        /// CurrentType99Nr and returns true; the record itself is not removed here.
        /// </summary>
        public static bool DeleteType99(Itier objTier, int RecordNr)
        {
            int Ctr = 0;
            string strMesg = string.Empty;
            Iprovider objProvider = objTier.CurrentProvider;
            IdbItem dbiNetwork = objProvider.Items[21];
            IdbItem dbiTwoTone = objProvider.Items[37];

            // Delete type99
            for (Ctr = 1; Ctr <= dbiNetwork.RecordCount; Ctr++)
            {
                // If the selected type is being used then you cant delete it 
                if (dbiNetwork.Fields["SignallingType"].get_ValueLong(Ctr) == 3 && dbiTwoTone.Fields["T99NetworkID"].get_ValueLong(RecordNr) == dbiNetwork.Fields["NetworkSignallingID"].get_ValueLong(Ctr))
                {
                    strMesg = Properties.Resources.ThisTwoToneSystemIsBeingUsedOnOneOrMoreNetworksAndCanNotBeDeleted;
                    objTier.Messenger.MsgBox(strMesg, MsgBoxStyle.Exclamation);
                    return false;
                }
            }

            // Move current type record pointer up if need be and we have more than one record
            Types.IdbField dbfCurrentType99Nr = objProvider.get_Field("CurrentType99Nr");
            // If the pointer is on the last record and there is more than one, it moves back by
            // one, e.g. 4 records with current 4 becomes 3. With a single record it stays at 1.
            if ((dbfCurrentType99Nr.get_ValueLong(1) == dbiTwoTone.RecordCount) && (dbfCurrentType99Nr.get_ValueLong(1) > 1))
            {
                dbfCurrentType99Nr.set_ValueLong(1, (dbiTwoTone.RecordCount - 1));
            }

            return true;
        }


        /// <summary>
        /// Checks the record named by row 1 of CurrentType99Nr. With no records, or a pointer of 0,
        /// there is nothing to check and it passes. The tone-set check runs first; the spacing
        /// check runs only for custom sets.
        /// </summary>
        public static bool ValidateType99Form(Itier objTier)
        {
            int I = 0;
            int CurrTone99Nr = 0;
            string[] FieldList = null;
            bool CustomTones = false;
            VLong TC = new VLong();
            eType99Format tableFormat = eType99Format.eMotorola;
            int iMinDif = 0;
            string strMesg = string.Empty;  // Validation Error Message
            string[] VarArg = null;                           // Validation Message Attributes
            Iprovider objProvider = objTier.CurrentProvider;

            // Setup Vectors
            TC.Sorted = true;
            // Sorted is set before any value is added, because the spacing loop compares each
            // entry only with the one before it.
            TC.OptionBase = 0;

            CurrTone99Nr = objProvider.get_Field("CurrentType99Nr").get_ValueLong(1);
            IdbItem dbiTwoTone = objProvider.Items[37];

            // Test there are records and value is valid
            if (dbiTwoTone.RecordCount < 1)
                return true;
            if (CurrTone99Nr == 0)
                return true;

            // The custom flag counts as set only for a stored value of 1.
            CustomTones = dbiTwoTone.Fields["T99CustomSet"].get_ValueLong(CurrTone99Nr) == 1;
            tableFormat = (eType99Format)dbiTwoTone.Fields["T99TableFormat"].get_ValueLong(CurrTone99Nr);

            // Check for valid set entered
            if (!ValidToneSet(objTier, CurrTone99Nr, CustomTones, tableFormat))
            {
                return false;
            }

            if (CustomTones)
            {
                FieldList = modType99.GetCustomFrequencyFields(objTier.CurrentProvider);
                TC.Capacity = FieldList.Length;

                // Frequencies are stored as text in hertz and converted to integer tenths of a
                // hertz, so 545.0 Hz becomes 5450.
                for (I = 0; I < FieldList.Length; I++)
                    TC.Add(Convert.ToInt32(Convert.ToDouble(objProvider.get_Field(FieldList[I]).get_ValueString(CurrTone99Nr)) * 10));

                for (I = 1; I < FieldList.Length; I++)
                {
                    // A pair is skipped when either tone is zero or both are equal, so unused
                    // slots and repeated values never trigger the spacing rule.
                    if (TC[I] > 0 & TC[I - 1] > 0 && TC[I] - TC[I - 1] != 0)
                    {
                        // Below 5450 tenths (545 Hz), the gap must be at least 3.77 percent of
                        // TC[I]. For example, 5000 gives 5000*3.77/100 = 188.5, which
                        // Convert.ToInt32 turns into 188, so the previous tone must be 4812 or
                        // less.
                        if (TC[I] < 5450)
                        {
                            iMinDif = Convert.ToInt32((TC[I] * 3.77) / 100);
                            if (TC[I] - TC[I - 1] < iMinDif)
                            {
                                strMesg = Properties.Resources.EachToneMustBe375PercentOrMoreApartForFrequenciesLessThan545Hz;
                                // The minimum is shown in whole hertz through integer division, so
                                // 188 tenths is displayed as 18.
                                VarArg = new string[] {Convert.ToString(iMinDif / 10)};
                                objTier.Messenger.MsgBox(strMesg, MsgBoxStyle.Exclamation, VarArg);
                                return false;
                            }
                        }
                        else
                        {
                            // At or above 545 Hz the fixed minimum gap is 150 tenths, i.e. 15 Hz.
                            iMinDif = 150;
                            if (TC[I] - TC[I - 1] < iMinDif)
                            {
                                strMesg = Properties.Resources.EachToneMustBe_Tk0_HzOrMoreApartForFrequenciesMoreThanOrEqualTo545Hz;
                                VarArg = new string[] { Convert.ToString(iMinDif / 10) };
                                objTier.Messenger.MsgBox(strMesg, MsgBoxStyle.Exclamation, VarArg);
                                return false;
                            }
                        }
                    }
                }
            }
            return true;
        }


        // Local Routines
        private static bool ValidToneSet(Itier objTier, int lngRec, bool blnCustomTones, eType99Format Format)
        {
            string[] varField = null;
            int Ctr = 0;
            float[] sngTone = new float[16];
            string strMesg = string.Empty;

            if (blnCustomTones)
                varField = modType99.GetCustomFrequencyFields(objTier.CurrentProvider);
            else
                varField = modType99.GetFrequencyFields(objTier.CurrentProvider, "");

            Iprovider objProvider = objTier.CurrentProvider;
            for (Ctr = 0; Ctr <= varField.Length - 1; Ctr++)
                sngTone[Ctr] = Convert.ToSingle(objProvider.get_Field(varField[Ctr]).get_ValueString(lngRec));
            switch (Format)
            {
                case eType99Format.eMotorola:
                    // For eMotorola a nonzero second entry is enough, and both pair checks after
                    // it also need that entry.
                    if (sngTone[1] != 0)
                        return true;
                    if (sngTone[0] != 0 & sngTone[1] != 0)
                        return true;
                    if (sngTone[1] != 0 & sngTone[2] != 0)
                        return true;
                    break;
                // For eCNE the set is decodable if both tones of any pair (0,1), (0,3) or (2,3)
                // are nonzero.
                case eType99Format.eCNE:
                    if (sngTone[0] != 0 & sngTone[1] != 0)
                        return true;
                    if (sngTone[0] != 0 & sngTone[3] != 0)
                        return true;
                    if (sngTone[2] != 0 & sngTone[3] != 0)
                        return true;
                    break;
                default:
                    return true;
            }

            // Reached only when eMotorola or eCNE found no valid combination.
            strMesg = Properties.Resources.TwotoneToneSetIsNotValidNoCallsCanBeDecodedPleaseReferToTheOnlineHelpSectionOnTwotoneDecodeSequences;
            objTier.Messenger.MsgBox(strMesg, MsgBoxStyle.Exclamation);
            return false;
        }
    }
}
