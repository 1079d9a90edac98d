using System;
using System.Collections.Generic;
using ComVectorLib1;
using Microsoft.VisualBasic;
using Garteno.DataSchema;
using Garteno.Utilities;
using TerminalSupportSoftwareResources.Properties;
using Tiers;
using Tiers.T8100;
using Types;
using XpaCore;

namespace Tiers.T8200
{
	/// <summary>
	/// Every method works on an Iprovider or Itier that is passed in, and this class holds no
	/// fields of its own. The numeric conversions (IndividualBaseIdent, IDENTfromUNandIBI,
	/// UnitNumberTwoDigit, PFIX1327 and others) and RepeatRecordsByNetworkID come from clsMptBase.
	/// </summary>
	public class clsMPT : clsMptBase
	{
        /// <summary>
        /// Reads the value the user entered in the derived field, runs it through the inherited
        /// IndividualBaseIdent conversion and stores the result as the fleet's individual base
        /// ident on the same record. GetFleetIndividualNumber is the reverse direction.
        /// </summary>
        public void SetFleetIndividualNumber(Iprovider provider, string derivedFieldId, int recordNumber)
        {
            var fleetIndivNumber = provider.get_Field(derivedFieldId).get_ValueLong(recordNumber);
            fleetIndivNumber = IndividualBaseIdent(fleetIndivNumber);
            provider.get_Field("115.DSDBM_MPT_FLEET_INDIVIDUAL_BASE_IDENT").set_ValueLong(recordNumber, fleetIndivNumber);
        }

        /// <summary>
        /// Turns a user-facing individual number into the stored ident for one of six fixed field
        /// pairs. The value is converted only when the dialling scheme is not
        /// 4-digit-with-leading-9 and the value is non-zero. The destination is picked by the
        /// switch below, so derivedFieldId must be one of the six listed IDs.
        /// </summary>
        public virtual void ConvertMPT1343ToMPT1327(Iprovider provider, string derivedFieldId, int recordNumber)
        {
            var value = provider.get_Field(derivedFieldId).get_ValueLong(recordNumber);
            // The dialling scheme is read from the same record number as the value, so this
            // expects a fleet ID record.
            var diallingScheme = (dsdbm_diallingScheme_t)provider.get_Field("115.DSDBM_MPT_DIALLING_SCHEME").get_ValueLong(recordNumber);

            // In the 4-digit-with-leading-9 scheme the typed value is stored unchanged. Every
            // other scheme goes through the digit and ident conversion below.
            if (diallingScheme != dsdbm_diallingScheme_t.dsdbm_DS_4_digit_dialling_with_leading_9)
            {
                // For MPT 4 DIGIT DIALLING mode the 'Fleet High Individual Number' field
                //  is editable. In this case need to set the Individual Number Digits
                //  im scheme according to this number.  
                if (derivedFieldId == "115.DSDBM_MPT_FLEET_HIGH_INDIVIDUAL_NUM")
                {
                    // Sets the digits flag that ConvertMPT1327ToMPT1343 later reads to choose
                    // between the two-digit and three-digit conversion. For example, a fleet high
                    // individual number of 57 stores 0 and 250 stores 1. The flag changes only
                    // when this specific field is edited.
                    if ((value < 100))
                    {
                        provider.get_Field("115.DSDBM_MPT_INDIVIDUAL_NUMBER_DIGITS").set_ValueLong(recordNumber, 0);
                    }
                    else
                    {
                        provider.get_Field("115.DSDBM_MPT_INDIVIDUAL_NUMBER_DIGITS").set_ValueLong(recordNumber, 1);
                    }
                }

                // A zero value bypasses the conversion and is stored as zero.
                if ((value != 0))
                {
                    // The base ident is derived here from the fleet individual number on the same
                    // record. It is not read from the stored base ident field, so it follows the
                    // current individual number.
                    var individualNumber = provider.get_Field(PT.DSDBM_MPT_FLEET_INDIVIDUAL_NUM).get_ValueLong(recordNumber);
                    var individualBaseIdent = IndividualBaseIdent(individualNumber);
                    value = IDENTfromUNandIBI(value, individualBaseIdent);
                }
            }

            // Maps each derived UI field ID to the stored field that receives the converted value.
            // The same six pairs appear in ConvertMPT1327ToMPT1343, so the two switches must be
            // kept in step.
            string strMatchingField = string.Empty;
            switch (derivedFieldId)
            {
                case "115.DSDBM_MPT_FLEET_HIGH_INDIVIDUAL_NUM":
                    strMatchingField = "115.DSDBM_MPT_FLEET_HIGH_INDIVIDUAL";
                    break;
                case "115.DSDBM_MPT_PRIME_DESPATCHER_NUMBER":
                    strMatchingField = "115.DSDBM_MPT_PRIME_DESPATCHER_IDENT";
                    break;
                case "115.DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_NUM":
                    strMatchingField = "115.DSDBM_MPT_PRIME_EMERGENCY_IDENT";
                    break;
                case "120.DSDBM_MPT_RADIO_UNIT_ID_UI":
                    strMatchingField = "120.DSDBM_MPT_RADIO_UNIT_ID";
                    break;
                case "120.DSDBM_MPT_INDIVIDUAL_CALL_MIN_UI":
                    strMatchingField = "120.DSDBM_MPT_INDIVIDUAL_CALL_MIN";
                    break;
                case "120.DSDBM_MPT_INDIVIDUAL_CALL_MAX_UI":
                    strMatchingField = "120.DSDBM_MPT_INDIVIDUAL_CALL_MAX";
                    break;
            }
            // Writes to the record that was passed in, which is the same record the value and the
            // dialling scheme were read from.
            provider.get_Field(strMatchingField).set_ValueLong(recordNumber, value);
        }


        /// <summary>
        /// Stores the fleet group base ident computed by the inherited GetGroupBaseIdent for this
        /// record. The derived field's value is not read here. GetFleetGroupNumber performs the
        /// reverse conversion.
        /// </summary>
        public void SetFleetGroupNumber(Iprovider provider, string derivedFieldId, int recordNumber)
        {
            provider.get_Field("115.DSDBM_MPT_GROUP_BASE_IDENT").set_ValueLong(recordNumber, GetGroupBaseIdent(provider, recordNumber));
        }

        /// <summary>
        /// Group-number counterpart of ConvertMPT1343ToMPT1327. Besides fleet ID fields, it also
        /// handles the group grid field 121.DSDBM_MPT_GROUP_NUMBER, whose record number belongs to
        /// the groups table and not to a network.
        /// </summary>
        public virtual void SetFleetHighGroupNumber(Iprovider provider, string derivedFieldId, int recordNumber)
        {
            string strMatchingField = string.Empty;
            // Holds the fleet ID record used for the dialling scheme, the digit flag and the ident
            // conversion. It starts as the caller's record and changes only in the group grid
            // case.
            int MPTNetworkRecNr = recordNumber;

            switch (derivedFieldId)
            {
                case "115.DSDBM_MPT_FLEET_HIGH_GROUP_NUMBER":
                    strMatchingField = "115.DSDBM_MPT_FLEET_HIGH_GROUP_NUM";
                    break;
                case "115.DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_NUM":
                    strMatchingField = "115.DSDBM_MPT_PRIME_EMERGENCY_IDENT";
                    break;
                case "120.DSDBM_MPT_GROUP_CALL_MIN_UI":
                    strMatchingField = "120.DSDBM_MPT_GROUP_CALL_MIN";
                    break;
                case "120.DSDBM_MPT_GROUP_CALL_MAX_UI":
                    strMatchingField = "120.DSDBM_MPT_GROUP_CALL_MAX";
                    break;
                // For a groups record, its network ID is looked up in the fleet ID table to find
                // that network's record. For example, if group record 7 carries network ID 2,
                // FindLong returns the fleet ID record whose network ID is 2.
                case "121.DSDBM_MPT_GROUP_NUMBER":
                    strMatchingField = "121.DSDBM_MPT_GROUP_IDENT";
                    // Need to look up the correct MPT record number, as only the group record number is known in the grid
                    MPTNetworkRecNr = provider.Items[(int)dsdbm_items_main.dsdbm_MPT_FLEET_ID]
                                .Fields[PT.DSDBM_MPT_FLEET_ID_NETWORK_ID]
                                .FindLong(provider.Items[(int)dsdbm_items_main.dsdbm_MPT_GROUPS]
                                    .Fields[PT.DSDBM_MPT_GROUPS_NETWORK_ID]
                                    .get_ValueLong(recordNumber));
                    break;
            }

            // This value is read at the caller's record, while the dialling scheme, the digit flag
            // and the ident conversion use the network record.
            var fleetHighGroup = provider.get_Field(derivedFieldId).get_ValueLong(recordNumber);
            // The scheme comes from the network's fleet record, so a group row follows its own
            // network's dialling scheme.
            var diallingScheme = (dsdbm_diallingScheme_t)provider.get_Field("115.DSDBM_MPT_DIALLING_SCHEME").get_ValueLong(MPTNetworkRecNr);

            // Just as for individual numbers, the 4-digit-with-leading-9 scheme stores the typed
            // value without conversion.
            if (diallingScheme != dsdbm_diallingScheme_t.dsdbm_DS_4_digit_dialling_with_leading_9)
            {
                // For MPT 4 DIGIT DIALLING mode the 'Fleet High Group Number' field
                //  is editable. In this case need to set the Group Number Digits
                //  im scheme according to this number.  
                if (derivedFieldId == "115.DSDBM_MPT_FLEET_HIGH_GROUP_NUMBER")
                {
                    // For example, a fleet high group number of 42 sets the group digits flag to 0
                    // and 150 sets it to 1. The flag is written on the network record.
                    if ((fleetHighGroup < 100))
                    {
                        provider.get_Field("115.DSDBM_MPT_GROUP_NUMBER_DIGITS").set_ValueLong(MPTNetworkRecNr, 0);
                    }
                    else
                    {
                        provider.get_Field("115.DSDBM_MPT_GROUP_NUMBER_DIGITS").set_ValueLong(MPTNetworkRecNr, 1);
                    }
                }

                // Need to make GroupIdent dependent on the number of digits
                if (fleetHighGroup != 0)
                {
                    // Runs after the digits flag is updated, so a conversion that depends on the
                    // number of digits, as the comment above says, sees the flag value just
                    // written for this network. Zero is never converted.
                    fleetHighGroup = GetIdentFromGroupNumber(provider, fleetHighGroup, MPTNetworkRecNr);
                }
            }

            // The result goes back to the caller's record, which is the group row in the 121 case
            // and not the network record.
            provider.get_Field(strMatchingField).set_ValueLong(recordNumber, fleetHighGroup);
        }


        /// <summary>
        /// Reads the stored fleet individual base ident, converts it with the inherited
        /// FleetIndividualNumber and shows the result in the derived field on the same record. This
        /// is the reverse of SetFleetIndividualNumber.
        /// </summary>
        public void GetFleetIndividualNumber(Iprovider provider, string derivedFieldId, int recordNumber)
        {
            var fleetIndivNumber = provider.get_Field("115.DSDBM_MPT_FLEET_INDIVIDUAL_BASE_IDENT").get_ValueLong(recordNumber);
            fleetIndivNumber = FleetIndividualNumber(fleetIndivNumber);
            provider.get_Field(derivedFieldId).set_ValueLong(recordNumber, fleetIndivNumber);
        }

        /// <summary>
        /// Reverse of ConvertMPT1343ToMPT1327. It reads the stored ident, converts it back to a
        /// user-facing unit number when the scheme is not 4-digit-with-leading-9 and the value is
        /// non-zero, and writes it to the derived field.
        /// </summary>
        public virtual void ConvertMPT1327ToMPT1343(Iprovider provider, string derivedFieldID, int recordNr)
        {
            string matchingField = string.Empty;
            switch (derivedFieldID)
            {
                case "115.DSDBM_MPT_FLEET_HIGH_INDIVIDUAL_NUM":
                    matchingField = "115.DSDBM_MPT_FLEET_HIGH_INDIVIDUAL";
                    break;
                case "115.DSDBM_MPT_PRIME_DESPATCHER_NUMBER":
                    matchingField = "115.DSDBM_MPT_PRIME_DESPATCHER_IDENT";
                    break;
                case "115.DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_NUM":
                    matchingField = "115.DSDBM_MPT_PRIME_EMERGENCY_IDENT";
                    break;
                case "120.DSDBM_MPT_RADIO_UNIT_ID_UI":
                    matchingField = "120.DSDBM_MPT_RADIO_UNIT_ID";
                    break;
                case "120.DSDBM_MPT_INDIVIDUAL_CALL_MIN_UI":
                    matchingField = "120.DSDBM_MPT_INDIVIDUAL_CALL_MIN";
                    break;
                case "120.DSDBM_MPT_INDIVIDUAL_CALL_MAX_UI":
                    matchingField = "120.DSDBM_MPT_INDIVIDUAL_CALL_MAX";
                    break;
            }

            // Reads from the stored field paired with the derived ID, so derivedFieldID must be
            // one of the six listed cases.
            int value = provider.get_Field(matchingField).get_ValueLong(recordNr);
            var diallingScheme = (dsdbm_diallingScheme_t)provider.get_Field("115.DSDBM_MPT_DIALLING_SCHEME").get_ValueLong(recordNr);

            // Zero and the 4-digit-with-leading-9 scheme both pass the stored value through
            // unchanged.
            if (diallingScheme != dsdbm_diallingScheme_t.dsdbm_DS_4_digit_dialling_with_leading_9 &&
                value != 0)
            {
                // Uses the stored base ident, not one recomputed from the fleet individual number
                // as the forward direction does.
                var individualBaseIdent =
                    provider.get_Field("115.DSDBM_MPT_FLEET_INDIVIDUAL_BASE_IDENT").get_ValueLong(recordNr);

                // The digits flag written by ConvertMPT1343ToMPT1327 selects the conversion: 0
                // selects the two-digit form, and any other value selects the three-digit form.
                if (provider.get_Field("115.DSDBM_MPT_INDIVIDUAL_NUMBER_DIGITS").get_ValueLong(recordNr) == 0)
                {
                    value = UnitNumberTwoDigit(value, individualBaseIdent);
                }
                else
                {
                    value = UnitNumberThreeDigit(value, individualBaseIdent);
                }
            }

            // The derived field is always written, even when no conversion took place.
            provider.get_Field(derivedFieldID).set_ValueLong(recordNr, value);
        }

        /// <summary>
        /// Fills the derived fleet group number from the stored group base ident. A stored zero
        /// stays zero and is not passed to FleetGroupNumber.
        /// </summary>
        public void GetFleetGroupNumber(Iprovider provider, string derivedFieldId, int recordNumber)
        {
            int fleetGroupNum = provider.get_Field("115.DSDBM_MPT_GROUP_BASE_IDENT").get_ValueLong(recordNumber);
            if (fleetGroupNum != 0)
            {
                fleetGroupNum = FleetGroupNumber(fleetGroupNum);
            }
            provider.get_Field(derivedFieldId).set_ValueLong(recordNumber, fleetGroupNum);
        }

        /// <summary>
        /// Reverse of SetFleetHighGroupNumber. It reads the stored group ident and converts it back
        /// to a group number for display, using the same fixed field pairs and the same group grid
        /// record lookup.
        /// </summary>
        public virtual void GetFleetHighGroupNumber(Iprovider provider, string derivedFieldId, int recordNumber)
        {
            string strMatchingField = string.Empty;
            int MPTNetworkRecNr = recordNumber;

            switch (derivedFieldId)
            {
                case "115.DSDBM_MPT_FLEET_HIGH_GROUP_NUMBER":
                    strMatchingField = "115.DSDBM_MPT_FLEET_HIGH_GROUP_NUM";
                    break;
                case "115.DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_NUM":
                    strMatchingField = "115.DSDBM_MPT_PRIME_EMERGENCY_IDENT";
                    break;
                case "120.DSDBM_MPT_GROUP_CALL_MIN_UI":
                    strMatchingField = "120.DSDBM_MPT_GROUP_CALL_MIN";
                    break;
                case "120.DSDBM_MPT_GROUP_CALL_MAX_UI":
                    strMatchingField = "120.DSDBM_MPT_GROUP_CALL_MAX";
                    break;
                // The group grid only knows the groups table record, so the matching fleet ID
                // record is found through the shared network ID, the same way as in
                // SetFleetHighGroupNumber.
                case "121.DSDBM_MPT_GROUP_NUMBER":
                    strMatchingField = "121.DSDBM_MPT_GROUP_IDENT";
                    // Need to look up the correct MPT record number, as only the group record number is known in the grid
                    MPTNetworkRecNr = provider.Items[(int)dsdbm_items_main.dsdbm_MPT_FLEET_ID]
                                .Fields[PT.DSDBM_MPT_FLEET_ID_NETWORK_ID]
                                .FindLong(provider.Items[(int)dsdbm_items_main.dsdbm_MPT_GROUPS]
                                    .Fields[PT.DSDBM_MPT_GROUPS_NETWORK_ID]
                                    .get_ValueLong(recordNumber));
                    break;
            }

            // The stored value is read at the caller's record. Only the scheme and the conversion
            // use the network record.
            int value = provider.get_Field(strMatchingField).get_ValueLong(recordNumber);
            var diallingScheme = (dsdbm_diallingScheme_t)provider.get_Field("115.DSDBM_MPT_DIALLING_SCHEME").get_ValueLong(MPTNetworkRecNr);

            if (diallingScheme != dsdbm_diallingScheme_t.dsdbm_DS_4_digit_dialling_with_leading_9 &&
                value != 0)
            {
                // The fleet high group number itself is decoded from the network's digit count,
                // and every other group field is decoded relative to the fleet high group number.
                if (derivedFieldId == "115.DSDBM_MPT_FLEET_HIGH_GROUP_NUMBER")
                {
                    value = GetGroupNumFromGroupIdentBasedOnNumberOfDigits(provider, value, MPTNetworkRecNr);
                }
                else
                {
                    value = GetGroupNumFromGroupIdentBasedOnFleetHighGroupNumber(provider, value, MPTNetworkRecNr);
                }
            }
            // Zero values and the 4-digit-with-leading-9 scheme leave the stored value unchanged
            // in the derived field.
            provider.get_Field(derivedFieldId).set_ValueLong(recordNumber, value);
        }


        /// <summary>
        /// Shows the stored fleet prefix in the derived field. It uses the inherited
        /// NumberPrefix1343 conversion except in the 4-digit-with-leading-9 scheme, where the value
        /// is copied unchanged.
        /// </summary>
        public void GetFleetNumberPrefix(Iprovider provider, string derivedFieldId, int recordNumber)
        {
            int fleetPrefix;
            fleetPrefix = provider.get_Field("115.DSDBM_MPT_FLEET_PREFIX").get_ValueLong(recordNumber);
            // The scheme is read from the fleet ID table at recordNumber, so recordNumber must be
            // a fleet ID record.
            var diallingScheme = provider.Items[(int) dsdbm_items_main.dsdbm_MPT_FLEET_ID].Fields[PT.DSDBM_MPT_DIALLING_SCHEME].get_ValueLong(recordNumber);
            if (diallingScheme != (int)dsdbm_diallingScheme_t.dsdbm_DS_4_digit_dialling_with_leading_9)
            {
                provider.get_Field(derivedFieldId).set_ValueLong(recordNumber, NumberPrefix1343(fleetPrefix));
            }
            else
            {
                provider.get_Field(derivedFieldId).set_ValueLong(recordNumber, fleetPrefix);
            }
        }

        /// <summary>
        /// Reverse of GetFleetNumberPrefix. It stores the derived prefix through PFIX1327, or
        /// copies it unchanged in the 4-digit-with-leading-9 scheme.
        /// </summary>
        public void SetFleetNumberPrefix(Iprovider provider, string derivedFieldId, int recordNumber)
        {
            int fleetPrefix = provider.get_Field(derivedFieldId).get_ValueLong(recordNumber);
            var diallingScheme = provider.Items[(int)dsdbm_items_main.dsdbm_MPT_FLEET_ID].Fields[PT.DSDBM_MPT_DIALLING_SCHEME].get_ValueLong(recordNumber);
            if (diallingScheme != (int)dsdbm_diallingScheme_t.dsdbm_DS_4_digit_dialling_with_leading_9)
            {
                provider.get_Field("115.DSDBM_MPT_FLEET_PREFIX").set_ValueLong(recordNumber, PFIX1327(fleetPrefix));
            }
            else
            {
                provider.get_Field("115.DSDBM_MPT_FLEET_PREFIX").set_ValueLong(recordNumber, fleetPrefix);
            }
        }


        /// <summary>
        /// Accepts prime despatcher numbers from 0 to 8100 inclusive: for example, 8100 returns
        /// true and 8101 or -1 returns false. When showErrors is false the check is silent, so it
        /// can be used to test a value without any message appearing.
        /// </summary>
        public bool ValidateMPT1327PrimeDespatcherNumber(Itier tier, int value, bool showErrors = true)
        {
             // The non-short-circuit | evaluates both comparisons, but neither has side effects,
             // so the result is a plain OR.
             if (value > 8100 | value < 0)
                {
                    if (showErrors)
                    {
                        // The range ends are passed as message arguments, so they must be kept in
                        // step with the comparison above.
                        tier.Messenger.MsgBox(Resources.TheValueMustBeInTheRange_Tk0__Tk1_, MsgBoxStyle.Exclamation, 0.ToString(), 8100.ToString());
                    }
                    return false;
                }
             return true;
        }

        /// <summary>
        /// Resets a value to zero if the record forces the value to be read only
        /// </summary>
        /// <param name="objTier">The tier</param>
        /// <param name="lngRecordNr">The target record</param>
        /// <param name="UIidBasedOn">The read-only value to be set to zero</param>
        /// <param name="blnMsgDisplayed">True if a field validation message has already been displayed, to prevent multiple messages</param>
        public void ValidateZeroDependency(Itier objTier, int lngRecordNr, string UIidBasedOn, bool blnMsgDisplayed = false)
        {
            // Nothing happens when the dependent field is already zero. Otherwise the field is
            // forced to zero, with at most one message.
            if (objTier.CurrentProvider.get_Field(UIidBasedOn).get_ValueLong(lngRecordNr) != 0)
            {
                if (!blnMsgDisplayed)
                {
                    string strLabel = objTier.Messenger.GetFieldLabel(UIidBasedOn);
                    // The label "Num" is replaced with "Group Own Num" in the message.
                    if (strLabel == "Num")
                    {
                        strLabel = "Group Own Num";
                    }
                    string prompt = Resources.The_Tk0_WillBeSetTo0WhenTheCurrentFieldIs0;
                    objTier.Messenger.MsgBox(prompt, MsgBoxStyle.Exclamation, strLabel);
                }
                // The zero is written whether or not the message was shown, so setting
                // blnMsgDisplayed only suppresses the message.
                objTier.CurrentProvider.get_Field(UIidBasedOn).set_ValueLong(lngRecordNr, 0);
                blnMsgDisplayed = true;
            }
        }

        /// <summary>
        /// Checks the MAX value is greater than the minimum value and displays a warning
        /// </summary>
        /// <param name="objTier">The active tier</param>
        /// <param name="lngValue">The current (maximum) value</param>
        /// <param name="lngRecordNr">The target record number</param>
        /// <param name="strMinFieldID">The field ID of the minimum value</param>
        /// <returns>True</returns>
        public bool ValidateMax(Itier objTier, int lngValue, int lngRecordNr, string strMinFieldID)
        {
            // The label is fetched before the comparison, so it is looked up on every call,
            // including calls that pass.
            string strLabel = objTier.Messenger.GetFieldLabel(strMinFieldID);

            int lngMinValue = objTier.CurrentProvider.get_Field(strMinFieldID).get_ValueLong(lngRecordNr);

            // An equal minimum passes. For example, max 10 with min 15 shows the message, lowers
            // the min to 10 and returns false, while max 15 with min 15 returns true.
            if (lngValue < lngMinValue)
            {
                string prompt = Resources.TheValueMustBeGreaterThanOrEqualToThe_Tk0_;
                objTier.Messenger.MsgBox(prompt, MsgBoxStyle.Exclamation, strLabel);
                // The minimum is lowered to the new maximum so the pair is consistent again, even
                // though false is returned.
                objTier.CurrentProvider.get_Field(strMinFieldID).set_ValueLong(lngRecordNr, lngValue);

                return false;
            }

            return true;
        }

        /// <summary>
        /// Checks that the current MIN value is less than the corresponding Max value,
        /// and sets the MAX value to the Min value if necessary
        /// </summary>
        /// <param name="tier">The active tier</param>
        /// <param name="value">The MIN value to check</param>
        /// <param name="recordNumber">The target record number</param>
        /// <param name="maxFieldId">The field ID of the MAX value</param>
        /// <returns></returns>
        public bool ValidateMin(Itier tier, int value, int recordNumber, string maxFieldId)
        {
            // Unlike ValidateMax, no message is shown and no field is changed immediately. The max
            // update is registered with the validator as a side effect.
            var max = tier.CurrentProvider.get_Field(maxFieldId).get_ValueLong(recordNumber);
            // For example, min 20 against max 12 registers a side effect that raises the max to
            // 20. An equal value registers nothing.
            if (value > max)
            {
                 tier.Validator.AddSideEffect(() =>
                    tier.CurrentProvider.get_Field(maxFieldId).set_ValueLong(recordNumber, value)
                    );
            }

            return true; // true so that this is only a warning, hence not preventing the value edited
        }

        /// <summary>
        /// Checks that two fields are either both zero or both non-zero, and shows a message and
        /// returns false when exactly one is zero. For example, 5 and 0 fail, while 0 and 0 or 3
        /// and 4 pass.
        /// </summary>
        public bool BothZeroCheck(Itier objTier, string fieldID1, string fieldID2)
        {
            Iprovider objProvider = objTier.CurrentProvider;
            // The record is not passed in. It is the current MPT network ID held at record 1 of
            // the runtime item, used directly as a record number in both fields.
            int NetworkRecordNr = objProvider.Items[(int) dsdbm_items_main.dsdbm_XPA_RUNTIME].Fields[PT.DSDBM_CURRENT_MPT_NETWORK_ID].get_ValueLong(1);
            int field1Val = objProvider.get_Field(fieldID1).get_ValueLong(NetworkRecordNr);
            int field2Val = objProvider.get_Field(fieldID2).get_ValueLong(NetworkRecordNr);
            // The message labels are looked up by each field's UIID, not by the field IDs that
            // were passed in.
            string uiid1 = objProvider.get_Field(fieldID1).UIID;
            string uiid2 = objProvider.get_Field(fieldID2).UIID;

            // If only one of the two values is zero then give warning
            if (((field1Val != 0) & (field2Val == 0)) | ((field1Val == 0) & (field2Val != 0)))
            {
                string strLabel1 = objTier.Messenger.GetFieldLabel(uiid1);
                string strLabel2 = objTier.Messenger.GetFieldLabel(uiid2);
                string prompt = Resources.Both_Tk0_And_Tk1_MustBe0;
                // tk0 and tk1 must be 0
                objTier.Messenger.MsgBox(prompt, MsgBoxStyle.Exclamation, strLabel1, strLabel2);
                return false;
            }
            return true;
        }

		// GetAvailableMPTNetworkIDs fills the list with the MPT Network IDs that are not used
		// by the other networks in the provider.  (f.ex when a network is deleted its 
		// ID is then available)
        public void GetAvailableMPTNetworkIDs(Iprovider provider, string uiid, int recordNumber, List<string> xComboItems)
        {
            // The ID tracker field supplies both the range of possible IDs (Min to Max) and the
            // IDs already used by each network record.
            IdbField mptNetworkIDTracker = provider.Items[(int)dsdbm_items_main.dsdbm_MPT_NETWORK_ID].Fields[PT.DSDBM_MPT_NETWORK_IDTRACKER];
            
            // The first ID replaces the existing entry at index Min - 1, and later IDs are
            // appended. The list must therefore already hold at least Min entries. For example,
            // with Min 1 the list must not be empty.
            bool firstValue = true;
            for (int i = Convert.ToInt32(mptNetworkIDTracker.Min); i <= Convert.ToInt32(mptNetworkIDTracker.Max); i++)
            {
                if (!firstValue)
                {
                    xComboItems.Add(Convert.ToString(i));
                }
                else
                {
                    xComboItems[i-1] = Convert.ToString(i);
                    firstValue = false;
                }
            }

            // IDs used by every network record except recordNumber are removed, so the current
            // network's own ID stays selectable. For example, with Min 1, Max 4 and records 1 to 3
            // holding IDs 1, 3 and 4, editing record 2 leaves "2" and "3".
            for (int j = 1; j <= mptNetworkIDTracker.RecordCount; j++)
            {
                if (j != recordNumber)
                {
                    int indx = xComboItems.IndexOf(Convert.ToString(mptNetworkIDTracker.get_ValueLong(j)));
                    if (indx >= 0)
                    {
                        xComboItems.RemoveAt(indx);
                    }	
                }
            }
        }

		/// <summary>
		/// Finds the next available uid for DMR Network Identity Codes
		/// </summary>
		/// <returns>Int - a unique DMR Network ID</returns>
		/// <remarks></remarks>
		private int FindNextAvailableDmrNicUid(Iprovider provider)
		{
			// Probes UIDs upward from 0 until FindLong reports -1, meaning no NIC record uses that
			// value. For example, if the existing UIDs are 0, 1 and 3, the result is 2.
			int result = 0;
			
			IdbField dmrNidccsUid = provider.Items[(int)dsdbm_items_main.dsdbm_DMR_NIC].Fields[PT.DSDBM_DMR_NETWORK_IDENTITY_CODES_UID];

			while (( dmrNidccsUid.FindLong(result) != -1))
			{		
				result = result + 1;
			}
			return result;
		}

        /// <summary>
        /// Runs after a network record has been appended. It gives the new network the next free ID
        /// and a generated label, then adds one record tagged with that ID to each per-network
        /// table. DMR tiers also get DMR NIC, channel and parameter records. A group record is
        /// added only when zone workgroups are off. Always returns true.
        /// </summary>
        public bool OnPostAddNetwork(Itier objTier)
		{
			int newRecordNumber = 0;
			
            IdbItem mptNetwork = objTier.CurrentProvider.Items[(int)dsdbm_items_main.dsdbm_MPT_NETWORK_ID];
			// The appended network is taken to be the last record.
			int addedRecordnr = mptNetwork.RecordCount;
            // The new ID comes from the tracker field, and every child record added below is
            // tagged with this value.
            int newValue = objTier.CurrentProvider.get_Field(PT.DSDBM_MPT_NETWORK_IDTRACKER).GetNextAvailableId();
			mptNetwork.Fields[PT.DSDBM_MPT_NETWORK_IDTRACKER].set_ValueLong(addedRecordnr, newValue);
            // The label is generated from the Network and Net format strings with the new ID,
            // relative to the records already in the network table.
            mptNetwork.Fields[PT.DSDBM_MPT_NETWORK_LABEL].set_ValueString(addedRecordnr, TierSupport.gobjLocalTier.AlphaLabelUtil.GetNewLabel(addedRecordnr, objTier.CurrentProvider.Items[(int)dsdbm_items_main.dsdbm_MPT_NETWORK_ID], string.Format(Resources.Network_Tk0_,newValue), PT.DSDBM_MPT_NETWORK_LABEL, Resources.Network_Tk0_, Resources.Net_Tk0_, newValue));
			
			Iprovider provider = objTier.CurrentProvider;
			// If we create a new network and we are in DMR or DMR_T_1996_SS 
			// programming mode then create a record in the DMR Network Identity Codes (NICs)
			// and history tables
			if (XpaCore.CommonGlobals.IsDmrProgTier(objTier.CurrentTierInfo.TierName))
			{
				IdbItem dmrNics = provider.Items[(int)dsdbm_items_main.dsdbm_DMR_NIC];
				// The UID is computed before the NIC record is added, so only existing records
				// take part in the search.
				int iNicUid = FindNextAvailableDmrNicUid(objTier.CurrentProvider);
				newRecordNumber = dmrNics.AddRecord();
				dmrNics.Fields[PT.DSDBM_DMR_NIC_NETWORK_ID].set_ValueLong(newRecordNumber, newValue);
				dmrNics.Fields[PT.DSDBM_DMR_NETWORK_IDENTITY_CODES_UID].set_ValueLong(newRecordNumber, iNicUid);
				
				IdbItem dmrChannels = provider.Items[(int)dsdbm_items_main.dsdbm_DMR_CHANNELS];
				newRecordNumber = dmrChannels.AddRecord();
				dmrChannels.Fields[PT.DSDBM_DMR_CHANNELS_NETWORK_ID].set_ValueLong(newRecordNumber, newValue);

				IdbItem dmrNetworkParams = provider.Items[(int)dsdbm_items_main.dsdbm_DMR_NETWORK_PARAMS];
				newRecordNumber = dmrNetworkParams.AddRecord();
				dmrNetworkParams.Fields[PT.DSDBM_DMR_NETWORK_PARAMS_NETWORK_ID].set_ValueLong(newRecordNumber, newValue);

                IdbItem dmrDataParams = provider.Items[(int)dsdbm_items_main.dsdbm_DMR_DATA_PARAMS];
				newRecordNumber = dmrDataParams.AddRecord();
				dmrDataParams.Fields[PT.DSDBM_DMR_DATA_PARAMS_NETWORK_ID].set_ValueLong(newRecordNumber, newValue);
			}

            IdbItem mptConvChannels = provider.Items[(int)dsdbm_items_main.dsdbm_MPT_CONVENTIONAL_CHANNELS];
            newRecordNumber = mptConvChannels.AddRecord();
            mptConvChannels.Fields[PT.DSDBM_MPT_CHANNELS_NETWORK_ID].set_ValueLong(newRecordNumber, newValue);
			
			IdbItem mptTrunked = provider.Items[(int)dsdbm_items_main.dsdbm_MPT_TRUNKED];
			newRecordNumber = mptTrunked.AddRecord();
			mptTrunked.Fields[PT.DSDBM_MPT_TRK_NETWORK_ID].set_ValueLong(newRecordNumber, newValue);
			// The new trunked record's RX and TX channel spacing text is read as a whole number
			// and rewritten through ConvertHzTokHz. Convert.ToInt32 throws if that text is not an
			// integer.
			int freq = Convert.ToInt32(mptTrunked.Fields[PT.DSDBM_MPT_TRK_RX_CHAN_SPACE_UI].get_ValueString(newRecordNumber));
			mptTrunked.Fields[PT.DSDBM_MPT_TRK_RX_CHAN_SPACE_UI].set_ValueString(newRecordNumber, CommonGlobals.ConvertHzTokHz(freq));
			freq = Convert.ToInt32(mptTrunked.Fields[PT.DSDBM_MPT_TRK_TX_CHAN_SPACE_UI].get_ValueString(newRecordNumber));
			mptTrunked.Fields[PT.DSDBM_MPT_TRK_TX_CHAN_SPACE_UI].set_ValueString(newRecordNumber, CommonGlobals.ConvertHzTokHz(freq));

            IdbItem mptNetworkIdentity = provider.Items[(int)dsdbm_items_main.dsdbm_MPT_NETWORK_IDENTITY];
            newRecordNumber = mptNetworkIdentity.AddRecord();
            mptNetworkIdentity.Fields[PT.DSDBM_MPT_NETWORK_IDENTITY_NETWORK_ID].set_ValueLong(newRecordNumber, newValue);

            IdbItem mptNetworkParams = provider.Items[(int)dsdbm_items_main.dsdbm_MPT_NETWORK_PARAMS];
			newRecordNumber = mptNetworkParams.AddRecord();
            mptNetworkParams.Fields[PT.DSDBM_MPT_NETWORK_PARAMS_NETWORK_ID].set_ValueLong(newRecordNumber, newValue);

            IdbItem mptHuntingParameters = provider.Items[(int)dsdbm_items_main.dsdbm_MPT_HUNTING_PARAMETERS];
            newRecordNumber = mptHuntingParameters.AddRecord();
            mptHuntingParameters.Fields[PT.DSDBM_MPT_HUNTING_PARAMETERS_NETWORK_ID].set_ValueLong(newRecordNumber, newValue);

            IdbItem mptDTMFDialling = provider.Items[(int)dsdbm_items_main.dsdbm_MPT_DTMF_DIALLING];
			newRecordNumber = mptDTMFDialling.AddRecord();
            mptDTMFDialling.Fields[PT.DSDBM_MPT_DTMF_DIALLING_NETWORK_ID].set_ValueLong(newRecordNumber, newValue);

			IdbItem mptFleetID = provider.Items[(int)dsdbm_items_main.dsdbm_MPT_FLEET_ID];
			newRecordNumber = mptFleetID.AddRecord();
            mptFleetID.Fields[PT.DSDBM_MPT_FLEET_ID_NETWORK_ID].set_ValueLong(newRecordNumber, newValue);
				
			IdbItem mptUnitID = provider.Items[(int)dsdbm_items_main.dsdbm_MPT_UNIT_ID];
			newRecordNumber = mptUnitID.AddRecord();
            mptUnitID.Fields[PT.DSDBM_MPT_UNIT_ID_NETWORK_ID].set_ValueLong(newRecordNumber, newValue);
				
			IdbItem mptDataParams = provider.Items[(int)dsdbm_items_main.dsdbm_MPT_DATA_PARAMS];
			newRecordNumber = mptDataParams.AddRecord();
            mptDataParams.Fields[PT.DSDBM_MPT_DATA_PARAMS_NETWORK_ID].set_ValueLong(newRecordNumber, newValue);
				
			IdbItem mptExternalCalls = provider.Items[(int)dsdbm_items_main.dsdbm_External_Calls];
			newRecordNumber = mptExternalCalls.AddRecord();
            mptExternalCalls.Fields[PT.DSDBM_MPT_EXTERNAL_CALLS_NETWORK_ID].set_ValueLong(newRecordNumber, newValue);
				
			IdbItem mptCallOptions = provider.Items[(int)dsdbm_items_main.dsdbm_MPT_CALL_OPTIONS];
			newRecordNumber = mptCallOptions.AddRecord();
            mptCallOptions.Fields[PT.DSDBM_MPT_CALL_OPTIONS_NETWORK_ID].set_ValueLong(newRecordNumber, newValue);
				
			IdbItem mptNormalHuntGroup = provider.Items[(int)dsdbm_items_main.dsdbm_MPT_NORMAL_HUNT_CHANNELS];
			newRecordNumber = mptNormalHuntGroup.AddRecord();
            mptNormalHuntGroup.Fields[PT.DSDBM_MPT_NORMAL_HUNT_CHANNELS_NETWORK_ID].set_ValueLong(newRecordNumber, newValue);
				
			IdbItem mptNIC = provider.Items[(int)dsdbm_items_main.dsdbm_MPT_NIC];
			newRecordNumber = mptNIC.AddRecord();
            mptNIC.Fields[PT.DSDBM_MPT_NIC_NETWORK_ID].set_ValueLong(newRecordNumber, newValue);
			
			bool useZoneWorkgroup = false;
            // The zone workgroup setting is optional. When the field is absent, useZoneWorkgroup
            // stays false and a group record is added. Only a stored value of 1 counts as on.
            if (provider.Items[(int)dsdbm_items_main.dsdbm_XPA_SETTINGS].Fields.Exists(PT.DSDBM_MPT_USE_ZONE_WORKGROUP_UI)) 
			{
                IdbField useZoneIds = provider.Items[(int)dsdbm_items_main.dsdbm_XPA_SETTINGS].Fields[PT.DSDBM_MPT_USE_ZONE_WORKGROUP_UI];
                useZoneWorkgroup = useZoneIds.get_ValueLong(1) == 1 ? true : false;
			}

            if (!useZoneWorkgroup) 
			{
                IdbItem mptGroups = provider.Items[(int)dsdbm_items_main.dsdbm_MPT_GROUPS];
                newRecordNumber = mptGroups.AddRecord();
                mptGroups.Fields[PT.DSDBM_MPT_GROUPS_NETWORK_ID].set_ValueLong(newRecordNumber, newValue);
			}

            // Runs after all tables have a record for the new network, and uses the new network ID
            // rather than a record number.
            TierSupport.gobjLocalTier.MPTGroups.InitialiseScanGroupLabels(objTier, newValue);

            return true;
        }

        /// <summary>
        /// Runs after a network record has been copied to lngRecordNr, and assumes the source
        /// network is the record directly before it. It gives the copy a new ID and label, repeats
        /// every child table's rows from the old ID to the new ID, refreshes DMR NIC UIDs where
        /// relevant, and finally selects the new network.
        /// </summary>
        public bool OnPostRepeatMPTNetwork(Itier objTier, int lngRecordNr)
        {
            var provider = objTier.CurrentProvider;
            OnChangeMPTNetwork(objTier, 1); // We need to update the repeating fields to work with the orignal network
            // The source network is taken as lngRecordNr - 1, so this relies on the copy having
            // been inserted immediately after its source.
            int oldNetworkID = provider.Items[(int)dsdbm_items_main.dsdbm_MPT_NETWORK_ID].Fields[PT.DSDBM_MPT_NETWORK_IDTRACKER].get_ValueLong(lngRecordNr - 1);

            IdbItem mptnetwork = provider.Items[(int)dsdbm_items_main.dsdbm_MPT_NETWORK_ID];

            // The new ID is allocated before any child rows are repeated, because every
            // RepeatRecordsByNetworkID call below needs it.
            int newValue = objTier.CurrentProvider.get_Field(PT.DSDBM_MPT_NETWORK_IDTRACKER).GetNextAvailableId();
            mptnetwork.Fields[PT.DSDBM_MPT_NETWORK_IDTRACKER].set_ValueLong(lngRecordNr, newValue);
            mptnetwork.Fields[PT.DSDBM_MPT_NETWORK_LABEL].set_ValueString(lngRecordNr, TierSupport.gobjLocalTier.AlphaLabelUtil.GetNewLabel(lngRecordNr, objTier.CurrentProvider.Items[(int)dsdbm_items_main.dsdbm_MPT_NETWORK_ID], string.Format(Resources.Network_Tk0_, newValue), PT.DSDBM_MPT_NETWORK_LABEL, Resources.Network_Tk0_, Resources.Net_Tk0_, newValue));
            // Each call passes one child table, its network ID field, the source ID and the new
            // ID. The status messages and conventional preset channels calls also pass an extra
            // field ID.
            RepeatRecordsByNetworkID(objTier, provider.Items[(int)dsdbm_items_main.dsdbm_MPT_CONVENTIONAL_CHANNELS],
                PT.DSDBM_MPT_CHANNELS_NETWORK_ID, oldNetworkID, newValue);
            RepeatRecordsByNetworkID(objTier, provider.Items[(int)dsdbm_items_main.dsdbm_MPT_TRUNKED], 
                PT.DSDBM_MPT_TRK_NETWORK_ID, oldNetworkID, newValue);
            RepeatRecordsByNetworkID(objTier, provider.Items[(int)dsdbm_items_main.dsdbm_MPT_NETWORK_IDENTITY], 
                PT.DSDBM_MPT_NETWORK_IDENTITY_NETWORK_ID, oldNetworkID, newValue);
            RepeatRecordsByNetworkID(objTier, provider.Items[(int)dsdbm_items_main.dsdbm_MPT_NETWORK_PARAMS],
                PT.DSDBM_MPT_NETWORK_PARAMS_NETWORK_ID, oldNetworkID, newValue);
            RepeatRecordsByNetworkID(objTier, provider.Items[(int)dsdbm_items_main.dsdbm_MPT_HUNTING_PARAMETERS],
                PT.DSDBM_MPT_HUNTING_PARAMETERS_NETWORK_ID, oldNetworkID, newValue);
            RepeatRecordsByNetworkID(objTier, provider.Items[(int)dsdbm_items_main.dsdbm_MPT_DTMF_DIALLING],
                PT.DSDBM_MPT_DTMF_DIALLING_NETWORK_ID, oldNetworkID, newValue);
            RepeatRecordsByNetworkID(objTier, provider.Items[(int)dsdbm_items_main.dsdbm_MPT_FLEET_ID],
                PT.DSDBM_MPT_FLEET_ID_NETWORK_ID, oldNetworkID, newValue);
            RepeatRecordsByNetworkID(objTier, provider.Items[(int)dsdbm_items_main.dsdbm_MPT_UNIT_ID],
                PT.DSDBM_MPT_UNIT_ID_NETWORK_ID, oldNetworkID, newValue);
            RepeatRecordsByNetworkID(objTier, provider.Items[(int)dsdbm_items_main.dsdbm_MPT_DATA_PARAMS],
                PT.DSDBM_MPT_DATA_PARAMS_NETWORK_ID, oldNetworkID, newValue);
            RepeatRecordsByNetworkID(objTier, provider.Items[(int)dsdbm_items_main.dsdbm_External_Calls],
                PT.DSDBM_MPT_EXTERNAL_CALLS_NETWORK_ID, oldNetworkID, newValue);
            RepeatRecordsByNetworkID(objTier, provider.Items[(int)dsdbm_items_main.dsdbm_MPT_CALL_OPTIONS],
                PT.DSDBM_MPT_CALL_OPTIONS_NETWORK_ID, oldNetworkID, newValue);
            RepeatRecordsByNetworkID(objTier, provider.Items[(int)dsdbm_items_main.dsdbm_MPT_NORMAL_HUNT_CHANNELS],
                PT.DSDBM_MPT_NORMAL_HUNT_CHANNELS_NETWORK_ID, oldNetworkID, newValue);
            RepeatRecordsByNetworkID(objTier, provider.Items[(int)dsdbm_items_main.dsdbm_MPT_NIC],
                PT.DSDBM_MPT_NIC_NETWORK_ID, oldNetworkID, newValue);
            RepeatRecordsByNetworkID(objTier, provider.Items[(int)dsdbm_items_main.dsdbm_MPT_GROUPS],
                PT.DSDBM_MPT_GROUPS_NETWORK_ID, oldNetworkID, newValue);
            RepeatRecordsByNetworkID(objTier, provider.Items[(int)dsdbm_items_main.dsdbm_MPT_GROUP_SCAN_LABELS],
                PT.DSDBM_MPT_GROUP_SCAN_LABELS_NETWORK_ID, oldNetworkID, newValue);
            RepeatRecordsByNetworkID(objTier, provider.Items[(int)dsdbm_items_main.dsdbm_MPT_SDM_STRINGS],
                PT.DSDBM_MPT_SDM_STRINGS_NETWORK_ID, oldNetworkID, newValue);
            RepeatRecordsByNetworkID(objTier, provider.Items[(int)dsdbm_items_main.dsdbm_MPT_PRESET_CALL],
                PT.DSDBM_MPT_PRESET_CALL_NETWORK_ID, oldNetworkID, newValue);
            RepeatRecordsByNetworkID(objTier, provider.Items[(int)dsdbm_items_main.dsdbm_no_5digit_params],
                PT.DSDBM_MPT_5_DIGIT_LOOKUP_NETWORK_ID, oldNetworkID, newValue);
            RepeatRecordsByNetworkID(objTier, provider.Items[(int)dsdbm_items_main.dsdbm_MPT_ANNOUNCEMENT_FLEET],
                PT.DSDBM_MPT_ANN_FLEET_NETWORK_ID, oldNetworkID, newValue);
            RepeatRecordsByNetworkID(objTier, provider.Items[(int)dsdbm_items_main.dsdbm_MPT_ANNOUNCEMENT_INTERFLEET], 
                PT.DSDBM_MPT_ANN_INTERFLEET_NETWORK_ID, oldNetworkID, newValue);
            RepeatRecordsByNetworkID(objTier, provider.Items[(int)dsdbm_items_main.dsdbm_MPT_ACQUISITION_AUTHORISATION],
                PT.DSDBM_MPT_ACQUISITION_AUTHORISATION_NETWORK_ID, oldNetworkID, newValue);
            RepeatRecordsByNetworkID(objTier, provider.Items[(int)dsdbm_items_main.dsdbm_MPT_PREFERRED_NDD],
                PT.DSDBM_MPT_PREF_NDD_NETWORK_ID, oldNetworkID, newValue);
            RepeatRecordsByNetworkID(objTier, provider.Items[(int)dsdbm_items_main.dsdbm_MPT_STATUS_MSGS],
                PT.DSDBM_MPT_STATUS_MSGS_NETWORK_ID, oldNetworkID, newValue, PT.DSDBM_MPT_STATUS_IDTRACKER);
            RepeatRecordsByNetworkID(objTier, provider.Items[(int)dsdbm_items_main.dsdbm_MPT_CONVENTIONAL_PRESET_CHANNELS], 
                PT.DSDBM_MPT_CONV_CHANNELS_NETWORK_ID, oldNetworkID, newValue, PT.DSDBM_MPT_PRESET_CALL_ID);
            // DMR tiers repeat the DMR tables, while MPT tiers repeat the non-applicable
            // conventional channels instead. The same split appears in delete and renumber, so the
            // three must be changed together.
            if (CommonGlobals.IsDmrProgTier(objTier.CurrentTierInfo.TierName))
			{
				RepeatRecordsByNetworkID(objTier, provider.Items[(int)dsdbm_items_main.dsdbm_DMR_NIC], 
                    PT.DSDBM_DMR_NIC_NETWORK_ID, oldNetworkID, newValue);
                RepeatRecordsByNetworkID(objTier, provider.Items[(int)dsdbm_items_main.dsdbm_DMR_CHANNELS],
                    PT.DSDBM_DMR_CHANNELS_NETWORK_ID, oldNetworkID, newValue);
				RepeatRecordsByNetworkID(objTier, provider.Items[(int)dsdbm_items_main.dsdbm_DMR_NETWORK_PARAMS],
                    PT.DSDBM_DMR_NETWORK_PARAMS_NETWORK_ID, oldNetworkID, newValue);
				RepeatRecordsByNetworkID(objTier, provider.Items[(int)dsdbm_items_main.dsdbm_DMR_DATA_PARAMS], 
                    PT.DSDBM_DMR_DATA_PARAMS_NETWORK_ID, oldNetworkID, newValue);
                RepeatRecordsByNetworkID(objTier, provider.Items[(int)dsdbm_items_main.dsdbm_MPT1327_Fleet_DMR],
                    PT.DSDBM_MPT1327_FLEET_NETWORK_ID, oldNetworkID, newValue);
				
				// Runs after the DMR NIC rows are repeated, because it looks those rows up by the
				// new network ID.
				ValidateRepeatedNicRecords(objTier, newValue);
			}
			else // MPT Mode
			{
				RepeatRecordsByNetworkID(objTier, provider.Items[(int)dsdbm_items_main.dsdbm_MPT_NON_APP_CONV_CHANNELS],
                    PT.DSDBM_MPT_NON_APPLICABLE_CHANS_NETWORK_ID, oldNetworkID, newValue);
			}
			// Switches the repeating fields to the new copy once every table holds its rows.
			OnChangeMPTNetwork(objTier, lngRecordNr);
			return true;
		}
		
		/// <summary>
		/// Gives each NIC record of the newly repeated network a fresh UID, and repeats that NIC's
		/// acquisition-authorisation and site-preference rows from the old UID to the new one.
		/// </summary>
		private void ValidateRepeatedNicRecords(Itier objTier, int lngNewMPTNetworkID)
		{
			int[] aryMatchFND = null;
			Iprovider provider = objTier.CurrentProvider;
			
			// Get a list of all NIC records that have a network ID = NewMPTNetworkID
			if (provider.Items[(int)dsdbm_items_main.dsdbm_DMR_NIC].GetMatchingValuesListLong(PT.DSDBM_DMR_NIC_NETWORK_ID, new []{lngNewMPTNetworkID}, ref aryMatchFND))
			{			
				int networkCodeUID = 0;
				int newUID = 0;
				foreach (int count in aryMatchFND)
				{
					// The current UID is still the one shared with the source network's NIC, so it
					// is read before being replaced and then used as the source key for the
					// repeats below.
					networkCodeUID = provider.Items[(int)
                        dsdbm_items_main.dsdbm_DMR_NIC].Fields[PT.DSDBM_DMR_NETWORK_IDENTITY_CODES_UID].get_ValueLong(count);
					// Each new UID is stored before the next search, so two copied NICs never
					// receive the same value.
					newUID = FindNextAvailableDmrNicUid(objTier.CurrentProvider);
					provider.Items[(int)dsdbm_items_main.dsdbm_DMR_NIC].Fields[PT.DSDBM_DMR_NETWORK_IDENTITY_CODES_UID].set_ValueLong(count, newUID);

					RepeatRecordsByNetworkID(objTier, provider.Items[(int)dsdbm_items_main.dsdbm_DMR_ACQ_AUTH_NIC],
						PT.DSDBM_DMR_ACQ_AUTH_NIC_UID, networkCodeUID, newUID);
						
					RepeatRecordsByNetworkID(objTier, provider.Items[(int)dsdbm_items_main.dsdbm_DMR_SITE_PREFERENCE_NIC],
                        PT.DSDBM_DMR_SITE_PREFERENCE_NIC_UID, networkCodeUID, newUID);
				}
			}
		}

		/// <summary>
		/// Removes every row belonging to the network at lngRecordNr from all per-network tables,
		/// including their preset-call copies. It then tidies the emergency keys and moves the
		/// focus to a neighbouring network. Always returns true.
		/// </summary>
		public bool OnDeleteMPTNetwork(Itier objTier, int lngRecordNr)
		{
			Iprovider provider = objTier.CurrentProvider;

			// The network ID is captured first, because each filter below matches on it.
			int lngMPTRecordID = provider.Items[(int)dsdbm_items_main.dsdbm_MPT_NETWORK_ID].Fields[PT.DSDBM_MPT_NETWORK_IDTRACKER].get_ValueLong(lngRecordNr);

			// EmptyItemByFilterLong empties the rows of one table whose given field equals the
			// deleted network's ID.
			provider.Items[(int) dsdbm_items_main.dsdbm_MPT_CONVENTIONAL_CHANNELS].EmptyItemByFilterLong(PT.DSDBM_MPT_CHANNELS_NETWORK_ID, lngMPTRecordID);
            provider.Items[(int)dsdbm_items_main.dsdbm_MPT_NETWORK_IDENTITY].EmptyItemByFilterLong(PT.DSDBM_MPT_NETWORK_IDENTITY_NETWORK_ID, lngMPTRecordID);
            provider.Items[(int)dsdbm_items_main.dsdbm_MPT_NETWORK_PARAMS].EmptyItemByFilterLong(PT.DSDBM_MPT_NETWORK_PARAMS_NETWORK_ID, lngMPTRecordID);
            provider.Items[(int)dsdbm_items_main.dsdbm_MPT_HUNTING_PARAMETERS].EmptyItemByFilterLong(PT.DSDBM_MPT_HUNTING_PARAMETERS_NETWORK_ID, lngMPTRecordID);
            provider.Items[(int)dsdbm_items_main.dsdbm_MPT_DTMF_DIALLING].EmptyItemByFilterLong(PT.DSDBM_MPT_DTMF_DIALLING_NETWORK_ID, lngMPTRecordID);
            provider.Items[(int)dsdbm_items_main.dsdbm_MPT_FLEET_ID].EmptyItemByFilterLong(PT.DSDBM_MPT_FLEET_ID_NETWORK_ID, lngMPTRecordID);
            provider.Items[(int)dsdbm_items_main.dsdbm_MPT_UNIT_ID].EmptyItemByFilterLong(PT.DSDBM_MPT_UNIT_ID_NETWORK_ID, lngMPTRecordID);
            provider.Items[(int)dsdbm_items_main.dsdbm_MPT_DATA_PARAMS].EmptyItemByFilterLong(PT.DSDBM_MPT_DATA_PARAMS_NETWORK_ID, lngMPTRecordID);
            provider.Items[(int)dsdbm_items_main.dsdbm_External_Calls].EmptyItemByFilterLong(PT.DSDBM_MPT_EXTERNAL_CALLS_NETWORK_ID, lngMPTRecordID);
            provider.Items[(int)dsdbm_items_main.dsdbm_MPT_CALL_OPTIONS].EmptyItemByFilterLong(PT.DSDBM_MPT_CALL_OPTIONS_NETWORK_ID, lngMPTRecordID);
            provider.Items[(int)dsdbm_items_main.dsdbm_MPT_TRUNKED].EmptyItemByFilterLong(PT.DSDBM_MPT_TRK_NETWORK_ID, lngMPTRecordID);
			// MPT Preset Call Trunked Channel Birdies
            provider.Items[(int)dsdbm_items_main.dsdbm_MPT_PRESET_CALL_TRUNKED_CHANNEL_BIRDIE].EmptyItemByFilterLong(PT.DSDBM_MPT_TRK_NETWORK_ID, lngMPTRecordID);
            provider.Items[(int)dsdbm_items_main.dsdbm_MPT_NIC].EmptyItemByFilterLong(PT.DSDBM_MPT_NIC_NETWORK_ID, lngMPTRecordID);
            // MPT Preset Call Channel List
            provider.Items[(int) dsdbm_items_main.dsdbm_MPT_PRESET_CALL_CHANNEL_LIST].EmptyItemByFilterLong(PT.DSDBM_MPT_NIC_NETWORK_ID, lngMPTRecordID);
            provider.Items[(int)dsdbm_items_main.dsdbm_MPT_NORMAL_HUNT_CHANNELS].EmptyItemByFilterLong(PT.DSDBM_MPT_NORMAL_HUNT_CHANNELS_NETWORK_ID, lngMPTRecordID);
            // MPT Preset Call Normal Hunt Channels
            provider.Items[(int)dsdbm_items_main.dsdbm_MPT_PRESET_CALL_NORMAL_HUNT_CHANNELS].EmptyItemByFilterLong(PT.DSDBM_MPT_NORMAL_HUNT_CHANNELS_NETWORK_ID, lngMPTRecordID);
            provider.Items[(int)dsdbm_items_main.dsdbm_MPT_SDM_STRINGS].EmptyItemByFilterLong(PT.DSDBM_MPT_SDM_STRINGS_NETWORK_ID, lngMPTRecordID);
            // MPT Preset Call SDM Strings
            provider.Items[(int) dsdbm_items_main.dsdbm_MPT_PRESET_CALL_SDM_STRINGS].EmptyItemByFilterLong(PT.DSDBM_MPT_SDM_STRINGS_NETWORK_ID, lngMPTRecordID);
            provider.Items[(int)dsdbm_items_main.dsdbm_MPT_ANNOUNCEMENT_FLEET].EmptyItemByFilterLong(PT.DSDBM_MPT_ANN_FLEET_NETWORK_ID, lngMPTRecordID);
            // MPT Preset Call Announcement Fleet
            provider.Items[(int)dsdbm_items_main.dsdbm_MPT_PRESET_CALL_ANNOUNCEMENT_FLEET].EmptyItemByFilterLong(PT.DSDBM_MPT_ANN_FLEET_NETWORK_ID, lngMPTRecordID);
            provider.Items[(int)dsdbm_items_main.dsdbm_MPT_ANNOUNCEMENT_INTERFLEET].EmptyItemByFilterLong(PT.DSDBM_MPT_ANN_INTERFLEET_NETWORK_ID, lngMPTRecordID);
            // MPT Preset Call Announcement Interfleet
            provider.Items[(int)dsdbm_items_main.dsdbm_MPT_PRESET_CALL_ANN_INTERFLEET].EmptyItemByFilterLong(PT.DSDBM_MPT_ANN_INTERFLEET_NETWORK_ID, lngMPTRecordID);
            provider.Items[(int)dsdbm_items_main.dsdbm_MPT_GROUPS].EmptyItemByFilterLong(PT.DSDBM_MPT_GROUPS_NETWORK_ID, lngMPTRecordID);
            // MPT Preset Call Multi Group
            provider.Items[(int)dsdbm_items_main.dsdbm_MPT_PRESET_CALL_MULTI_GROUP].EmptyItemByFilterLong(PT.DSDBM_MPT_GROUPS_NETWORK_ID, lngMPTRecordID);
            provider.Items[(int)dsdbm_items_main.dsdbm_MPT_ACQUISITION_AUTHORISATION].EmptyItemByFilterLong(PT.DSDBM_MPT_ACQUISITION_AUTHORISATION_NETWORK_ID, lngMPTRecordID);
            // MPT Preset Call Acquisition Authorisation
            provider.Items[(int)dsdbm_items_main.dsdbm_MPT_PRESET_CALL_ACQUISITION_AUTHORISATION].EmptyItemByFilterLong(PT.DSDBM_MPT_ACQUISITION_AUTHORISATION_NETWORK_ID, lngMPTRecordID);
            provider.Items[(int)dsdbm_items_main.dsdbm_MPT_PREFERRED_NDD].EmptyItemByFilterLong(PT.DSDBM_MPT_PREF_NDD_NETWORK_ID, lngMPTRecordID);
            // MPT Preset Call Preffered NDD
            provider.Items[(int)dsdbm_items_main.dsdbm_MPT_PRESET_CALL_PREFERRED_NDD].EmptyItemByFilterLong(PT.DSDBM_MPT_PREF_NDD_NETWORK_ID, lngMPTRecordID);
            provider.Items[(int)dsdbm_items_main.dsdbm_MPT_STATUS_MSGS].EmptyItemByFilterLong(PT.DSDBM_MPT_STATUS_MSGS_NETWORK_ID, lngMPTRecordID);
            // MPT Preset Call Status Messages
            provider.Items[(int)dsdbm_items_main.dsdbm_MPT_PRESET_CALL_STATUS_MSGS].EmptyItemByFilterLong(PT.DSDBM_MPT_STATUS_MSGS_NETWORK_ID, lngMPTRecordID);
            provider.Items[(int)dsdbm_items_main.dsdbm_MPT_PRESET_CALL].EmptyItemByFilterLong(PT.DSDBM_MPT_PRESET_CALL_NETWORK_ID, lngMPTRecordID);
            // MPT Preset Call Preset Calls
            provider.Items[(int)dsdbm_items_main.dsdbm_MPT_PRESET_CALL_OF_PRESET_CALLS].EmptyItemByFilterLong(PT.DSDBM_MPT_PRESET_CALL_NETWORK_ID, lngMPTRecordID);
            provider.Items[(int)dsdbm_items_main.dsdbm_no_5digit_params].EmptyItemByFilterLong(PT.DSDBM_MPT_5_DIGIT_LOOKUP_NETWORK_ID, lngMPTRecordID);
            // MPT Preset Call 5 Digit Lookup
            provider.Items[(int)dsdbm_items_main.dsdbm_MPT_PRESET_CALL_5_DIGIT_LOOKUP].EmptyItemByFilterLong(PT.DSDBM_MPT_5_DIGIT_LOOKUP_NETWORK_ID, lngMPTRecordID);
            provider.Items[(int)dsdbm_items_main.dsdbm_MPT_CONVENTIONAL_PRESET_CHANNELS].EmptyItemByFilterLong(PT.DSDBM_MPT_CONV_CHANNELS_NETWORK_ID, lngMPTRecordID);
            // MPT Preset Call Conventional Channels
            provider.Items[(int)dsdbm_items_main.dsdbm_MPT_PRESET_CALL_CONVENTIONAL_CHANNELS].EmptyItemByFilterLong(PT.DSDBM_MPT_CONV_CHANNELS_NETWORK_ID, lngMPTRecordID);
            provider.Items[(int)dsdbm_items_main.dsdbm_MPT_GROUP_SCAN_LABELS].EmptyItemByFilterLong(PT.DSDBM_MPT_GROUP_SCAN_LABELS_NETWORK_ID, lngMPTRecordID);
            // MPT Preset Call Group Scan Labels
            provider.Items[(int)dsdbm_items_main.dsdbm_MPT_PRESET_CALL_GROUP_SCAN_LABELS].EmptyItemByFilterLong(PT.DSDBM_MPT_GROUP_SCAN_LABELS_NETWORK_ID, lngMPTRecordID);
									
			// Delete the DMR NIC and the vector tables
			// need to do this one by one to ensure the secondary tables(i.e. "history") are
			// empty as well
			if (XpaCore.CommonGlobals.IsDmrProgTier(objTier.CurrentTierInfo.TierName))
			{
				// Each NIC of this network is passed to OnDeleteDmrNic while it still exists, so
				// its UID can be read and the tables keyed by that UID can be emptied before the
				// NIC rows themselves are removed below.
				for (int x = 1; x <= provider.Items[(int)dsdbm_items_main.dsdbm_DMR_NIC].RecordCount; x++)
				{
					if (provider.Items[(int)dsdbm_items_main.dsdbm_DMR_NIC].Fields[PT.DSDBM_DMR_NIC_NETWORK_ID].get_ValueLong(x) == lngMPTRecordID)
					{
						OnDeleteDmrNic(objTier, (int)dsdbm_items_main.dsdbm_DMR_NIC, x);
					}
				}

                // Runs after the per-NIC loop, because that loop needs these records to read their
                // UIDs.
                provider.Items[(int)dsdbm_items_main.dsdbm_DMR_NIC].EmptyItemByFilterLong(PT.DSDBM_DMR_NIC_NETWORK_ID, lngMPTRecordID);
                // DMR NICC History
                provider.Items[(int)dsdbm_items_main.dsdbm_DMR_NIC_HISTORY].EmptyItemByFilterLong(PT.DSDBM_DMR_NIC_NETWORK_ID, lngMPTRecordID);
                provider.Items[(int)dsdbm_items_main.dsdbm_DMR_CHANNELS].EmptyItemByFilterLong(PT.DSDBM_DMR_CHANNELS_NETWORK_ID, lngMPTRecordID);
                provider.Items[(int)dsdbm_items_main.dsdbm_DMR_NETWORK_PARAMS].EmptyItemByFilterLong(PT.DSDBM_DMR_NETWORK_PARAMS_NETWORK_ID, lngMPTRecordID);
                provider.Items[(int)dsdbm_items_main.dsdbm_DMR_DATA_PARAMS].EmptyItemByFilterLong(PT.DSDBM_DMR_DATA_PARAMS_NETWORK_ID, lngMPTRecordID);
                provider.Items[(int)dsdbm_items_main.dsdbm_MPT1327_Fleet_DMR].EmptyItemByFilterLong(PT.DSDBM_MPT1327_FLEET_NETWORK_ID, lngMPTRecordID);
			}
			else
			{
                provider.Items[(int)dsdbm_items_main.dsdbm_MPT_NON_APP_CONV_CHANNELS].EmptyItemByFilterLong(PT.DSDBM_MPT_NON_APPLICABLE_CHANS_NETWORK_ID, lngMPTRecordID);
                // MPT Preset Call Non Applicable Conventional Channels
                provider.Items[(int)dsdbm_items_main.dsdbm_MPT_PRESET_CALL_NON_APP_CONV_CHANNELS].EmptyItemByFilterLong(PT.DSDBM_MPT_NON_APPLICABLE_CHANS_NETWORK_ID, lngMPTRecordID);
			}
						
			// Delete the Emergency Keys IF no networks are linked for Trunked LTR.
			TierSupport.gobjLocalTier.KeySettings.RemoveInvalidMptEmergencyKeys(objTier);
			
			// Update YMU - Note: MPT record number under focus is the one before in the index...
			if (lngRecordNr >= provider.Items[(int)dsdbm_items_main.dsdbm_MPT_NETWORK_ID].RecordCount)
			{
				lngRecordNr = lngRecordNr - 1;
			}
			else
			{
				lngRecordNr = lngRecordNr + 1;
			}
			OnChangeMPTNetwork(objTier, lngRecordNr);
			
			return true;
		}
		
		/// <summary>
		/// Empties every row keyed by the UID of the NIC at lngRecordNr in lngItemNumber:
		/// acquisition authorisation, site preference and their preset-call copies. The NIC record
		/// itself is left in place. Always returns true.
		/// </summary>
		public bool OnDeleteDmrNic(Itier objTier, int lngItemNumber, int lngRecordNr)
		{
			Iprovider provider = objTier.CurrentProvider;
			
			// The item number is a parameter, so this can read the UID from any item that has the
			// identity-codes UID field.
			int lngDmrNicUID = provider.Items[lngItemNumber].Fields[PT.DSDBM_DMR_NETWORK_IDENTITY_CODES_UID].get_ValueLong(lngRecordNr);
			
			// Empty the other tables first, then empty the vector itself,
			// which empties the associated secondary tables.
            provider.Items[(int)dsdbm_items_main.dsdbm_DMR_ACQ_AUTH_NIC].EmptyItemByFilterLong(PT.DSDBM_DMR_ACQ_AUTH_NIC_UID, lngDmrNicUID);
            // MPT Preset Call DMR ACQ Authorization NIC
            provider.Items[(int)dsdbm_items_main.dsdbm_MPT_PRESET_CALL_DMR_ACQ_ATH_NIC].EmptyItemByFilterLong(PT.DSDBM_DMR_ACQ_AUTH_NIC_UID, lngDmrNicUID);
            provider.Items[(int)dsdbm_items_main.dsdbm_DMR_SITE_PREFERENCE_NIC].EmptyItemByFilterLong(PT.DSDBM_DMR_SITE_PREFERENCE_NIC_UID, lngDmrNicUID);
            // MPT Preset Call SUB SIte Preference DMO Networks
            provider.Items[(int)dsdbm_items_main.dsdbm_MPT_PRESET_CALL_SUB_SITE_PREFERENCE_DMO_NETWORKS].EmptyItemByFilterLong(PT.DSDBM_DMR_SITE_PREFERENCE_NIC_UID, lngDmrNicUID);
			return true;
		}

		/// <summary>
		/// Converts a network record number to its network ID and passes that ID to each
		/// sub-handler of the local tier. FleetIdentity and MPTGroups also receive the record
		/// number. Record 0 means no network, so the method returns without notifying anyone.
		/// Always returns true.
		/// </summary>
		public bool OnChangeMPTNetwork(Itier objTier, int lngNewMPTNetworkRec)
		{
			int lngNewMPTNetworkID = 0;
			if (lngNewMPTNetworkRec == 0)
			{
				return true;
			}
			
			// The DMR tier check is done once and passed to the handlers that take it.
			bool isDMR = CommonGlobals.IsDmrProgTier(objTier.CurrentTierInfo.TierName);
			
			lngNewMPTNetworkID = objTier.CurrentProvider.Items[(int)dsdbm_items_main.dsdbm_MPT_NETWORK_ID].Fields[PT.DSDBM_MPT_NETWORK_IDTRACKER].get_ValueLong(lngNewMPTNetworkRec);

			TierSupport.gobjLocalTier.MPTConventionalChannels.OnChangeMPTNetwork(objTier, lngNewMPTNetworkID);
			TierSupport.gobjLocalTier.Acquisition.OnChangeMPTNetwork(objTier, lngNewMPTNetworkID);
			TierSupport.gobjLocalTier.TrunkedChannelBlocks.OnChangeMPTNetwork(objTier, lngNewMPTNetworkID);
			TierSupport.gobjLocalTier.MPTNetworks.OnChangeMPTNetwork(objTier, lngNewMPTNetworkID, isDMR);
			TierSupport.gobjLocalTier.MPTHuntingParams.OnChangeMPTNetwork(objTier, lngNewMPTNetworkID, isDMR);
			TierSupport.gobjLocalTier.DataParams.OnChangeMPTNetwork(objTier, lngNewMPTNetworkID);
			TierSupport.gobjLocalTier.FleetIdentity.OnChangeMPTNetwork(objTier, lngNewMPTNetworkID, lngNewMPTNetworkRec, isDMR);
			TierSupport.gobjLocalTier.MPTStatusMsg.OnChangeMPTNetwork(objTier, lngNewMPTNetworkID);
			TierSupport.gobjLocalTier.FiveDigitLookup.OnChangeMPTNetwork(objTier, lngNewMPTNetworkID);
			TierSupport.gobjLocalTier.MPTPresetCalls.OnChangeMPTNetwork(objTier, lngNewMPTNetworkID);
			TierSupport.gobjLocalTier.ANNInterfleet.OnChangeMPTNetwork(objTier, lngNewMPTNetworkID);
			TierSupport.gobjLocalTier.MPTGroups.OnChangeMPTNetwork(objTier, lngNewMPTNetworkID, lngNewMPTNetworkRec);
			
			return true;
		}
 
		/// <summary>
		/// Renumbers a network by replacing its old ID with lngNewMPTNetworkID in every child
		/// table's network ID field. It does not change the tracker field itself. Always returns
		/// true.
		/// </summary>
		public bool OnChangeMPTNetworkID(Itier objTier, int lngNewMPTNetworkID, int lngRec)
		{
            Iprovider provider = objTier.CurrentProvider;
			// The old ID is read from the tracker at lngRec, so the tracker must still hold the
			// old value when this method is called.
			int lngOldMPTNetworkID = provider.Items[(int)dsdbm_items_main.dsdbm_MPT_NETWORK_ID].Fields[PT.DSDBM_MPT_NETWORK_IDTRACKER].get_ValueLong(lngRec);

			// ReplaceLong rewrites every occurrence of the old ID in one field, so rows belonging
			// to other networks are untouched.
			provider.Items[(int)dsdbm_items_main.dsdbm_MPT_TRUNKED].Fields[PT.DSDBM_MPT_TRK_NETWORK_ID].ReplaceLong(lngOldMPTNetworkID, lngNewMPTNetworkID);
			// MPT Preset Call Trunked Channel Birdies
            provider.Items[(int)dsdbm_items_main.dsdbm_MPT_PRESET_CALL_TRUNKED_CHANNEL_BIRDIE].Fields[PT.DSDBM_MPT_TRK_NETWORK_ID].ReplaceLong(lngOldMPTNetworkID, lngNewMPTNetworkID);
            provider.Items[(int)dsdbm_items_main.dsdbm_MPT_CONVENTIONAL_CHANNELS].Fields[PT.DSDBM_MPT_CHANNELS_NETWORK_ID].ReplaceLong(lngOldMPTNetworkID, lngNewMPTNetworkID);
            provider.Items[(int)dsdbm_items_main.dsdbm_MPT_NETWORK_IDENTITY].Fields[PT.DSDBM_MPT_NETWORK_IDENTITY_NETWORK_ID].ReplaceLong(lngOldMPTNetworkID, lngNewMPTNetworkID);
            provider.Items[(int)dsdbm_items_main.dsdbm_MPT_NIC].Fields[PT.DSDBM_MPT_NIC_NETWORK_ID].ReplaceLong(lngOldMPTNetworkID, lngNewMPTNetworkID);
            // MPT Preset Call Channel Lists
            provider.Items[(int)dsdbm_items_main.dsdbm_MPT_PRESET_CALL_CHANNEL_LIST].Fields[PT.DSDBM_MPT_NIC_NETWORK_ID].ReplaceLong(lngOldMPTNetworkID, lngNewMPTNetworkID);
            provider.Items[(int)dsdbm_items_main.dsdbm_MPT_NETWORK_PARAMS].Fields[PT.DSDBM_MPT_NETWORK_PARAMS_NETWORK_ID].ReplaceLong(lngOldMPTNetworkID, lngNewMPTNetworkID);

            provider.Items[(int)dsdbm_items_main.dsdbm_MPT_HUNTING_PARAMETERS].Fields[PT.DSDBM_MPT_HUNTING_PARAMETERS_NETWORK_ID].ReplaceLong(lngOldMPTNetworkID, lngNewMPTNetworkID);
            provider.Items[(int)dsdbm_items_main.dsdbm_MPT_NORMAL_HUNT_CHANNELS].Fields[PT.DSDBM_MPT_NORMAL_HUNT_CHANNELS_NETWORK_ID].ReplaceLong(lngOldMPTNetworkID, lngNewMPTNetworkID);
            // MPT Preset Call Normal Hunt Channels
            provider.Items[(int)dsdbm_items_main.dsdbm_MPT_PRESET_CALL_NORMAL_HUNT_CHANNELS].Fields[PT.DSDBM_MPT_NORMAL_HUNT_CHANNELS_NETWORK_ID].ReplaceLong(lngOldMPTNetworkID, lngNewMPTNetworkID);

            provider.Items[(int)dsdbm_items_main.dsdbm_MPT_DTMF_DIALLING].Fields[PT.DSDBM_MPT_DTMF_DIALLING_NETWORK_ID].ReplaceLong(lngOldMPTNetworkID, lngNewMPTNetworkID);
            provider.Items[(int)dsdbm_items_main.dsdbm_MPT_SDM_STRINGS].Fields[PT.DSDBM_MPT_SDM_STRINGS_NETWORK_ID].ReplaceLong(lngOldMPTNetworkID, lngNewMPTNetworkID);
            // MPT Preset Call SDM Strings
            provider.Items[(int)dsdbm_items_main.dsdbm_MPT_PRESET_CALL_SDM_STRINGS].Fields[PT.DSDBM_MPT_SDM_STRINGS_NETWORK_ID].ReplaceLong(lngOldMPTNetworkID, lngNewMPTNetworkID);
            provider.Items[(int)dsdbm_items_main.dsdbm_MPT_FLEET_ID].Fields[PT.DSDBM_MPT_FLEET_ID_NETWORK_ID].ReplaceLong(lngOldMPTNetworkID, lngNewMPTNetworkID);
            provider.Items[(int)dsdbm_items_main.dsdbm_MPT_ANNOUNCEMENT_FLEET].Fields[PT.DSDBM_MPT_ANN_FLEET_NETWORK_ID].ReplaceLong(lngOldMPTNetworkID, lngNewMPTNetworkID);
            //MPT Preset Call Announcement Fleet
            provider.Items[(int)dsdbm_items_main.dsdbm_MPT_PRESET_CALL_ANNOUNCEMENT_FLEET].Fields[PT.DSDBM_MPT_ANN_FLEET_NETWORK_ID].ReplaceLong(lngOldMPTNetworkID, lngNewMPTNetworkID);
            
               provider.Items[(int)dsdbm_items_main.dsdbm_MPT_ANNOUNCEMENT_INTERFLEET].Fields[PT.DSDBM_MPT_ANN_INTERFLEET_NETWORK_ID].ReplaceLong(lngOldMPTNetworkID, lngNewMPTNetworkID);
            // MPT Preset Call Announcement Interfleet
               provider.Items[(int)dsdbm_items_main.dsdbm_MPT_PRESET_CALL_ANN_INTERFLEET].Fields[PT.DSDBM_MPT_ANN_INTERFLEET_NETWORK_ID].ReplaceLong(lngOldMPTNetworkID, lngNewMPTNetworkID);

            provider.Items[(int)dsdbm_items_main.dsdbm_MPT_UNIT_ID].Fields[PT.DSDBM_MPT_UNIT_ID_NETWORK_ID].ReplaceLong(lngOldMPTNetworkID, lngNewMPTNetworkID);
            provider.Items[(int)dsdbm_items_main.dsdbm_MPT_GROUPS].Fields[PT.DSDBM_MPT_GROUPS_NETWORK_ID].ReplaceLong(lngOldMPTNetworkID, lngNewMPTNetworkID);
            // MPT Preset Call Multi Group
            provider.Items[(int)dsdbm_items_main.dsdbm_MPT_PRESET_CALL_MULTI_GROUP].Fields[PT.DSDBM_MPT_GROUPS_NETWORK_ID].ReplaceLong(lngOldMPTNetworkID, lngNewMPTNetworkID);
            provider.Items[(int)dsdbm_items_main.dsdbm_MPT_ACQUISITION_AUTHORISATION].Fields[PT.DSDBM_MPT_ACQUISITION_AUTHORISATION_NETWORK_ID].ReplaceLong(lngOldMPTNetworkID, lngNewMPTNetworkID);
            // MPT Preset Call Acquisition Authorization
            provider.Items[(int)dsdbm_items_main.dsdbm_MPT_PRESET_CALL_ACQUISITION_AUTHORISATION].Fields[PT.DSDBM_MPT_ACQUISITION_AUTHORISATION_NETWORK_ID].ReplaceLong(lngOldMPTNetworkID, lngNewMPTNetworkID);
            provider.Items[(int)dsdbm_items_main.dsdbm_MPT_PREFERRED_NDD].Fields[PT.DSDBM_MPT_PREF_NDD_NETWORK_ID].ReplaceLong(lngOldMPTNetworkID, lngNewMPTNetworkID);
            // MPT Preset Call Preffered NDD
            provider.Items[(int)dsdbm_items_main.dsdbm_MPT_PRESET_CALL_PREFERRED_NDD].Fields[PT.DSDBM_MPT_PREF_NDD_NETWORK_ID].ReplaceLong(lngOldMPTNetworkID, lngNewMPTNetworkID);
            provider.Items[(int)dsdbm_items_main.dsdbm_MPT_DATA_PARAMS].Fields[PT.DSDBM_MPT_DATA_PARAMS_NETWORK_ID].ReplaceLong(lngOldMPTNetworkID, lngNewMPTNetworkID);
            provider.Items[(int)dsdbm_items_main.dsdbm_MPT_STATUS_MSGS].Fields[PT.DSDBM_MPT_STATUS_MSGS_NETWORK_ID].ReplaceLong(lngOldMPTNetworkID, lngNewMPTNetworkID);
            // MPT Preset Call Status Messages
            provider.Items[(int)dsdbm_items_main.dsdbm_MPT_PRESET_CALL_STATUS_MSGS].Fields[PT.DSDBM_MPT_STATUS_MSGS_NETWORK_ID].ReplaceLong(lngOldMPTNetworkID, lngNewMPTNetworkID);
            provider.Items[(int)dsdbm_items_main.dsdbm_MPT_PRESET_CALL].Fields[PT.DSDBM_MPT_PRESET_CALL_NETWORK_ID].ReplaceLong(lngOldMPTNetworkID, lngNewMPTNetworkID);
            // MPT Preset Call
            provider.Items[(int)dsdbm_items_main.dsdbm_MPT_PRESET_CALL_OF_PRESET_CALLS].Fields[PT.DSDBM_MPT_PRESET_CALL_NETWORK_ID].ReplaceLong(lngOldMPTNetworkID, lngNewMPTNetworkID);
            provider.Items[(int)dsdbm_items_main.dsdbm_no_5digit_params].Fields[PT.DSDBM_MPT_5_DIGIT_LOOKUP_NETWORK_ID].ReplaceLong(lngOldMPTNetworkID, lngNewMPTNetworkID);
            // MPT Preset Call 5 Digit Lookup
            provider.Items[(int)dsdbm_items_main.dsdbm_MPT_PRESET_CALL_5_DIGIT_LOOKUP].Fields[PT.DSDBM_MPT_5_DIGIT_LOOKUP_NETWORK_ID].ReplaceLong(lngOldMPTNetworkID, lngNewMPTNetworkID);

            provider.Items[(int)dsdbm_items_main.dsdbm_External_Calls].Fields[PT.DSDBM_MPT_EXTERNAL_CALLS_NETWORK_ID].ReplaceLong(lngOldMPTNetworkID, lngNewMPTNetworkID);
            provider.Items[(int)dsdbm_items_main.dsdbm_MPT_CALL_OPTIONS].Fields[PT.DSDBM_MPT_CALL_OPTIONS_NETWORK_ID].ReplaceLong(lngOldMPTNetworkID, lngNewMPTNetworkID);
            provider.Items[(int)dsdbm_items_main.dsdbm_MPT_CONVENTIONAL_PRESET_CHANNELS].Fields[PT.DSDBM_MPT_CONV_CHANNELS_NETWORK_ID].ReplaceLong(lngOldMPTNetworkID, lngNewMPTNetworkID);
            // MPT Preset Call Conventional Channels
            provider.Items[(int)dsdbm_items_main.dsdbm_MPT_PRESET_CALL_CONVENTIONAL_CHANNELS].Fields[PT.DSDBM_MPT_CONV_CHANNELS_NETWORK_ID].ReplaceLong(lngOldMPTNetworkID, lngNewMPTNetworkID);
            provider.Items[(int)dsdbm_items_main.dsdbm_MPT_PRESET_CALL_GROUP_SCAN_LABELS].Fields[PT.DSDBM_MPT_GROUP_SCAN_LABELS_NETWORK_ID].ReplaceLong(lngOldMPTNetworkID, lngNewMPTNetworkID);
            provider.Items[(int)dsdbm_items_main.dsdbm_MPT_GROUP_SCAN_LABELS].Fields[PT.DSDBM_MPT_GROUP_SCAN_LABELS_NETWORK_ID].ReplaceLong(lngOldMPTNetworkID, lngNewMPTNetworkID);
			// DMR tiers also rewrite the DMR tables, including the Fleet DMR preset table, while
			// MPT tiers rewrite the non-applicable conventional channels and their preset-call
			// copy.
			if (XpaCore.CommonGlobals.IsDmrProgTier(objTier.CurrentTierInfo.TierName))
			{
                provider.Items[(int)dsdbm_items_main.dsdbm_DMR_NIC].Fields[PT.DSDBM_DMR_NIC_NETWORK_ID].ReplaceLong(lngOldMPTNetworkID, lngNewMPTNetworkID);
                // DMR NICC History
                provider.Items[(int)dsdbm_items_main.dsdbm_DMR_NIC_HISTORY].Fields[PT.DSDBM_DMR_NIC_NETWORK_ID].ReplaceLong(lngOldMPTNetworkID, lngNewMPTNetworkID);
                provider.Items[(int)dsdbm_items_main.dsdbm_DMR_CHANNELS].Fields[PT.DSDBM_DMR_CHANNELS_NETWORK_ID].ReplaceLong(lngOldMPTNetworkID, lngNewMPTNetworkID);
				provider.Items[(int)dsdbm_items_main.dsdbm_DMR_NETWORK_PARAMS].Fields[PT.DSDBM_DMR_NETWORK_PARAMS_NETWORK_ID].ReplaceLong(lngOldMPTNetworkID, lngNewMPTNetworkID);
				provider.Items[(int)dsdbm_items_main.dsdbm_DMR_DATA_PARAMS].Fields[PT.DSDBM_DMR_DATA_PARAMS_NETWORK_ID].ReplaceLong(lngOldMPTNetworkID, lngNewMPTNetworkID);
			
                provider.Items[(int)dsdbm_items_main.dsdbm_MPT1327_Fleet_DMR].Fields[PT.DSDBM_MPT1327_FLEET_NETWORK_ID].ReplaceLong(lngOldMPTNetworkID, lngNewMPTNetworkID);
				provider.Items[(int)dsdbm_items_main.dsdbm_MPT1327_Fleet_DMR_Preset].Fields[PT.DSDBM_MPT1327_FLEET_NETWORK_ID].ReplaceLong(lngOldMPTNetworkID, lngNewMPTNetworkID);
			}
			else // MPT Mode
			{
                provider.Items[(int)dsdbm_items_main.dsdbm_MPT_NON_APP_CONV_CHANNELS].Fields[PT.DSDBM_MPT_NON_APPLICABLE_CHANS_NETWORK_ID].ReplaceLong(lngOldMPTNetworkID, lngNewMPTNetworkID);
                // MPT Preset Call Non Applicable Conventional Channels
                provider.Items[(int)dsdbm_items_main.dsdbm_MPT_PRESET_CALL_NON_APP_CONV_CHANNELS].Fields[PT.DSDBM_MPT_NON_APPLICABLE_CHANS_NETWORK_ID].ReplaceLong(lngOldMPTNetworkID, lngNewMPTNetworkID);
			}
			return true;
        }

        /// <summary>
        /// Prepares the data for writing. It fills the 0-based network ID from the 1-based tracker
        /// and sorts the networks by it, shifts each listed child table's network ID down by one
        /// and sorts that table, and then lets each sub-handler sort its own data. OnPostRead
        /// performs the reverse shift.
        /// </summary>
        public void OnPreWrite(Itier objTier)
        {
		    // A single-slot array is reused to pass one sort field at a time to SortValuesByField.
		    IdbField[] aryRepeatingField = new IdbField[1]; // 1 is temp value
		    int intRepeatingFieldCnt = 0;
		    bool isDMR = CommonGlobals.IsDmrProgTier(objTier.CurrentTierInfo.TierName);
			if (!isDMR) 
			{
				intRepeatingFieldCnt = 9; // 10 repeating fields, zero based
			}
			else
			{
				// DMR tiers handle 15 fields, indices 0 to 14: the ten MPT fields plus five DMR
				// ones.
				intRepeatingFieldCnt = 14;
			}
			IdbField[] aryRepeatingFields = new IdbField[intRepeatingFieldCnt + 1];
            // The items array runs parallel to the fields array, and entry k names the item that
            // owns field k.
            dsdbm_items_main[] aryRepeatingItems = new dsdbm_items_main[intRepeatingFieldCnt + 1];
			Iprovider provider = objTier.CurrentProvider;
			
			IdbItem network_id = provider.Items[(int)dsdbm_items_main.dsdbm_MPT_NETWORK_ID];
			for (int iIdx = 1; iIdx <= network_id.RecordCount; iIdx++)
			{
				// For example, trackers 1, 3 and 2 become network IDs 0, 2 and 1. The sort that
				// follows then orders the records as 0, 1, 2.
				network_id.Fields[PT.DSDBM_MPT_NETWORKS_ID].set_ValueLong(iIdx, network_id.Fields[PT.DSDBM_MPT_NETWORK_IDTRACKER].get_ValueLong(iIdx) - 1);
			}
			network_id.SortValuesByField(PT.DSDBM_MPT_NETWORKS_ID);
			
			aryRepeatingFields[0] = provider.Items[(int)dsdbm_items_main.dsdbm_MPT_NETWORK_IDENTITY].Fields[PT.DSDBM_MPT_NETWORK_IDENTITY_NETWORK_ID];
			aryRepeatingItems[0] = dsdbm_items_main.dsdbm_MPT_NETWORK_IDENTITY;
            aryRepeatingFields[1] = provider.Items[(int)dsdbm_items_main.dsdbm_MPT_CONVENTIONAL_CHANNELS].Fields[PT.DSDBM_MPT_CHANNELS_NETWORK_ID];
            aryRepeatingItems[1] = dsdbm_items_main.dsdbm_MPT_CONVENTIONAL_CHANNELS;
            aryRepeatingFields[2] = provider.Items[(int)dsdbm_items_main.dsdbm_MPT_DTMF_DIALLING].Fields[PT.DSDBM_MPT_DTMF_DIALLING_NETWORK_ID];
            aryRepeatingItems[2] = dsdbm_items_main.dsdbm_MPT_DTMF_DIALLING;
            aryRepeatingFields[3] = provider.Items[(int)dsdbm_items_main.dsdbm_MPT_FLEET_ID].Fields[PT.DSDBM_MPT_FLEET_ID_NETWORK_ID];
            aryRepeatingItems[3] = dsdbm_items_main.dsdbm_MPT_FLEET_ID;
            aryRepeatingFields[4] = provider.Items[(int)dsdbm_items_main.dsdbm_MPT_UNIT_ID].Fields[PT.DSDBM_MPT_UNIT_ID_NETWORK_ID];
            aryRepeatingItems[4] = dsdbm_items_main.dsdbm_MPT_UNIT_ID;
            aryRepeatingFields[5] = provider.Items[(int)dsdbm_items_main.dsdbm_MPT_DATA_PARAMS].Fields[PT.DSDBM_MPT_DATA_PARAMS_NETWORK_ID];
            aryRepeatingItems[5] = dsdbm_items_main.dsdbm_MPT_DATA_PARAMS;
            aryRepeatingFields[6] = provider.Items[(int)dsdbm_items_main.dsdbm_External_Calls].Fields[PT.DSDBM_MPT_EXTERNAL_CALLS_NETWORK_ID];
            aryRepeatingItems[6] = dsdbm_items_main.dsdbm_External_Calls;
            aryRepeatingFields[7] = provider.Items[(int)dsdbm_items_main.dsdbm_MPT_CALL_OPTIONS].Fields[PT.DSDBM_MPT_CALL_OPTIONS_NETWORK_ID];
            aryRepeatingItems[7] = dsdbm_items_main.dsdbm_MPT_CALL_OPTIONS;
            aryRepeatingFields[8] = provider.Items[(int)dsdbm_items_main.dsdbm_MPT_HUNTING_PARAMETERS].Fields[PT.DSDBM_MPT_HUNTING_PARAMETERS_NETWORK_ID];
            aryRepeatingItems[8] = dsdbm_items_main.dsdbm_MPT_HUNTING_PARAMETERS;
            aryRepeatingFields[9] = provider.Items[(int)dsdbm_items_main.dsdbm_MPT_NETWORK_PARAMS].Fields[PT.DSDBM_MPT_NETWORK_PARAMS_NETWORK_ID];
            aryRepeatingItems[9] = dsdbm_items_main.dsdbm_MPT_NETWORK_PARAMS;
			
			// Check for Mode
			if (isDMR)
			{
				aryRepeatingFields[10] = provider.Items[(int)dsdbm_items_main.dsdbm_DMR_NIC].Fields[PT.DSDBM_DMR_NIC_NETWORK_ID];
				aryRepeatingItems[10] = dsdbm_items_main.dsdbm_DMR_NIC;
				aryRepeatingFields[11] = provider.Items[(int)dsdbm_items_main.dsdbm_DMR_NETWORK_PARAMS].Fields[PT.DSDBM_DMR_NETWORK_PARAMS_NETWORK_ID];
				aryRepeatingItems[11] = dsdbm_items_main.dsdbm_DMR_NETWORK_PARAMS;
                aryRepeatingFields[12] = provider.Items[(int)dsdbm_items_main.dsdbm_DMR_CHANNELS].Fields[PT.DSDBM_DMR_CHANNELS_NETWORK_ID];
                aryRepeatingItems[12] = dsdbm_items_main.dsdbm_DMR_CHANNELS;
				aryRepeatingFields[13] = provider.Items[(int)dsdbm_items_main.dsdbm_DMR_DATA_PARAMS].Fields[PT.DSDBM_DMR_DATA_PARAMS_NETWORK_ID];
				aryRepeatingItems[13] = dsdbm_items_main.dsdbm_DMR_DATA_PARAMS;
				aryRepeatingFields[14] = provider.Items[(int)dsdbm_items_main.dsdbm_MPT1327_Fleet_DMR].Fields[PT.DSDBM_MPT1327_FLEET_NETWORK_ID];
				aryRepeatingItems[14] = dsdbm_items_main.dsdbm_MPT1327_Fleet_DMR;
			}
						
			for (int k = 0; k <= intRepeatingFieldCnt; k++)
			{
				IdbField aryRepeatingField0 = aryRepeatingFields[k];
				
				// Decrement the index of all foriegn keys before the sort
				for (int i = 1; i <= aryRepeatingField0.RecordCount; i++)
				{
					// Every row of the child table is shifted, so a row with network ID 1 goes out
					// as 0, matching the network's 0-based ID set above.
					aryRepeatingField0.set_ValueLong(i, aryRepeatingField0.get_ValueLong(i) - 1);
				}
				
				// Sort the field values
				aryRepeatingField[0] = aryRepeatingFields[k];
				int tmp = 0;
				// The value returned through tmp is not used.
				provider.Items[(int)aryRepeatingItems[k]].SortValuesByField(aryRepeatingField, ref tmp);
				
				// Empty the field references
				aryRepeatingField[0] = null;
				// Clearing the references leaves no field held by either array after its table is
				// sorted.
				aryRepeatingFields[k] = null;
			}

            // Order the Network Trunked Channel Lists
            TierSupport.gobjLocalTier.TrunkedChannelBlocks.OnPreWrite(objTier);

            // Sort MPT Call Params
            TierSupport.gobjLocalTier.MPTHuntingParams.OnPreWrite(objTier);

            // Sort MPT Fleet Identity
            TierSupport.gobjLocalTier.FleetIdentity.OnPreWrite(objTier);

            // Sort MPT Announcement Interfleet
            TierSupport.gobjLocalTier.ANNInterfleet.OnPreWrite(objTier);

            // Sort MPT Groups
            TierSupport.gobjLocalTier.MPTGroups.OnPreWrite(objTier);

            // Sort MPT Acquisition and Authorisation
            TierSupport.gobjLocalTier.Acquisition.OnPreWrite(objTier.CurrentProvider);

            // Sort MPT Data Parameters
            TierSupport.gobjLocalTier.DataParams.OnPreWrite(objTier);

            // Sort MPT Status Messages
            TierSupport.gobjLocalTier.MPTStatusMsg.OnPreWrite(objTier);

            // Sort MPT Preset Calls
            TierSupport.gobjLocalTier.MPTPresetCalls.OnPreWrite(objTier);

            // Sort MPT 5 Digit Lookup
            TierSupport.gobjLocalTier.FiveDigitLookup.OnPreWrite(objTier);

            // Sort MPT Conventional Channels
            TierSupport.gobjLocalTier.MPTConventionalChannels.OnPreWrite(objTier);
			
			// Sort MPT Scan Labels
			TierSupport.gobjLocalTier.MPTGroups.OnPreWriteMPTScanLabels(objTier);
        }

        /// <summary>
        /// Reverses the OnPreWrite shift after a read. Each tracker becomes the stored 0-based
        /// network ID plus one, the same ten or fifteen child network ID fields are incremented,
        /// the sub-handlers run their post-read steps, and the first network becomes current when a
        /// trunked network exists.
        /// </summary>
        public void OnPostRead(Itier objTier)
        {
		    int intRepeatingFieldCnt = 0;
		    bool isDMR = CommonGlobals.IsDmrProgTier(objTier.CurrentTierInfo.TierName);

		    if (!isDMR) 
			{
				// The counts must match those used in OnPreWrite, or some tables would be shifted
				// in only one direction.
				intRepeatingFieldCnt = 9; // 10 repeating fields, zero based
			}
			else
			{
				intRepeatingFieldCnt = 14;
			}
		    IdbField[] aryRepeatingFields = new IdbField[intRepeatingFieldCnt + 1];
			Iprovider provider = objTier.CurrentProvider;
			
			// Increment the MPT_NETWORKS_ID and set the MPT_NETWORK_IDTRACKER.
		    IdbItem network_id = provider.Items[(int)dsdbm_items_main.dsdbm_MPT_NETWORK_ID];
			for (int iIdx = 1; iIdx <= network_id.RecordCount; iIdx++)
			{
				// For example, stored network IDs 0, 1 and 2 become trackers 1, 2 and 3.
				network_id.Fields[PT.DSDBM_MPT_NETWORK_IDTRACKER].set_ValueLong(iIdx, network_id.Fields[PT.DSDBM_MPT_NETWORKS_ID].get_ValueLong(iIdx) + 1);
			}
			
            aryRepeatingFields[0] = provider.Items[(int)dsdbm_items_main.dsdbm_MPT_NETWORK_IDENTITY].Fields[PT.DSDBM_MPT_NETWORK_IDENTITY_NETWORK_ID];
            aryRepeatingFields[1] = provider.Items[(int)dsdbm_items_main.dsdbm_MPT_CONVENTIONAL_CHANNELS].Fields[PT.DSDBM_MPT_CHANNELS_NETWORK_ID];
            aryRepeatingFields[2] = provider.Items[(int)dsdbm_items_main.dsdbm_MPT_DTMF_DIALLING].Fields[PT.DSDBM_MPT_DTMF_DIALLING_NETWORK_ID];
            aryRepeatingFields[3] = provider.Items[(int)dsdbm_items_main.dsdbm_MPT_FLEET_ID].Fields[PT.DSDBM_MPT_FLEET_ID_NETWORK_ID];
            aryRepeatingFields[4] = provider.Items[(int)dsdbm_items_main.dsdbm_MPT_UNIT_ID].Fields[PT.DSDBM_MPT_UNIT_ID_NETWORK_ID];
            aryRepeatingFields[5] = provider.Items[(int)dsdbm_items_main.dsdbm_MPT_DATA_PARAMS].Fields[PT.DSDBM_MPT_DATA_PARAMS_NETWORK_ID];
            aryRepeatingFields[6] = provider.Items[(int)dsdbm_items_main.dsdbm_External_Calls].Fields[PT.DSDBM_MPT_EXTERNAL_CALLS_NETWORK_ID];
            aryRepeatingFields[7] = provider.Items[(int)dsdbm_items_main.dsdbm_MPT_CALL_OPTIONS].Fields[PT.DSDBM_MPT_CALL_OPTIONS_NETWORK_ID];
            aryRepeatingFields[8] = provider.Items[(int)dsdbm_items_main.dsdbm_MPT_HUNTING_PARAMETERS].Fields[PT.DSDBM_MPT_HUNTING_PARAMETERS_NETWORK_ID];
            aryRepeatingFields[9] = provider.Items[(int)dsdbm_items_main.dsdbm_MPT_NETWORK_PARAMS].Fields[PT.DSDBM_MPT_NETWORK_PARAMS_NETWORK_ID];
			
			// Add extra repeating fields for DMR modes
			if (isDMR)
			{
				aryRepeatingFields[10] = provider.Items[(int)dsdbm_items_main.dsdbm_DMR_NIC].Fields[PT.DSDBM_DMR_NIC_NETWORK_ID];
				aryRepeatingFields[11] = provider.Items[(int)dsdbm_items_main.dsdbm_DMR_NETWORK_PARAMS].Fields[PT.DSDBM_DMR_NETWORK_PARAMS_NETWORK_ID];
                aryRepeatingFields[12] = provider.Items[(int)dsdbm_items_main.dsdbm_DMR_CHANNELS].Fields[PT.DSDBM_DMR_CHANNELS_NETWORK_ID];
				aryRepeatingFields[13] = provider.Items[(int)dsdbm_items_main.dsdbm_DMR_DATA_PARAMS].Fields[PT.DSDBM_DMR_DATA_PARAMS_NETWORK_ID];
				aryRepeatingFields[14] = provider.Items[(int)dsdbm_items_main.dsdbm_MPT1327_Fleet_DMR].Fields[PT.DSDBM_MPT1327_FLEET_NETWORK_ID];
			}
			
			for (int i = 0; i <= intRepeatingFieldCnt; i++)
			{
				IdbField aryRepeatingField0 = aryRepeatingFields[i];
				// Increment the index of all foriegn keys after being read
				for (int k = 1; k <= aryRepeatingField0.RecordCount; k++)
				{
					// No sort follows here, because the rows were sorted before writing and
					// incrementing keeps their order.
					aryRepeatingField0.set_ValueLong(k, aryRepeatingField0.get_ValueLong(k) + 1);
				}
				// Reset the field references
				aryRepeatingFields[i] = null;
			}
			
			// Order the Network Trunked Channel Lists
			TierSupport.gobjLocalTier.TrunkedChannelBlocks.OnPostRead(objTier);

            // Sort MPT Call Params
            TierSupport.gobjLocalTier.MPTHuntingParams.OnPostRead(objTier);

            // Sort MPT Fleet Identity
            TierSupport.gobjLocalTier.FleetIdentity.OnPostRead(objTier);

            // Sort MPT Announcement Interfleet
            TierSupport.gobjLocalTier.ANNInterfleet.OnPostRead(objTier);

			// Sort MPT Groups Scan Labels
			TierSupport.gobjLocalTier.MPTGroups.OnPostReadMPTScanLabels(objTier);
			
			// Sort MPT Groups
			TierSupport.gobjLocalTier.MPTGroups.OnPostRead(objTier);

            // Sort MPT Acquisition and Authorisation
            TierSupport.gobjLocalTier.Acquisition.OnPostRead(objTier);
			
            // Sort MPT Data Parameters
            TierSupport.gobjLocalTier.DataParams.OnPostRead(objTier);

            // Sort MPT Status Messages
            TierSupport.gobjLocalTier.MPTStatusMsg.OnPostRead(objTier);

            // Sort MPT Preset Calls
            TierSupport.gobjLocalTier.MPTPresetCalls.OnPostRead(objTier);

            // Sort MPT 5 Digit Lookup
            TierSupport.gobjLocalTier.FiveDigitLookup.OnPostReadProcessing(objTier);

            // Sort MPT Conventional Channels
            TierSupport.gobjLocalTier.MPTConventionalChannels.OnPostRead(objTier);
			
			// Only when a trunked network exists is the runtime current network ID set, at record
			// 1, to 1.
			if (TrunkedNetworkExists(objTier.CurrentProvider))
			{
				objTier.CurrentProvider.get_Field(PT.DSDBM_CURRENT_MPT_NETWORK_ID).set_ValueLong(1, 1);
			}
        }

        /// <summary>
        /// When the source holds more than one network, it removes from the destination every
        /// record of the listed tables whose network ID differs from the first source network's
        /// 0-based ID. When a table has no matching record, all of its rows are removed. Source and
        /// destination records are assumed to line up, because source record numbers are used to
        /// delete destination records.
        /// </summary>
        public void v16RemoveMultipleMPTNetworks(Iprovider objSourceProvider, Iprovider objDestProvider)
        {
		
		    // Only networks upto the first network are written back.  This will change with new version
            // (Multiple network programing)....
            if (objSourceProvider.Items[(int)dsdbm_items_main.dsdbm_MPT_NETWORK_ID].RecordCount > 1) 
			{
				
				// Items that require tidying up
                dsdbm_items_main[] aryItems = new[] {
                    dsdbm_items_main.dsdbm_MPT_TRUNKED 
                    ,dsdbm_items_main.dsdbm_MPT_CONVENTIONAL_CHANNELS
                    ,dsdbm_items_main.dsdbm_MPT_NETWORK_IDENTITY
                    ,dsdbm_items_main.dsdbm_MPT_NETWORK_PARAMS
                    ,dsdbm_items_main.dsdbm_MPT_HUNTING_PARAMETERS
                    ,dsdbm_items_main.dsdbm_MPT_DTMF_DIALLING
                    ,dsdbm_items_main.dsdbm_MPT_FLEET_ID
                    ,dsdbm_items_main.dsdbm_MPT_UNIT_ID
                    ,dsdbm_items_main.dsdbm_MPT_DATA_PARAMS
                    ,dsdbm_items_main.dsdbm_External_Calls
                    ,dsdbm_items_main.dsdbm_MPT_CALL_OPTIONS
                    ,dsdbm_items_main.dsdbm_MPT_NIC
                    ,dsdbm_items_main.dsdbm_MPT_NORMAL_HUNT_CHANNELS
                    ,dsdbm_items_main.dsdbm_MPT_NON_APP_CONV_CHANNELS
                    ,dsdbm_items_main.dsdbm_MPT_SDM_STRINGS
                    ,dsdbm_items_main.dsdbm_MPT_ANNOUNCEMENT_FLEET
                    ,dsdbm_items_main.dsdbm_MPT_ANNOUNCEMENT_INTERFLEET
                    ,dsdbm_items_main.dsdbm_MPT_GROUPS
                    ,dsdbm_items_main.dsdbm_MPT_ACQUISITION_AUTHORISATION
                    ,dsdbm_items_main.dsdbm_MPT_PREFERRED_NDD
                    ,dsdbm_items_main.dsdbm_MPT_STATUS_MSGS
                    ,dsdbm_items_main.dsdbm_MPT_PRESET_CALL
                    ,dsdbm_items_main.dsdbm_no_5digit_params
                    ,dsdbm_items_main.dsdbm_MPT_CONVENTIONAL_PRESET_CHANNELS
                    ,dsdbm_items_main.dsdbm_MPT_NETWORK_ID
                    ,dsdbm_items_main.dsdbm_MPT_TRUNKED_CHANNEL_BIRDIE
                    ,dsdbm_items_main.dsdbm_MPT_PRESET_CALL_LOOKUP
                };
			
				// The associated fields
				string[] aryFields = new[] {
				     PT.DSDBM_MPT_TRK_NETWORK_ID // trunked
				    ,PT.DSDBM_MPT_CHANNELS_NETWORK_ID
				    ,PT.DSDBM_MPT_NETWORK_IDENTITY_NETWORK_ID
				    ,PT.DSDBM_MPT_NETWORK_PARAMS_NETWORK_ID
				    ,PT.DSDBM_MPT_HUNTING_PARAMETERS_NETWORK_ID
				    ,PT.DSDBM_MPT_DTMF_DIALLING_NETWORK_ID
				    ,PT.DSDBM_MPT_FLEET_ID_NETWORK_ID
				    ,PT.DSDBM_MPT_UNIT_ID_NETWORK_ID
				    ,PT.DSDBM_MPT_DATA_PARAMS_NETWORK_ID
				    ,PT.DSDBM_MPT_EXTERNAL_CALLS_NETWORK_ID
				    ,PT.DSDBM_MPT_CALL_OPTIONS_NETWORK_ID
				    ,PT.DSDBM_MPT_NIC_NETWORK_ID
				    ,PT.DSDBM_MPT_NORMAL_HUNT_CHANNELS_NETWORK_ID
				    ,PT.DSDBM_MPT_NON_APPLICABLE_CHANS_NETWORK_ID
				    ,PT.DSDBM_MPT_SDM_STRINGS_NETWORK_ID
				    ,PT.DSDBM_MPT_ANN_FLEET_NETWORK_ID
				    ,PT.DSDBM_MPT_ANN_INTERFLEET_NETWORK_ID
				    ,PT.DSDBM_MPT_GROUPS_NETWORK_ID
				    ,PT.DSDBM_MPT_ACQUISITION_AUTHORISATION_NETWORK_ID
				    ,PT.DSDBM_MPT_PREF_NDD_NETWORK_ID
				    ,PT.DSDBM_MPT_STATUS_MSGS_NETWORK_ID
				    ,PT.DSDBM_MPT_PRESET_CALL_NETWORK_ID
				    ,PT.DSDBM_MPT_5_DIGIT_LOOKUP_NETWORK_ID
				    ,PT.DSDBM_MPT_CONV_CHANNELS_NETWORK_ID
				    ,PT.DSDBM_MPT_NETWORKS_ID // This last three lines are related to the network itself
				    ,PT.DSDBM_MPT_TRUNKED_CHANNEL_BIRDIE_NETWORK_ID
				    ,PT.DSDBM_MPT_PRESET_CALL_LOOKUP_NETWORK_ID
				};
				
				// This is the 0-based NETWORKS_ID of the first network record, so this runs on
				// data already shifted as in OnPreWrite.
				int mptNetworkIDToKeep = 0;
                mptNetworkIDToKeep = objSourceProvider.Items[(int)dsdbm_items_main.dsdbm_MPT_NETWORK_ID]
                    .Fields[PT.DSDBM_MPT_NETWORKS_ID].get_ValueLong(1);
				
				// Iterate through each item that requires tidying up
				for (int j = 0; j < aryItems.Length; j++) 
				{
                    // aryItems and aryFields are paired by index, so a table added to one array
                    // must be added at the same position in the other.
                    IdbItem objSourceItem = objSourceProvider.Items[(int)aryItems[j]];

					// Find the records to delete from the destination items
                    int[] reqDeletions = null;
					// The matches, which are the records that are kept, must be in ascending order
					// for the walk below to skip each of them.
					if (objSourceItem.Fields[aryFields[j]].FindMatchesLong(mptNetworkIDToKeep, ref reqDeletions))
					{
						VLong aryDels = new VLong();
						int count = objSourceItem.RecordCount;
						aryDels.Capacity = count;
						int intRecCtr = 0;
						int intMaxReq = reqDeletions.Length - 1;
						// For example, with 5 records and matches {2, 4}, records 1, 3 and 5 are
						// collected for deletion.
						for (int i = 1; i <= count; i++) 
						{
							if (reqDeletions[intRecCtr] == i) 
							{
								// The index stops at the last match, so later records are compared
								// against it and no read goes past the end of the array.
								if (intRecCtr < intMaxReq) 
								{
									intRecCtr = intRecCtr + 1;
								}
								continue;
							}
							aryDels.Add(i);
						}
						intRecCtr = aryDels.Count - 1;
						
						// Have to delete in reverse, so that new positions are not affected
                        for (; intRecCtr >= 0; intRecCtr += -1)
                        {
                            // Deleting from the highest record down keeps the lower record numbers
                            // still to be deleted valid.
                            objDestProvider.Items[(int)aryItems[j]].DeleteRecord(aryDels[intRecCtr]);
                        }
						
					// all repeating items with 0 as the repeating id are to be deleted
					} 
					else 
					{
                        // No record matched the kept network, so every record of this item is
                        // removed from the destination.
                        objDestProvider.Items[(int)aryItems[j]].EmptyItem();
					}
				}
			}
        }

        /// <summary>
        /// Sorts the network table by its tracker and ten MPT child tables by their network ID,
        /// plus four DMR tables on DMR tiers. Unlike OnPreWrite, it shifts no values. Always
        /// returns true.
        /// </summary>
        public bool SortMpt(Itier objTier)
        {
                dsdbm_items_main[] aryItems = new[] { 
                    dsdbm_items_main.dsdbm_MPT_NETWORK_ID
                    ,dsdbm_items_main.dsdbm_MPT_CONVENTIONAL_CHANNELS
                    ,dsdbm_items_main.dsdbm_MPT_NETWORK_IDENTITY
                    ,dsdbm_items_main.dsdbm_MPT_NETWORK_PARAMS
                    ,dsdbm_items_main.dsdbm_MPT_HUNTING_PARAMETERS
                    ,dsdbm_items_main.dsdbm_MPT_DTMF_DIALLING
                    ,dsdbm_items_main.dsdbm_MPT_FLEET_ID
                    ,dsdbm_items_main.dsdbm_MPT_UNIT_ID
                    ,dsdbm_items_main.dsdbm_MPT_DATA_PARAMS
                    ,dsdbm_items_main.dsdbm_External_Calls
                    ,dsdbm_items_main.dsdbm_MPT_CALL_OPTIONS
                };

			// The fields to sort by
                string[] aryFields = new[] {
                    PT.DSDBM_MPT_NETWORK_IDTRACKER
                    ,PT.DSDBM_MPT_CHANNELS_NETWORK_ID
                    ,PT.DSDBM_MPT_NETWORK_IDENTITY_NETWORK_ID
                    ,PT.DSDBM_MPT_NETWORK_PARAMS_NETWORK_ID
                    ,PT.DSDBM_MPT_HUNTING_PARAMETERS_NETWORK_ID
                    ,PT.DSDBM_MPT_DTMF_DIALLING_NETWORK_ID
                    ,PT.DSDBM_MPT_FLEET_ID_NETWORK_ID
                    ,PT.DSDBM_MPT_UNIT_ID_NETWORK_ID
                    ,PT.DSDBM_MPT_DATA_PARAMS_NETWORK_ID
                    ,PT.DSDBM_MPT_EXTERNAL_CALLS_NETWORK_ID
                    ,PT.DSDBM_MPT_CALL_OPTIONS_NETWORK_ID
                };
            // aryItems and aryFields are paired by index, just as aryItems2 and aryFields2 are.
            Iprovider provider = objTier.CurrentProvider;
			
			// Iterate through each item and sort each by it's corresponding field
			for (int i = 0; i < aryItems.Length; i++) 
			{
                IdbItem objItem = provider.Items[(int)aryItems[i]];
                objItem.SortValuesByField(aryFields[i]);
			}

			// Check if the mode is DMR
			if (CommonGlobals.IsDmrProgTier(objTier.CurrentTierInfo.TierName))
			{
                // Only four DMR tables are sorted here: the DMR NIC table, which OnPreWrite also
                // handles, is not in this list.
                dsdbm_items_main[] aryItems2 = new[]{
                    dsdbm_items_main.dsdbm_DMR_NETWORK_PARAMS
                    ,dsdbm_items_main.dsdbm_DMR_CHANNELS
                    ,dsdbm_items_main.dsdbm_DMR_DATA_PARAMS
                    ,dsdbm_items_main.dsdbm_MPT1327_Fleet_DMR};
                string[] aryFields2 = new[]{
                    PT.DSDBM_DMR_NETWORK_PARAMS_NETWORK_ID,
                    PT.DSDBM_DMR_CHANNELS_NETWORK_ID,
                    PT.DSDBM_DMR_DATA_PARAMS_NETWORK_ID,
                    PT.DSDBM_MPT1327_FLEET_NETWORK_ID
                };
				
				for (int j = 0; j < aryItems2.Length; j++ )
				{
                    IdbItem objItem = provider.Items[(int)aryItems2[j]];
                    objItem.SortValuesByField(aryFields2[j]);
				}
			}
			
            return true;
        }

        /// <summary>
        /// Returns true when DTMF dialling is enabled (value 1) for the record, or when the
        /// optional with-PTT flag exists in this schema and is 1. The Exists check comes first, and
        /// the &amp;&amp; short-circuit means the field is never accessed on schemas that lack it.
        /// </summary>
        public virtual bool IsMptDtmfOverdialEnabled(Iprovider provider, int recordNumber)
        {
            IdbItem objItem = provider.Items[(int)dsdbm_items_main.dsdbm_MPT_DTMF_DIALLING];

            return objItem.Fields[PT.DSDBM_MPT_DTMF_DIALLING_ENABLED].get_ValueLong(recordNumber) == 1 || 
                ((objItem.Fields.Exists(PT.DSDBM_MPT_DTMF_DIALLING_WITH_PTT_ENABLED)) && 
                 (objItem.Fields[PT.DSDBM_MPT_DTMF_DIALLING_WITH_PTT_ENABLED].get_ValueLong(recordNumber) == 1));
        }
	}
}
