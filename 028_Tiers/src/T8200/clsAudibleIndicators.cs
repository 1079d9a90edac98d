/*
 * Maps audible indicator settings between the radio's programming data and a derived list that
 * users edit, and keeps related alert-profile checkboxes consistent. OnPostRead rebuilds the
 * AUDIBLE_INDICATORS list (item 1117) from the ProgData item (4). For each indicator id it uses
 * the record stored for the selected tone set, or else the one stored for all tone sets.
 * OnPreWrite walks that list back, turning each chosen option into a ProgIndex and cadence count
 * that point into the AUDIBLE_INDICS item (60). GetCadence and SetCadence use the same tone-set
 * lookup to convert between a cadence integer and a string of binary digits, one per tone.
 * ValidateAlertCallSubtype stops two paired checkboxes from both being cleared, and passes
 * individual-call changes on through OnChangeAlertCallType.
 */
using System;
using XpaCore.DataAbstractionLayer;
using XpaCore.CommonTier.ForeignKeyRelationships;
using Garteno.DataSchema;
using Microsoft.VisualBasic;
using TerminalSupportSoftwareResources;
using System.Linq;
using System.Collections.Generic;

namespace Tiers.T8200
{
    /// <summary>
    /// Holds no instance state. Every method reads or writes the provider it is given, so the
    /// results depend only on the data items present in that provider.
    /// </summary>
    internal class clsAudibleIndicators
    {
        /// <summary>
        /// Zero-based slot in the ProgIndex field; readers add one to get the record number, so 46
        /// reads record 47.
        /// </summary>
        private const short cUIMCH_MPT_GTC_TONE = 46;
        /// <summary>
        /// Option id treated as the default choice; UpdateConfigurationForSelectedOption restores
        /// default settings when this option is selected.
        /// </summary>
        private const int _defaultToneOptionId = 0;

        /// <summary>
        /// Keys into provider.Items; each value names the data item whose fields the methods below
        /// read or write.
        /// </summary>
        private const int MPT_GTC_SETUPId = 3;
        private const int DSDBM_PROG_DATAId = 4;
        private const int DSDBM_AUDIBLE_INDICSId = 60;
        private const int DSDBM_MPT_ALERT_PROFILEId = 113;
        private const int DSDBM_MPT_EXTERNAL_ALERT_PROFILEId = 131;
        private const int AUDIBLE_INDICATORSId = 1117;
        /// <summary>
        /// Record number in the MPT_GTC_SETUP item whose AnnunciatorDuration is written when the
        /// annunciator-enable indicator's option changes.
        /// </summary>
        private const int DEFAULT_ANNUNCIATOR_RECORD = 20;
        /// <summary>
        /// OnPostRead scans indicator ids 0 through 91, so ids at or above this count never appear
        /// in the list.
        /// </summary>
        private const int INDICATOR_ID_COUNT = 92;

        /// <summary>
        /// Converts the tone-set choice from the Db26 layout into the Db30 enum at destField record
        /// lngRecordNr. It follows the ProgIndex slot for the GTC tone to that indicator's tone
        /// count.
        /// </summary>
        public void Db26ToDb30AudibleIndicatorToneset(
            Types.Iprovider sourceProv,
            Types.IdbField destField,
            int lngRecordNr)
        {
            int lngIndicatorId = 0;
            int lngIndicatorOption = 0;

            // Slot 46 needs at least 47 records; with fewer, destField is left untouched.
            if (sourceProv.Items[DSDBM_PROG_DATAId].Fields["ProgIndex"].RecordCount > cUIMCH_MPT_GTC_TONE)
            {
                // ProgIndex holds a zero-based index into AUDIBLE_INDICS, which is why one is
                // added before reading TonesPerIndicator below.
                lngIndicatorId = sourceProv.Items[DSDBM_PROG_DATAId].Fields["ProgIndex"].get_ValueLong(cUIMCH_MPT_GTC_TONE + 1);
                // Example: ProgIndex 5 reads TonesPerIndicator from record 6; a value of 3 writes
                // 2, and any other value, including 0, writes 1.
                lngIndicatorOption = sourceProv.Items[DSDBM_AUDIBLE_INDICSId].Fields["TonesPerIndicator"].get_ValueLong(lngIndicatorId + 1);
                // Db30 enums are opposite. 3 tones per indication is deemed to be Tritone.
                if (lngIndicatorOption == 3)
                {
                    //Tritone = 3 tones per indicator
                    destField.set_ValueLong(lngRecordNr, 2);
                }
                else
                {
                    //Dualtone otherwise
                    destField.set_ValueLong(lngRecordNr, 1);
                }
            }
        }

        /// <summary>
        /// The &amp;&amp; short-circuits, so EnabledFlag is read only when the foreign-key
        /// relationship reports more than one option for this record.
        /// </summary>
        public bool CanSelectIndicatorOption(Types.Iprovider provider, int recordNumber)
        {
            AudibleIndicatorsForeignKeyRelationship fkRelationshipManager =
                new AudibleIndicatorsForeignKeyRelationship();

            // Only return true if the indicator has more than one option and is enabled
            return fkRelationshipManager.HasMoreThanOneOption(provider, recordNumber)
                // We can't select incremental cadence indicator settings if the indicator is disabled
                && provider.Items[AUDIBLE_INDICATORSId].Fields["EnabledFlag"].get_ValueLong(recordNumber) == 1;
        }

        /// <summary>
        /// Copies a parent checkbox's new value onto its child checkboxes in the same record.
        /// Returns false, without writing anything, when strUIID has no children listed here.
        /// </summary>
        public bool OnChangeAlertCallType(Types.Itier objTier, string strUIID, int lngVal, int lngRec)
        {
            string[] arrAlertCalls = null;
            Types.IdbItem objItem = null;
            // Speech "all calls" parents have five children. Individual-call parents have three:
            // non-emergency, emergency and include. NPD parents have two. Internal alert ids write
            // to item 113, and external alert ids write to item 131.
            switch (strUIID)
            {
                case "DSDBM_MPT_ALERT_SPEECH_CALLS":
                    {
                        objItem = objTier.CurrentProvider.Items[DSDBM_MPT_ALERT_PROFILEId];
                        arrAlertCalls = new string[] { "DSDBM_MPT_ALERT_SPEECH_INDIVIDUAL_CALLS", "DSDBM_MPT_ALERT_SPEECH_GROUP_CALLS", "DSDBM_MPT_ALERT_SPEECH_NON_EMERGENCY_CALLS", "DSDBM_MPT_ALERT_SPEECH_EMERGENCY_CALLS", "DSDBM_MPT_ALERT_SPEECH_INCLUDE_CALLS" };
                        break;
                    }
                case "DSDBM_MPT_ALERT_SPEECH_INDIVIDUAL_CALLS":
                    {
                        objItem = objTier.CurrentProvider.Items[DSDBM_MPT_ALERT_PROFILEId];
                        arrAlertCalls = new string[] { "DSDBM_MPT_ALERT_SPEECH_NON_EMERGENCY_CALLS", "DSDBM_MPT_ALERT_SPEECH_EMERGENCY_CALLS", "DSDBM_MPT_ALERT_SPEECH_INCLUDE_CALLS" };
                        break;
                    }
                case "DSDBM_MPT_ALERT_NPD_CALLS":
                    {
                        objItem = objTier.CurrentProvider.Items[DSDBM_MPT_ALERT_PROFILEId];
                        arrAlertCalls = new string[] { "DSDBM_MPT_ALERT_NPD_NON_EMERGENCY_CALLS", "DSDBM_MPT_ALERT_NPD_EMERGENCY_CALLS" };
                        break;
                    }
                case "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_CALLS":
                    {
                        objItem = objTier.CurrentProvider.Items[DSDBM_MPT_EXTERNAL_ALERT_PROFILEId];
                        arrAlertCalls = new string[] { "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INDIVIDUAL_CALLS", "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_GROUP_CALLS", "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_NON_EMERGENCY_CALLS", "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_EMERGENCY_CALLS", "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INCLUDE_CALLS" };
                        break;
                    }
                case "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INDIVIDUAL_CALLS":
                    {
                        objItem = objTier.CurrentProvider.Items[DSDBM_MPT_EXTERNAL_ALERT_PROFILEId];
                        arrAlertCalls = new string[] { "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_NON_EMERGENCY_CALLS", "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_EMERGENCY_CALLS", "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INCLUDE_CALLS" };
                        break;
                    }
                case "DSDBM_MPT_EXTERNAL_ALERT_NPD_CALLS":
                    {
                        objItem = objTier.CurrentProvider.Items[DSDBM_MPT_EXTERNAL_ALERT_PROFILEId];
                        arrAlertCalls = new string[] { "DSDBM_MPT_EXTERNAL_ALERT_NPD_NON_EMERGENCY_CALLS", "DSDBM_MPT_EXTERNAL_ALERT_NPD_EMERGENCY_CALLS" };
                        break;
                    }
            }
            if (arrAlertCalls == null)
            {
                return false;
            }
            // Each child field gets the same lngVal at record lngRec. For example, clearing the
            // internal individual-calls box clears the non-emergency, emergency and include boxes
            // as well.
            foreach (string strUIAckEnable in arrAlertCalls)
            {
                objItem.Fields[strUIAckEnable].set_ValueLong(lngRec, lngVal);
            }

            return true;
        }

        /// <summary>
        /// Returns false and shows a warning when clearing strUIID would leave both it and its
        /// paired checkbox cleared. Otherwise it may go on to the cascade in OnChangeAlertCallType.
        /// </summary>
        public bool ValidateAlertCallSubtype(Types.Itier objTier, string strUIID, int lngVal, int lngRec)
        {
            bool bGood = false;
            string strOtherCheckbox = string.Empty;
            string strLabel1 = string.Empty;
            string strLabel2 = string.Empty;
            string strMsg = string.Empty;
            bGood = true;
            // Only a value other than 1 (an uncheck) is checked against the pair; setting a box to
            // 1 always passes this step.
            if (lngVal != 1)
            {
                switch (strUIID)
                {
                    case "DSDBM_MPT_ALERT_SPEECH_INDIVIDUAL_CALLS":
                        {
                            strOtherCheckbox = "DSDBM_MPT_ALERT_SPEECH_GROUP_CALLS";
                            break;
                        }
                    case "DSDBM_MPT_ALERT_SPEECH_GROUP_CALLS":
                        {
                            strOtherCheckbox = "DSDBM_MPT_ALERT_SPEECH_INDIVIDUAL_CALLS";
                            break;
                        }
                    case "DSDBM_MPT_ALERT_SPEECH_NON_EMERGENCY_CALLS":
                        {
                            strOtherCheckbox = "DSDBM_MPT_ALERT_SPEECH_EMERGENCY_CALLS";
                            break;
                        }
                    case "DSDBM_MPT_ALERT_SPEECH_EMERGENCY_CALLS":
                        {
                            strOtherCheckbox = "DSDBM_MPT_ALERT_SPEECH_NON_EMERGENCY_CALLS";
                            break;
                        }
                    case "DSDBM_MPT_ALERT_NPD_NON_EMERGENCY_CALLS":
                        {
                            strOtherCheckbox = "DSDBM_MPT_ALERT_NPD_EMERGENCY_CALLS";
                            break;
                        }
                    case "DSDBM_MPT_ALERT_NPD_EMERGENCY_CALLS":
                        {
                            strOtherCheckbox = "DSDBM_MPT_ALERT_NPD_NON_EMERGENCY_CALLS";
                            break;
                        }
                    case "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INDIVIDUAL_CALLS":
                        {
                            strOtherCheckbox = "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_GROUP_CALLS";
                            break;
                        }
                    case "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_GROUP_CALLS":
                        {
                            strOtherCheckbox = "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INDIVIDUAL_CALLS";
                            break;
                        }
                    case "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_NON_EMERGENCY_CALLS":
                        {
                            strOtherCheckbox = "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_EMERGENCY_CALLS";
                            break;
                        }
                    case "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_EMERGENCY_CALLS":
                        {
                            strOtherCheckbox = "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_NON_EMERGENCY_CALLS";
                            break;
                        }
                    case "DSDBM_MPT_EXTERNAL_ALERT_NPD_NON_EMERGENCY_CALLS":
                        {
                            strOtherCheckbox = "DSDBM_MPT_EXTERNAL_ALERT_NPD_EMERGENCY_CALLS";
                            break;
                        }
                    case "DSDBM_MPT_EXTERNAL_ALERT_NPD_EMERGENCY_CALLS":
                        {
                            strOtherCheckbox = "DSDBM_MPT_EXTERNAL_ALERT_NPD_NON_EMERGENCY_CALLS";
                            break;
                        }
                }
                // The paired box is read through the provider's field lookup at the same record.
                // When it is already 0, both boxes would end up cleared.
                if (objTier.CurrentProvider.get_Field(strOtherCheckbox).get_ValueLong(lngRec) == 0)
                {
                    strMsg = TerminalSupportSoftwareResources.Properties.Resources.Tk0_And_Tk1_CannotBothBeUnchecked;
                    strLabel1 = objTier.Messenger.GetFieldLabel(strUIID);
                    // Both field labels are passed as the message's interpolation arguments, in
                    // the order strUIID first and the paired box second.
                    strLabel2 = objTier.Messenger.GetFieldLabel(strOtherCheckbox);
                    // Interpolate fields and prepare for the message box
                    objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, new string[] { strLabel1, strLabel2 });
                    bGood = false;
                }
            }
            // The non-short-circuit | evaluates both string comparisons, but the result is the
            // same as ||. Only the two individual-call ids cascade.
            if (bGood && (Strings.StrComp(strUIID, "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INDIVIDUAL_CALLS", CompareMethod.Binary) == 0 | Strings.StrComp(strUIID, "DSDBM_MPT_ALERT_SPEECH_INDIVIDUAL_CALLS", CompareMethod.Binary) == 0))
            {
                // The validation result is replaced by the cascade's result. The cascade returns
                // true for both of these ids because OnChangeAlertCallType lists them.
                bGood = OnChangeAlertCallType(objTier, strUIID, lngVal, lngRec);
            }
            return bGood;
        }

        /// <summary>
        /// The Cadence settings UI uses binary field 16 bits binary number. Each digit represents the segment.
        ///With N tones, only N binary bits are displayed and relevant, starting from bit position 17 (a 32 bits
        ///field has position 1 to 32, thus a 16 bits header will be added to the left of this binary
        ///representation).
        ///For example, for Tritone Code 70:
        ///1st tone (short beep):   0000000000000101 00000 010 11111100
        ///2nd tone (1s high):      0000000000000001 00000 000 11111110 
        ///3rd tone (continuous):   0000000000000010 00000 001 11111104 
        ///(where 32 bits is formatted by: 16 bits are 1st part, 5 bits are delay, 3 bits are toneindex, and
        ///8 bits are lengths.
        ///The expected binary string is:
        ///Short beep:     00000101  ; AKA “5”
        ///1s High:       00000000   ; AKA “0”
        ///Constant:      00000010   ; AKA “2”
        /// </summary>
        /// <param name="objTier"></param>
        /// <param name="strDerivedFieldID"></param>
        /// <param name="lngRec"></param>
        public void GetCadence(Types.Itier objTier, string strDerivedFieldID, int lngRec)
        {
            // Reads one indicator's cadence mask into the derived string field, one character per
            // tone. If no ProgData record is found, the derived field is left unchanged.
            int lngProgDataRecord = GetProgDataRecForDerivedField(objTier, strDerivedFieldID);
            if (lngProgDataRecord == -1) return;

            Types.Iprovider objProv = objTier.CurrentProvider;
            Types.IdbItem objItem = objProv.Items[DSDBM_AUDIBLE_INDICSId];
            // The lookup returns ProgIndex, which is zero-based, so adding one gives the record
            // number in AUDIBLE_INDICS.
            int lngToneCount = objItem.Fields["TonesPerIndicator"].get_ValueLong(lngProgDataRecord + 1);
            int lngCadence = objItem.Fields["AudibleIndicatorCadence"].get_ValueLong(lngProgDataRecord + 1);

            // Convert the number into a binary string of 32 characters, from which the displayed mask is taken
            string binaryCadence = Convert.ToString(lngCadence, 2).PadLeft(32, '0');
            // this next step requires some explanation: The value we see in the database always has the 17th character
            // as the first character of the cadence mask. So to get an output of 2 or less, we need to take 16 chars
            // starting from that point, and then take however many chars we need of that using Left()
            binaryCadence = Strings.Left(Strings.Mid(binaryCadence, 17), lngToneCount);
            // Example: a cadence of 40960 with 3 tones pads to sixteen zeros followed by
            // 1010000000000000. Mid from position 17 gives 1010000000000000, and Left 3 stores
            // "101".
            objProv.get_Field(strDerivedFieldID).set_ValueString(lngRec, binaryCadence);
        }

        /// <summary>
        /// Reverses GetCadence: the derived string's digits become the top bits of the low 16-bit
        /// half, and its length becomes the tone count.
        /// </summary>
        public void SetCadence(Types.Itier objTier, string strDerivedFieldID, int lngRec)
        {
            int lngProgDataRecord = GetProgDataRecForDerivedField(objTier, strDerivedFieldID);
            if (lngProgDataRecord == -1) return;

            Types.Iprovider objProv = objTier.CurrentProvider;
            string binaryCadence = objProv.get_Field(strDerivedFieldID).get_ValueString(lngRec);
            // The tone count is the string length before padding, so "101" stores 3 tones even
            // after it is padded to 16 characters.
            int lngToneCount = binaryCadence.Length;
            if (lngToneCount < 16)
            {
                // Right padding puts the first tone at bit 15. Example: "101" becomes
                // 1010000000000000, which is 40960, the same value GetCadence decodes back to
                // "101". Strings longer than 16 characters are not padded.
                binaryCadence = binaryCadence.PadRight(16, '0');
            }
            // Convert.ToInt32 with base 2 throws FormatException for any character other than 0 or
            // 1.
            int lngActualCadence = Convert.ToInt32(binaryCadence, /*radix*/2);
            Types.IdbItem objItem = objProv.Items[DSDBM_AUDIBLE_INDICSId];
            // Both fields are written at ProgIndex plus one, the same AUDIBLE_INDICS record that
            // GetCadence reads.
            objItem.Fields["TonesPerIndicator"].set_ValueLong(lngProgDataRecord + 1, lngToneCount);
            objItem.Fields["AudibleIndicatorCadence"].set_ValueLong(lngProgDataRecord + 1, lngActualCadence);
        }

        /// <summary>
        /// Returns the ProgIndex of the ProgData record for the derived field, or -1 when nothing
        /// matches. A match for the chosen tone set wins over one stored for all tone sets.
        /// </summary>
        private int GetProgDataRecForDerivedField(Types.Itier objTier, string strDerivedFieldID)
        {
            int indicatorRecord = 0;
            // When the alert profile item is absent, DSDBM_MPT_TONESET_3 is used, matching the
            // default in OnPostRead and OnPreWrite.
            pcapps_mptToneSet_t toneSelection = pcapps_mptToneSet_t.DSDBM_MPT_TONESET_3;
            uicmau_audibleIndicatorIdList_t idForField = 0;
            Types.Iprovider objProv = objTier.CurrentProvider;

            // Derived fields that IndicatorIdForDerivedField does not recognize give id 0, so the
            // search runs for indicator id 0.
            idForField = IndicatorIdForDerivedField(strDerivedFieldID);

            if (objProv.Items.Exists(DSDBM_MPT_ALERT_PROFILEId))
            {
                // The tone set is always read from record 1 of the alert profile.
                toneSelection = (pcapps_mptToneSet_t)objProv.Items[DSDBM_MPT_ALERT_PROFILEId].Fields["DSDBM_AUDIBLE_INDICATOR_TONESET"].get_ValueLong(1);
            }
            Types.IdbItem audibleIndicatorList = objProv.Items[DSDBM_PROG_DATAId];
            // FindMatchBinary returns a record number matching both the tone-set and id fields.
            // The code treats 0 as no match.
            indicatorRecord = audibleIndicatorList.FindMatchBinary(new string[] { "DSDBM_AUDIBLE_INDICATORS_TONESET", "DSDBM_AUDIBLE_INDICATORS_ID" }, new object[] { toneSelection, idForField });

            // If the indicator doesn't exist in the current toneset, we should fallback to everything
            if (indicatorRecord == 0)
            {
                indicatorRecord = audibleIndicatorList.FindMatchBinary(new string[] { "DSDBM_AUDIBLE_INDICATORS_TONESET", "DSDBM_AUDIBLE_INDICATORS_ID" }, new object[] { pcapps_mptToneSet_t.DSDBM_MPT_TONESET_ALL, idForField });
            }

            // Get actual index from ProgIndex
            if (indicatorRecord != 0)
            {
                // The matched record number is replaced by its ProgIndex value, so callers must
                // add one to address AUDIBLE_INDICS.
                indicatorRecord = audibleIndicatorList.Fields["ProgIndex"].get_ValueLong(indicatorRecord);
            }
            else
            {
                indicatorRecord = -1;
            }
            return indicatorRecord;
        }

        /// <summary>
        /// Maps the six derived cadence field names to their indicator ids. Any other name falls
        /// through to the default of 0.
        /// </summary>
        private uicmau_audibleIndicatorIdList_t IndicatorIdForDerivedField(string strDerivedField)
        {
            uicmau_audibleIndicatorIdList_t lngIndicatorId = 0;
            switch (strDerivedField)
            {
                // Selcall Individual Call Receive (1118 Call out from radio - our radio receives)
                case "1118.SelcallIndivCallRxCadence1":
                    return uicmau_audibleIndicatorIdList_t.DSDBM_MPT_AUDIBLE_INDICATORS_IND_CALL_RX_TONESET_1;
                // Selcall Individual Call Receive (1118) 2
                case "1118.SelcallIndivCallRxCadence2":
                    return uicmau_audibleIndicatorIdList_t.DSDBM_MPT_AUDIBLE_INDICATORS_IND_CALL_RX_TONESET_2;
                // Selcall Group Call Receive (1118)
                case "1118.SelcallGroupCallRxCadence":
                    return uicmau_audibleIndicatorIdList_t.DSDBM_MPT_AUDIBLE_INDICATORS_GROUP_CALL_RX_TONESET;
                // Selcall All Call Receive (1118)
                case "1118.T99AllCallRxCadence":
                    return uicmau_audibleIndicatorIdList_t.DSDBM_MPT_AUDIBLE_INDICATORS_ALL_CALL_RX_TONESET;
                // Selcall Priority Call Receive (1118)
                case "1118.SelcallPriorityCallRxCadence":
                    return uicmau_audibleIndicatorIdList_t.DSDBM_MPT_AUDIBLE_INDICATORS_PRIORITY_CALL_RX_TONESET;
                // Selcall Emergency Call Receive (1118)
                case "1118.SelcallEmergencyCallRxCadence":
                    return uicmau_audibleIndicatorIdList_t.DSDBM_MPT_AUDIBLE_INDICATORS_EMERGENCY_CALL_RX_TONESET;
            }
            // Reached only for unrecognized field names, and returns the enum value 0.
            return lngIndicatorId;
        }

        /// <summary>
        /// Rebuilds the derived AUDIBLE_INDICATORS list from ProgData after a read. It adds one row
        /// per visible indicator id and sorts the rows by label.
        /// </summary>
        public void OnPostRead(Types.Itier objTier)
        {
            string[] rlngAudibleIndicatorProfileUiids;
            // The tier name selects which visibility flag fields decide whether an indicator is
            // shown. TM9480 and TP9480 each check two flags, and either one being 1 is enough.
            switch ((objTier.CurrentTierInfo.TierName ?? ""))
            {
                case "TM8200":
                    {
                        rlngAudibleIndicatorProfileUiids = new string[] { "DSDBM_AUDIBLE_INDICATOR_DISPLAY_IN_UI" };
                        break;
                    }
                case "TM9300":
                    {
                        rlngAudibleIndicatorProfileUiids = new string[] { "DSDBM_AUDIBLE_INDICATOR_TM9300_VISIBLE" };
                        break;
                    }
                case "TP9300":
                    {
                        rlngAudibleIndicatorProfileUiids = new string[] { "DSDBM_AUDIBLE_INDICATOR_TP9300_VISIBLE" };
                        break;
                    }
                case "TM9400":
                    {
                        rlngAudibleIndicatorProfileUiids = new string[] { "DSDBM_AUDIBLE_INDICATOR_TM9400_VISIBLE" };
                        break;
                    }
                case "TP9400":
                    {
                        rlngAudibleIndicatorProfileUiids = new string[] { "DSDBM_AUDIBLE_INDICATOR_TP9400_VISIBLE" };
                        break;
                    }
                case "TM9000":
                    {
                        rlngAudibleIndicatorProfileUiids = new string[] { "DSDBM_AUDIBLE_INDICATOR_TM9100_VISIBLE" };
                        break;
                    }
                case "TP9000":
                    {
                        rlngAudibleIndicatorProfileUiids = new string[] { "DSDBM_AUDIBLE_INDICATOR_TP9100_VISIBLE" };
                        break;
                    }
                case "TM9480":
                    {
                        rlngAudibleIndicatorProfileUiids = new string[] { "DSDBM_AUDIBLE_INDICATOR_TM9100_VISIBLE", "DSDBM_AUDIBLE_INDICATOR_TM9300_VISIBLE" };
                        break;
                    }
                case "TP9480":
                    {
                        rlngAudibleIndicatorProfileUiids = new string[] { "DSDBM_AUDIBLE_INDICATOR_TP9100_VISIBLE", "DSDBM_AUDIBLE_INDICATOR_TP9300_VISIBLE" };
                        break;
                    }
                default:
                    // Any tier name not listed here, including a null name (coalesced to ""),
                    // stops the rebuild before the list is emptied.
                    throw new ArgumentException(NotTranslated.Exception_CannotDetermineModel);
            }
            Types.Iprovider provider = objTier.CurrentProvider;
            Types.IdbItem indicators = provider.Items[DSDBM_PROG_DATAId];
            Types.IdbItem indicatorOptions = provider.Items[DSDBM_AUDIBLE_INDICSId];
            Types.IdbItem audibleIndicators_uiList = provider.Items[AUDIBLE_INDICATORSId];
            // The list is cleared first, so each call yields only the rows added below rather than
            // adding to earlier rows.
            audibleIndicators_uiList.EmptyItem(true);

            pcapps_mptToneSet_t toneset = pcapps_mptToneSet_t.DSDBM_MPT_TONESET_3;
            if (provider.Items.Exists(DSDBM_MPT_ALERT_PROFILEId))
            {
                // As in GetProgDataRecForDerivedField, record 1 of the alert profile supplies the
                // tone set when that item exists.
                toneset = (pcapps_mptToneSet_t)provider.Items[DSDBM_MPT_ALERT_PROFILEId].Fields["DSDBM_AUDIBLE_INDICATOR_TONESET"].get_ValueLong(1);
            }

            // This is a derived list that we'll store each audible indication item here in the list
            // based on whether its relevant to the selected toneset.
            // The client will display each one in the list.
            bool limitExceeded = false;
            int indicatorRecord = 0;
            // The loop walks the enum as integers 0..91, so every id in that range gets the same
            // two-step lookup.
            for (uicmau_audibleIndicatorIdList_t i = 0; (int)i < INDICATOR_ID_COUNT; i += 1)
            {
                // Data is stored either with a toneset of tone set or all tones, so find the first matching
                // index for both
                indicatorRecord = indicators.FindMatchBinary(new[] { "DSDBM_AUDIBLE_INDICATORS_TONESET", "DSDBM_AUDIBLE_INDICATORS_ID" }, new object[] { toneset, i });
                // A record stored for the specific tone set takes priority, and the all-tone-sets
                // record is used only when none exists.
                if (indicatorRecord == 0)
                {
                    indicatorRecord = indicators.FindMatchBinary(new[] { "DSDBM_AUDIBLE_INDICATORS_TONESET", "DSDBM_AUDIBLE_INDICATORS_ID" }, new object[] { pcapps_mptToneSet_t.DSDBM_MPT_TONESET_ALL, i });
                }
                if (indicatorRecord != 0)
                {
                    // Any() stops at the first flag equal to 1. Ids with no ProgData record, or
                    // with every flag not equal to 1, get no row.
                    if (rlngAudibleIndicatorProfileUiids.Any(uiid => indicators.Fields[uiid].get_ValueLong(indicatorRecord) == 1))
                    {
                        // This is a user selectable list an indicator is available on UI
                        if (audibleIndicators_uiList.RecordCount > audibleIndicators_uiList.MaxRecords && !limitExceeded)
                        {
                            limitExceeded = true;
                        }
                        // AddRecord returns the new record's number, and the fields below are
                        // written to that number.
                        int insertedRecord = audibleIndicators_uiList.AddRecord();
                        audibleIndicators_uiList.Fields["DSDBM_AUDIBLE_INDICATORS_ID"].set_ValueLong(insertedRecord, (int)i);
                        // The ProgData id column is copied only if the ProgData item has that
                        // field. OnPreWrite reads it back when options exist.
                        if (indicators.Fields.Exists("DSDBM_AUDIBLE_INDICATORS_PROG_DATA_ID"))
                        {
                            audibleIndicators_uiList.Fields["DSDBM_AUDIBLE_INDICATORS_PROG_DATA_ID"].set_ValueLong(insertedRecord, indicators.Fields["DSDBM_AUDIBLE_INDICATORS_PROG_DATA_ID"].get_ValueLong(indicatorRecord));
                        }
                        audibleIndicators_uiList.Fields["AudibleIndicators_t9k"].set_ValueString(insertedRecord, indicators.Fields["DSDBM_AUDIBLE_INDICATOR_LABEL"].get_ValueString(indicatorRecord));
                        audibleIndicators_uiList.Fields["EnabledFlag"].set_ValueLong(insertedRecord, indicators.Fields["EnabledFlag"].get_ValueLong(indicatorRecord));

                        // For each indicator, match up the indicator options with each relevant indicator
                        if (indicatorOptions.Fields.Exists("DSDBM_AUDIBLE_INDICATOR_OPTION_ID"))
                        {
                            // ProgIndex is zero-based, so the option id comes from AUDIBLE_INDICS
                            // record ProgIndex plus one, the record OnPreWrite later points
                            // ProgIndex at.
                            int optionIndex = indicators.Fields["ProgIndex"].get_ValueLong(indicatorRecord);
                            audibleIndicators_uiList.Fields["DSDBM_AUDIBLE_INDICATORS_OPTION"].set_ValueLong(insertedRecord, indicatorOptions.Fields["DSDBM_AUDIBLE_INDICATOR_OPTION_ID"].get_ValueLong(optionIndex + 1));
                        }
                    }
                }
            }
            // Sorting by label happens after all rows are added, so row order in the UI follows
            // the labels, not the indicator ids.
            audibleIndicators_uiList.SortValuesByField(new[] { "AudibleIndicators_t9k" });
        }

        /// <summary>
        /// Writes the user's choices in the derived list back into ProgData before saving. Each
        /// chosen option becomes a ProgIndex and a cadence count, and each enabled flag is copied
        /// back.
        /// </summary>
        public void OnPreWrite(Types.Iprovider provider)
        {
            // In our UI this is used to tell us what toneset/frequency each indication should be stored with.
            pcapps_mptToneSet_t toneset = pcapps_mptToneSet_t.DSDBM_MPT_TONESET_3;
            if (provider.Items.Exists(DSDBM_MPT_ALERT_PROFILEId))
            {
                toneset = (pcapps_mptToneSet_t)provider.Items[DSDBM_MPT_ALERT_PROFILEId].Fields["DSDBM_AUDIBLE_INDICATOR_TONESET"].get_ValueLong(1);
            }
            Types.IdbItem indicators = provider.Items[DSDBM_PROG_DATAId];
            Types.IdbItem indicatorOptions = provider.Items[DSDBM_AUDIBLE_INDICSId];

            // This is the actual indicator list backing UI
            Types.IdbItem audibleIndicators_uiList = provider.Items[AUDIBLE_INDICATORSId];

            // We need to build a map from a quick, unique ID to the audible indicator ID we will ultimately have to update
            // the for loop below is O(n^2) & this map brings it down to O(n)
            Dictionary<AudibleIndicator, IList<int>> indicatorIdMap =
                new Dictionary<AudibleIndicator, IList<int>>();
            // Without an option id field in AUDIBLE_INDICS, only the enabled flags are written
            // back.
            bool hasOptions = indicatorOptions.Fields.Exists("DSDBM_AUDIBLE_INDICATOR_OPTION_ID");
            if (hasOptions)
            {
                // Groups AUDIBLE_INDICS record numbers by tone set, indicator id and option id. An
                // option with several cadence records collects all of them in one list, in
                // enumeration order.
                foreach (int i in indicatorOptions.RecordNumbers)
                {
                    AudibleIndicator indicator = new AudibleIndicator(
                        (pcapps_mptToneSet_t)indicatorOptions.Fields["DSDBM_AUDIBLE_INDICATOR_TONESET"].get_ValueLong(i),
                        (uicmau_audibleIndicatorIdList_t)indicatorOptions.Fields["DSDBM_AUDIBLE_INDICATOR_ID"].get_ValueLong(i),
                        indicatorOptions.Fields["DSDBM_AUDIBLE_INDICATOR_OPTION_ID"].get_ValueLong(i));

                    if (!indicatorIdMap.ContainsKey(indicator))
                    {
                        // The first record seen for a key creates its list, and later duplicates
                        // are appended to that same list.
                        indicatorIdMap.Add(indicator, new List<int>());
                    }
                    indicatorIdMap[indicator].Add(i);
                }
            }

            // Rows are addressed 1..RecordCount, matching the record numbers AddRecord produced in
            // OnPostRead.
            for (int i = 1; i <= audibleIndicators_uiList.RecordCount; i++)
            {
                uicmau_audibleIndicatorIdList_t id = (uicmau_audibleIndicatorIdList_t)audibleIndicators_uiList.Fields["DSDBM_AUDIBLE_INDICATORS_ID"].get_ValueLong(i);
                // Repeats the tone-set-then-all lookup from OnPostRead, so each row resolves to
                // the same ProgData record it was built from.
                int indicatorRecord = indicators.FindMatchBinary(new[] { "DSDBM_AUDIBLE_INDICATORS_TONESET", "DSDBM_AUDIBLE_INDICATORS_ID" }, new object[] { toneset, id });
                if (indicatorRecord == 0)
                {
                    indicatorRecord = indicators.FindMatchBinary(new[] { "DSDBM_AUDIBLE_INDICATORS_TONESET", "DSDBM_AUDIBLE_INDICATORS_ID" }, new object[] { pcapps_mptToneSet_t.DSDBM_MPT_TONESET_ALL, id });
                }
                if (indicatorRecord != 0)
                {
                    if (hasOptions)
                    {
                        // Propagate index to each matching indicator from the UI fields
                        uicmau_audibleIndicatorIdList_t dataId = (uicmau_audibleIndicatorIdList_t)indicators.Fields["DSDBM_AUDIBLE_INDICATORS_PROG_DATA_ID"].get_ValueLong(indicatorRecord);
                        int option = audibleIndicators_uiList.Fields["DSDBM_AUDIBLE_INDICATORS_OPTION"].get_ValueLong(i);
                        AudibleIndicator indicator = new AudibleIndicator(toneset, dataId, option);
                        IList<int> idRecordList = null;
                        if (!indicatorIdMap.TryGetValue(indicator, out idRecordList))
                        {
                            // Fall back to the option stored for all tonesets
                            indicator.Toneset = 0;
                            idRecordList = indicatorIdMap[indicator];
                        }
                        // Stores the first record in the list minus one, because readers add one
                        // back. Example: option records 12, 13 and 14 give ProgIndex 11.
                        indicators.Fields["ProgIndex"].set_ValueLong(indicatorRecord, idRecordList[0] - 1);
                        // The cadence count is the number of AUDIBLE_INDICS records grouped under
                        // the key, which is 3 in the example above.
                        indicators.Fields["DSDBM_AUDIBLE_INDICATOR_NUMBER_CADENCES"].set_ValueLong(indicatorRecord, idRecordList.Count);
                        // Passes the row's indicator id, not the PROG_DATA_ID used for the key,
                        // along with the ProgData record number.
                        UpdateConfigurationForSelectedOption(provider,
                            id,
                            option,
                            indicatorRecord);
                    }
                    // The enabled flag is copied back for every matched row, whether or not
                    // options exist.
                    indicators.Fields["EnabledFlag"].set_ValueLong(indicatorRecord, audibleIndicators_uiList.Fields["EnabledFlag"].get_ValueLong(i));
                }
            }
        }

        /// <summary>
        /// Applies side effects tied to two specific indicators when their option changes. Other
        /// ids leave the provider unchanged.
        /// </summary>
        private void UpdateConfigurationForSelectedOption(Types.Iprovider provider,
            uicmau_audibleIndicatorIdList_t id,
            int optionId,
            int recordNumber)
        {
            if (id == uicmau_audibleIndicatorIdList_t.DSDBM_MPT_ANNUNCIATOR_ENABLE)
            {
                // Select status or priority indication always sets this to 1
                Types.IdbField field = provider.Items[MPT_GTC_SETUPId].Fields["AnnunciatorDuration"];
                int recordNum = DEFAULT_ANNUNCIATOR_RECORD;
                // The default option restores the field's default value for record 20, parsed as
                // an integer, which throws if that default is not numeric. Any other option writes
                // 1.
                int value = optionId == _defaultToneOptionId ? Int32.Parse(field.get_DefaultRecordValue(recordNum)) : 1;
                field.set_ValueLong(recordNum, value);
                // Copies record 20 into the same item and record in the head partition, so the new
                // duration is present there as well.
                provider.Items[MPT_GTC_SETUPId].CopyRecordToItem(recordNum, provider.HeadPartition.Items[MPT_GTC_SETUPId], recordNum);
            }
            if (id == uicmau_audibleIndicatorIdList_t.DSDBM_MPT_AUDIBLE_INDICATORS_LONG_ACK)
            {
                // Priority notification - repeat flag and priority mgmt enum value
                var indicatorConfiguration = provider.Torso().DSDBM_AUDIBLE_INDICS[recordNumber];
                // The default option turns repeat off and uses the all-priorities value. Any other
                // option turns repeat on and uses the major-priority value.
                if (optionId == _defaultToneOptionId)
                {
                    indicatorConfiguration.DSDBM_AUDIBLE_INDICATORS_REPEAT_FLAG = dsdbm_enable_t.False;
                    indicatorConfiguration.DSDBM_AUDIBLE_INDICATOR_PRIORITY = uicmau_indicatorPriority_t.DSDBM_MPT_RADIO_PRIORITY_ALL;
                    return;
                }
                indicatorConfiguration.DSDBM_AUDIBLE_INDICATORS_REPEAT_FLAG = dsdbm_enable_t.True;
                indicatorConfiguration.DSDBM_AUDIBLE_INDICATOR_PRIORITY = uicmau_indicatorPriority_t.DSDBM_MPT_RADIO_PRIORITY_MAJOR;
            }
        }

        /// <summary>
        /// Encapsulates the uniquifying factors of an audible indicator setting.
        /// Used in mapping from a unique setting to the index of the
        /// line item to which the setting is associated in the serialized type.
        /// </summary>
        private class AudibleIndicator
        {
            internal pcapps_mptToneSet_t Toneset
            {
                get;
                set;
            }

            internal uicmau_audibleIndicatorIdList_t IndicatorId
            {
                get;
                set;
            }

            internal int OptionId
            {
                get;
                set;
            }

            /// <summary>
            /// Keys built from the same three values compare equal, which lets the OnPreWrite map
            /// group records that share tone set, indicator id and option.
            /// </summary>
            public AudibleIndicator(pcapps_mptToneSet_t tonesetValue,
                uicmau_audibleIndicatorIdList_t indicatorIdValue,
                int optionIdValue)
            {
                this.Toneset = tonesetValue;
                this.IndicatorId = indicatorIdValue;
                this.OptionId = optionIdValue;
            }

            /// <summary>
            /// Any object that is null or not an AudibleIndicator compares unequal. Otherwise it
            /// uses the field-by-field comparison below.
            /// </summary>
            public override bool Equals(object obj)
            {
                AudibleIndicator rhs = obj as AudibleIndicator;
                if (rhs == null)
                {
                    return false;
                }
                return this.Equals(rhs);
            }

            /// <summary>
            /// All three properties must match. The tone set is the only one OnPreWrite changes
            /// after a key is built.
            /// </summary>
            public bool Equals(AudibleIndicator other)
            {
                return this.Toneset == other.Toneset &&
                       this.IndicatorId == other.IndicatorId &&
                       this.OptionId == other.OptionId;
            }

            /// <summary>
            /// Uses only the three properties that Equals compares, so two equal keys always
            /// produce the same hash.
            /// </summary>
            public override int GetHashCode()
            {
                return Convert.ToInt32(this.Toneset) << 2 +
                    Convert.ToInt32(this.IndicatorId) << 5 + OptionId;
            }
        }
    }
}
