/*
 * Keeps an MPT fleet record's prime emergency address and SOS call timings consistent, and checks
 * user edits to them. Every method works on fields of the current provider's items by record
 * number. Several look up the active network record in record 1 of the network parameters first.
 * The prime emergency address is held two ways: a prefix plus ident pair, and a single MPT-1343
 * address number. The Get and Set methods move between the two, with number conversion and range
 * checks delegated to TierSupport.gobjLocalTier.MPT. Validators show a message box through the
 * tier's messenger and return false to reject a value.
 */
using System;
using Types;
using Garteno.Utilities;
using TerminalSupportSoftwareResources.Properties;
using Microsoft.VisualBasic;
using System.Linq;
using Garteno.DataSchema;

namespace Tiers.T8200
{
    /// <summary>
    /// Holds no state of its own; every method reads and writes the provider's fleet, network and
    /// external call items.
    /// </summary>
    public class clsFleetParameters
    {
        /// <summary>
        /// Derives the prefix/ident form from a stored address number, writing the result into the
        /// field named by derivedFieldID.
        /// </summary>
        public void SetPrimeEmergencyAddressNumber(Iprovider provider, string derivedFieldID, int recordNr)
        {
            IdbItem item = provider.Items[(int)ECCEItemType.ITEM_MPT_FLEET_PARAMS];
            int emergencyAddressNumber = item.Fields["DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_NUM"].get_ValueLong(recordNr);
            
            // A zero address number means none is configured, so the prefix is left untouched in
            // that case.
            if (emergencyAddressNumber != 0)
            {
                int emergencyPrefix = item.Fields["DSDBM_MPT_FLEET_NUMBER_PREFIX"].get_ValueLong(recordNr);
                // The stored prefix sits 200 below the fleet number prefix, the same offset
                // IsEmergencyAddressInOwnFleet adds back; for example, a fleet prefix of 232
                // stores 32.
                item.Fields["DSDBM_MPT_PRIME_EMERGENCY_PREFIX"].set_ValueLong(recordNr, (emergencyPrefix - 200));
            }

            // Something has gone wrong if user has configured an invalid prime emergency number (MPT-1343).
            // By always constructing a valid MPT-1327 number, we prevent obscure errors.
            if (TierSupport.gobjLocalTier.MPT.IsGroupNumber(provider, emergencyAddressNumber, recordNr))
            {
                // The prime emergency number is configured as an MPT-1343 group number
                TierSupport.gobjLocalTier.MPT.SetFleetHighGroupNumber(provider, derivedFieldID, recordNr);
            }
            else
            {
                // The prime emergency number is configured as an MPT-1343 individual number
                TierSupport.gobjLocalTier.MPT.ConvertMPT1343ToMPT1327(provider, derivedFieldID, recordNr);
            }
        }

        /// <summary>
        /// Works in the opposite direction to SetPrimeEmergencyAddressNumber: it turns the
        /// prefix/ident pair into the single address number when the address lies in the radio's
        /// own fleet, and otherwise keeps the ident form.
        /// </summary>
        public void GetPrimeEmergencyAddressIdent(Iprovider provider, int recordNumber)
        {
            IdbItem item = provider.Items[(int)ECCEItemType.ITEM_MPT_FLEET_PARAMS];
            int primeEmergPrefix = item.Fields["DSDBM_MPT_PRIME_EMERGENCY_PREFIX"].get_ValueLong(recordNumber);
            int primeEmergIdent = item.Fields["DSDBM_MPT_PRIME_EMERGENCY_IDENT"].get_ValueLong(recordNumber);
            int fleetPrefix = item.Fields["DSDBM_MPT_FLEET_PREFIX"].get_ValueLong(recordNumber);
            int fleetIdvBaseIdent = item.Fields["DSDBM_MPT_FLEET_INDIVIDUAL_BASE_IDENT"].get_ValueLong(recordNumber);
            int fleetHighIndvIdent = item.Fields["DSDBM_MPT_FLEET_HIGH_INDIVIDUAL"].get_ValueLong(recordNumber);
            int fleetGroupBaseIdent = item.Fields["DSDBM_MPT_GROUP_BASE_IDENT"].get_ValueLong(recordNumber);
            int fleetHighGroupIdent = item.Fields["DSDBM_MPT_FLEET_HIGH_GROUP_NUM"].get_ValueLong(recordNumber);
            
            // Only an address with the fleet's own prefix can fall into the fleet's individual or
            // group ident blocks; any other prefix goes straight to the fallback at the end.
            if (primeEmergPrefix == fleetPrefix)
            {
                // With an individual base ident of 100 and a high individual of 200, an ident of
                // 150 takes this branch, while 250 goes on to the group range test.
                if ((primeEmergIdent >= fleetIdvBaseIdent) && (primeEmergIdent <= fleetHighIndvIdent))
                {
                    // The prime emergency number is an individual within the radio's own fleet.
                    item.Fields["DSDBM_MPT_PRIME_EMERGENCY_PREFIX"].set_ValueLong(recordNumber, 0);
                    // Clearing the prefix and ident before converting means the address number
                    // becomes the only form of the address.
                    item.Fields["DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_IDENT"].set_ValueLong(recordNumber, 0);
                    // Writes the MPT-1343 form into the derived address number field of the same
                    // record.
                    TierSupport.gobjLocalTier.MPT.ConvertMPT1327ToMPT1343(provider, "115.DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_NUM", recordNumber);
                    return;
                }
                else if ((primeEmergIdent >= fleetGroupBaseIdent) && (primeEmergIdent <= fleetHighGroupIdent))
                {
                    // The Prime Emergency number is a group number within the radio's own fleet.
                    item.Fields["DSDBM_MPT_PRIME_EMERGENCY_PREFIX"].set_ValueLong(recordNumber, 0);
                    // Cleared for the same reason as the individual case, so only the group
                    // address number holds the value.
                    item.Fields["DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_IDENT"].set_ValueLong(recordNumber, 0);
                    TierSupport.gobjLocalTier.MPT.GetFleetHighGroupNumber(provider, "115.DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_NUM", recordNumber);
                    return;
                }
            }

            // Reached for an address outside the fleet, or one with the fleet prefix whose ident
            // is in neither block; the ident is kept and the address number is zeroed so the two
            // forms cannot disagree.
            item.Fields["DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_IDENT"].set_ValueLong(recordNumber, primeEmergIdent);
            item.Fields["DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_NUM"].set_ValueLong(recordNumber, 0);
        }

        /// <summary>
        /// Copies the derived ident back into the stored ident field, except under the 2+6 digit
        /// dialling scheme or when the ident is zero.
        /// </summary>
        public void SetPrimeEmergencyAddressIdent(Iprovider provider, string derivedFieldID, int recordNr)
        {
            int primeEmergIdent = provider.get_Field(derivedFieldID).get_ValueLong(recordNr);
            int dialScheme = provider.get_Field("115.DSDBM_MPT_DIALLING_SCHEME").get_ValueLong(recordNr);

            if (dialScheme != (int)dsdbm_general_dialling_scheme_t.DSDBM_DIALLING_SCHEME_2_6d &&
                primeEmergIdent != 0)
            {
                provider.get_Field("115.DSDBM_MPT_PRIME_EMERGENCY_IDENT").set_ValueLong(recordNr, primeEmergIdent);
            }
        }

        /// <summary>
        /// Accepts 0, the range 10 to 254 in steps of 1, and 300 to 780 in steps of 60; values
        /// above 780 or below 0 match no branch and return true.
        /// </summary>
        public bool ValidateCallTimeLimit(Itier objTier, int value)
        {
            var LSTR_MESSAGE = string.Empty;
            string[] LSTR_MESSAGE_PARAMETERS = null;

            if (value >= 300 && value <= 780)
            {
                // 330 is rejected because 330 % 60 is 30; 360 and 780 pass.
                if (value % 60 != 0)
                {
                    LSTR_MESSAGE = Resources.TheStepMustBe_Tk0_SecondsInTheRangeOf_Tk1_To_Tk2_;
                    LSTR_MESSAGE_PARAMETERS = new[] {"60", "300", "780"};
                    objTier.Messenger.MsgBox(LSTR_MESSAGE, MsgBoxStyle.Exclamation, LSTR_MESSAGE_PARAMETERS);
                    return false;
                }
            }
            else if (value > 254 && value < 300)
            {
                // The six parameters fill the message placeholders in order: 10 to 254 in steps of
                // 1, or 300 to 780 in steps of 60.
                LSTR_MESSAGE = Resources.TheValueMustBeInTheRangeOf_Tk0_To_Tk1_InStepsOf_Tk2_Or_Tk3_To_Tk4_InStepsOf_Tk5_;
                LSTR_MESSAGE_PARAMETERS = new[] {"10", "254", "1", "300", "780", "60"};
                objTier.Messenger.MsgBox(LSTR_MESSAGE, MsgBoxStyle.Exclamation, LSTR_MESSAGE_PARAMETERS);
                return false;
            }
            else if (value > 0 && value < 10)
            {
                LSTR_MESSAGE = Resources.TheValueMustBeInTheRangeOf_Tk0_To_Tk1_InStepsOf_Tk2_Or_Tk3_To_Tk4_InStepsOf_Tk5_;
                LSTR_MESSAGE_PARAMETERS = new[] { "10", "254", "1", "300", "780", "60" };
                objTier.Messenger.MsgBox(LSTR_MESSAGE, MsgBoxStyle.Exclamation, LSTR_MESSAGE_PARAMETERS);
                return false;
            }

            return true;
        }

        /// <summary>
        /// Whole-form check run against the active network's fleet record rather than a record
        /// number passed in.
        /// </summary>
        public virtual bool FormIsValid(Itier objTier)
        {
            Iprovider objProvider = objTier.CurrentProvider;
            // Record 1 of the network parameters holds the number of the active MPT network, which
            // is then used as the record number in the fleet parameters.
            int intActiveDBRecord = objProvider.Items[(int)ECCEItemType.ITEM_NETWORK_PARAMS].Fields["DSDBM_CURRENT_MPT_NETWORK_ID"].get_ValueLong(1);

            int lngPrimeEmergPrefix = objProvider.Items[(int)ECCEItemType.ITEM_MPT_FLEET_PARAMS].Fields["DSDBM_MPT_PRIME_EMERGENCY_PREFIX"].get_ValueLong(intActiveDBRecord);
            int lngPrimeEmergIdent = objProvider.Items[(int)ECCEItemType.ITEM_MPT_FLEET_PARAMS].Fields["DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_IDENT"].get_ValueLong(intActiveDBRecord);

            // The on-screen labels, not the field IDs, go into the message so the user sees the
            // names shown on the form.
            string strPrime = objTier.Messenger.GetFieldLabel("DSDBM_MPT_PRIME_EMERGENCY_PREFIX");
            string strEmerg = objTier.Messenger.GetFieldLabel("DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_IDENT");

            // A prefix with no ident is an incomplete address; an ident with no prefix is allowed
            // here.
            if ((lngPrimeEmergPrefix != 0) && (lngPrimeEmergIdent == 0))
            {
                string strMessage = Resources.The_Tk0_MustBeTo0BecauseThe_Tk1_IsZero;
                string[] strParameters = { strPrime, strEmerg };
                objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation, strParameters);
                return false;
            }

            return true;
        }

        /// <summary>
        /// Passes the new value as the prefix, so the helper takes the ident from the database; the
        /// helper shows its own message when it rejects.
        /// </summary>
        public bool ValidatePrimeEmergPrefix(Itier objTier, int lngValue, int lngRecordNr)
        {
            bool isValidPrefix;

            if (IsEmergencyAddressInOwnFleet(objTier, lngRecordNr, lngValue))
            {
                isValidPrefix = false;
            }
            else
            {
                isValidPrefix = true;
            }

            return isValidPrefix;
        }

        /// <summary>
        /// Checks an address number against the fleet's individual range and, for tiers other than
        /// TM8200, its group range too; the value passes if either check succeeds.
        /// </summary>
        public bool ValidatePrimEmergAddNum(Itier objTier, int lngValue, int lngRecordNr)
        {
            Iprovider objProvider = objTier.CurrentProvider;
            int intActiveDBRecord = objProvider.Items[(int)ECCEItemType.ITEM_NETWORK_PARAMS].Fields["DSDBM_CURRENT_MPT_NETWORK_ID"].get_ValueLong(1);

            int lngPrimeEmergAddIdent = 0;

            var individualValidation = TierSupport.gobjLocalTier.MPT.ValidateMPT1343Number(objTier.CurrentProvider, lngValue, "DSDBM_MPT_FLEET_HIGH_INDIVIDUAL_NUM", true);
            // Starts as a failure so that, on TM8200, only the individual check can make the value
            // pass.
            var groupValidation = ValidationResult.Failure(string.Empty);
            var errorMessage = individualValidation.ErrorMessage;

            if (objTier.TierName != "TM8200")
            {
                groupValidation = TierSupport.gobjLocalTier.MPT.ValidateMPT1343Number(objTier.CurrentProvider, lngValue, "DSDBM_MPT_FLEET_HIGH_GROUP_NUMBER", true);
                // Once group numbers are also allowed, a general message replaces the
                // individual-only text; both detailed reasons are still passed as parameters.
                errorMessage = Resources.ThePrimeEmergencyNumberMustMatchAValidIndividualOrGroupRange;
            }

            
            if (!individualValidation.Successful && !groupValidation.Successful)
            {
                // The newline is the first message parameter, followed by the individual and then
                // the group error text.
                objTier.Messenger.MsgBox(errorMessage, MsgBoxStyle.Exclamation, Environment.NewLine, individualValidation.ErrorMessage, groupValidation.ErrorMessage);
                return false;
            }
            else
            {
                // A non-zero number replaces the prefix/ident form, so both of those fields are
                // cleared in the active network's record.
                if (lngValue != 0)
                {
                    objProvider.Items[(int)ECCEItemType.ITEM_MPT_FLEET_PARAMS].Fields["DSDBM_MPT_PRIME_EMERGENCY_PREFIX"].set_ValueLong(intActiveDBRecord, 0);
                    objProvider.Items[(int)ECCEItemType.ITEM_MPT_FLEET_PARAMS].Fields["DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_IDENT"].set_ValueLong(intActiveDBRecord, 0);
                }

                // Read back after the possible clear, so it is zero whenever lngValue is non-zero,
                // and then only lngValue decides the flag.
                lngPrimeEmergAddIdent = objProvider.Items[(int)ECCEItemType.ITEM_MPT_FLEET_PARAMS].Fields["DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_IDENT"].get_ValueLong(intActiveDBRecord);

                // Turns SOS handling on unless both the ident and the number are zero; this uses
                // lngRecordNr, whereas the clears above used the active network record.
                EnableEmergencyDeptFields(objTier, !((lngPrimeEmergAddIdent == 0) && (lngValue == 0)), lngRecordNr);

                return true;
            }
        }

        /// <summary>
        /// Uses the dialling scheme of the active network record to choose how the dispatcher
        /// number is checked.
        /// </summary>
        public bool ValidateDespatcherNum(Itier tier, int value)
        {
            int intActiveDBRecord = tier.CurrentProvider.Items[(int)ECCEItemType.ITEM_NETWORK_PARAMS].Fields["DSDBM_CURRENT_MPT_NETWORK_ID"].get_ValueLong(1);
            int LbliNetworkType = tier.CurrentProvider.get_Field("DSDBM_MPT_DIALLING_SCHEME").get_ValueLong(intActiveDBRecord);

            // Validate the ID according to the dialling scheme in use
            if (LbliNetworkType == (int)dsdbm_general_dialling_scheme_t.DSDBM_DIALLING_SCHEME_1_5d)
            {
                // The 1+5 digit scheme takes MPT-1327 despatcher validation; every other scheme
                // checks the number against the fleet's high individual number in MPT-1343 form.
                return TierSupport.gobjLocalTier.MPT.ValidateMPT1327PrimeDespatcherNumber(tier, value, true);
            }
            else
            {
                return TierSupport.gobjLocalTier.MPT.ValidateMPT1343Number(tier, value, "DSDBM_MPT_FLEET_HIGH_INDIVIDUAL_NUM", true);
            }
        }

        /// <summary>
        /// A zero ident always passes; a non-zero ident is rejected when it falls inside the
        /// radio's own fleet.
        /// </summary>
        public bool ValidatePrimeEmergAddIdent(Itier objTier, int lngValue, int lngRecordNr)
        {
            bool isValid = true;
            if (lngValue == 0)
            {
                // The result of this call is not used, so a zero ident keeps isValid true whatever
                // the prefix dependency check reports.
                TierSupport.gobjLocalTier.MPT.ValidateZeroDependency(objTier, lngRecordNr, "DSDBM_MPT_PRIME_EMERGENCY_PREFIX", true);
            }
            else
            {
                // Passing -1 for the prefix makes the helper use the stored prefix together with
                // the new ident.
                isValid = !IsEmergencyAddressInOwnFleet(objTier, lngRecordNr, -1, lngValue);
            }

            if (isValid)
            {
                // SOS handling is switched on only for a positive ident and switched off for zero.
                EnableEmergencyDeptFields(objTier, (lngValue > 0), lngRecordNr);
            }

            return isValid;
        }

        /// <summary>
        /// Compares the count of networks with MPT/DMR emergency enabled against the number of
        /// fleet records. It returns true silently when the two match, and false when none are
        /// enabled. In the partial case it still returns true, but warns the user first.
        /// </summary>
        public virtual bool OnAssignEmergencyModeFunctionKey(Iprovider provider, ITransMessage messenger)
        {
            IdbItem emergencyItem = provider.Items[(int)ECCEItemType.ITEM_MPT_FLEET_PARAMS];

            var numberOfMptDmrEmergencyTrunkedNetworks = TierSupport.gobjLocalTier.Emergency.MptDmrEmergencyEnabledNetworks(provider).Count();

            //All trunked networks have fleet information, and we require fleet information for mpt dmr emergency
            if (numberOfMptDmrEmergencyTrunkedNetworks == emergencyItem.RecordCount)
            {
                return true;
            }
            
            if (numberOfMptDmrEmergencyTrunkedNetworks == 0)
            {
                messenger.MsgBox(Resources.ForEmergencyModeToOperateCorrectlyAtLeastOneEmergencyDestinationMustBeConfigured,
                                MsgBoxStyle.Exclamation);
                return false;
            }

            //Some but not all networks are configured for mpt dmr emergency, so warn the user.
            messenger.MsgBox(Resources.EmergencyModeWillNotOperateCorrectlyOnAllTrunkedNetworksAsEmergencyIsNotConfiguredOnAllTrunkedNetworks,
                MsgBoxStyle.Exclamation);
            return true;
        }


        /// <summary>
        /// Sets only the SOS flag field of the given record, mapping true to ENABLE_ON and false to
        /// ENABLE_OFF.
        /// </summary>
        public void EnableEmergencyDeptFields(Itier objTier, bool blnEmergencyEnabled, int lngRecordNr)
        {
            dsdbm_enable_t eFlag = blnEmergencyEnabled ? dsdbm_enable_t.DSDBM_ENABLE_ON : dsdbm_enable_t.DSDBM_ENABLE_OFF;
            objTier.CurrentProvider.get_Field("DSDBM_MPT_EMERGENCY_CALLS_ARE_SOS").set_ValueLong(lngRecordNr, (int)eFlag);
        }

        /// <summary>
        /// Validates one of three SOS timings as it changes. The edited value replaces its stored
        /// counterpart before the combined rules run.
        /// </summary>
        public bool OnChangeSOSTime(Itier objTier, string strUIID, object varValue, int lngRecordNr)
        {
            var LSTR_MESSAGE = string.Empty;
            IdbItem item = objTier.CurrentProvider.Items[(int)ECCEItemType.ITEM_MPT_EXTERNAL_CALL_PARAMS];

            // All these values might potentially just have been changed, so fetch the current database
            // values for those not altered, and the altered value for those changed.
            int TL = item.Fields["DSDBM_MPT_SOS_CALL_TIME_LIMIT"].get_ValueLong(lngRecordNr);
            int TT = item.Fields["DSDBM_MPT_SOS_TX_TIME"].get_ValueLong(lngRecordNr);
            int TR = item.Fields["DSDBM_MPT_SOS_RX_TIME"].get_ValueLong(lngRecordNr);

            // The UI ID is matched without regard to case; an unmatched ID changes nothing and
            // only the combined rules below apply.
            switch (strUIID.ToUpperInvariant())
            {
                case "DSDBM_MPT_SOS_CALL_TIME_LIMIT":
                    // Convert.ToInt32 throws when varValue cannot be converted, so the caller must
                    // supply a numeric value.
                    TL = Convert.ToInt32(varValue);
                    if (((TL) > 0) && ((TL) < 10))
                    {
                        LSTR_MESSAGE = Resources.SosCallTimeLimitMustBe0Or10120Seconds;
                        objTier.Messenger.MsgBox(LSTR_MESSAGE, MsgBoxStyle.Exclamation);
                        return false;
                    }
                    break;
                case "DSDBM_MPT_SOS_TX_TIME":
                    TT = Convert.ToInt32(varValue);
                    var ttTemp = objTier.CurrentProvider.get_Field("DSDBM_MPT_TT").get_ValueLong(lngRecordNr);
                    // The SOS transmit time must be strictly below the network's TT value; for
                    // example, with TT at 20, an SOS transmit time of 20 is rejected and 19
                    // passes.
                    if (TT >= ttTemp)
                    {
                        LSTR_MESSAGE = Resources.SosTxTimeMustBeLessThan_Tk0_WhichIsTheMaximumTransmitDurationTtOnTheNetworkParamsPage;
                        objTier.Messenger.MsgBox(LSTR_MESSAGE, MsgBoxStyle.Exclamation, ttTemp.ToString());
                        return false;
                    }
                    break;
                case "DSDBM_MPT_SOS_RX_TIME":
                    TR = Convert.ToInt32(varValue);
                    break;
            }

            // With both times zero, the limit must be between 1 and 60; a limit of 0 or 61 is
            // rejected, while 45 passes.
            if ((TR == 0) & (TT == 0) && ((TL > 60) | (TL == 0)))
            {
                LSTR_MESSAGE = Resources.SosRxTimeAndSosTxTimeCanNotBothBe0WhenTheCallTimeLimitIs0OrOver60;
                objTier.Messenger.MsgBox(LSTR_MESSAGE, MsgBoxStyle.Exclamation);
                return false;
            }

            // A limit of 30 with receive time 20 and transmit time 15 fails, since 35 exceeds 30;
            // a limit of 0 skips this test.
            if (TL > 0 && TL < (TR + TT))
            {
                LSTR_MESSAGE = Resources.SosCallTimeLimitMustBeGreaterThanOrEqualToSosRxTimeSosTxTime;
                objTier.Messenger.MsgBox(LSTR_MESSAGE, MsgBoxStyle.Exclamation);
                return false;
            }

            return true;
        }

        /// <summary>
        /// Keeps the SOS transmit time below a new TT value by asking the user to accept a lowered
        /// SOS time; declining makes the TT change fail.
        /// </summary>
        public bool OnChangeTT(Itier objTier, int lngValue, int lngRecordNr)
        {
            IdbField ISOSAllowance = objTier.CurrentProvider.Items[(int)ECCEItemType.ITEM_MPT_EXTERNAL_CALL_PARAMS].Fields["DSDBM_MPT_SOS_TX_TIME"];
            var valueChanged = true;

            if (ISOSAllowance.get_ValueLong(lngRecordNr) >= lngValue)
            {
                string errorMessage = Resources.Tk0_OnTheExternalCallsPageMustBeLessThanTheMaximumTransmitDurationTtAndWillBeSetTo_Tk1_DoYouWishToCo;
                string strLabel = objTier.Messenger.GetFieldLabel("DSDBM_MPT_SOS_TX_TIME");
                if (objTier.Messenger.MsgBox(errorMessage, MsgBoxStyle.YesNo | MsgBoxStyle.Information, strLabel, (lngValue-1).ToString()) == MsgBoxResult.Yes)
                {
                    // Sets the largest value that is still less than TT; for a TT of 15 the SOS
                    // transmit time becomes 14.
                    ISOSAllowance.set_ValueLong(lngRecordNr, lngValue - 1);
                }
                else
                {
                    valueChanged = false;
                }
            }

            return valueChanged;
        }

        /// <summary>
        /// Determines if the emergency address is located within the fleet of the radio.
        /// </summary>
        /// <param name="lngPrimeEmergPrefix">Specifies a user updated prefix (-1 = Not Set)</param>
        /// <param name="lngPrimeEmergIdent">Specifies a user updated individual number (-1 = Not Set)</param>
        private bool IsEmergencyAddressInOwnFleet(Itier objTier, int lngRec, int lngPrimeEmergPrefix = -1, int lngPrimeEmergIdent = -1)
        {
            string LSTR_MESSAGE;
            Iprovider objProvider = objTier.CurrentProvider;
            IdbItem InwParams = objProvider.Items[(int)ECCEItemType.ITEM_MPT_FLEET_PARAMS];

            // If the prefix or ident hasn't been set by the user, use the database value.
            if (lngPrimeEmergPrefix == -1)
            {
                lngPrimeEmergPrefix = InwParams.Fields["DSDBM_MPT_PRIME_EMERGENCY_PREFIX"].get_ValueLong(lngRec);
            }
            if (lngPrimeEmergIdent == -1)
            {
                lngPrimeEmergIdent = InwParams.Fields["DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_IDENT"].get_ValueLong(lngRec);
            }

            // Get the fleet's base-block information.
            IdbItem InwIDItem = objProvider.Items[(int)ECCEItemType.ITEM_MPT_FLEET_PARAMS];
            int lngFleetPrefix = InwIDItem.Fields["DSDBM_MPT_FLEET_NUMBER_PREFIX"].get_ValueLong(lngRec);
            int lngFleetIndivBase = InwIDItem.Fields["DSDBM_MPT_FLEET_INDIVIDUAL_NUM"].get_ValueLong(lngRec);
            int lngFleetIndivHigh = InwIDItem.Fields["DSDBM_MPT_FLEET_HIGH_INDIVIDUAL_NUM"].get_ValueLong(lngRec);

            // Determine if the entered values match the radio's fleet.
            if ((lngPrimeEmergPrefix + 200) == (lngFleetPrefix))
            {
                // The ident range is derived from the fleet's individual base number and high
                // individual number; idents from the lower bound to the derived upper bound count
                // as in-fleet.
                int lngIndivBaseIdent = TierSupport.gobjLocalTier.MPT.BaseIdent(lngFleetIndivBase);
                int lngIndivLowIdent = TierSupport.gobjLocalTier.MPT.IDENTfromUNandIBI(lngFleetIndivHigh, lngIndivBaseIdent);
                if ((lngPrimeEmergIdent >= lngIndivBaseIdent) && (lngPrimeEmergIdent <= lngIndivLowIdent))
                {
                    LSTR_MESSAGE = Resources.TheValueYouHaveEnteredIndicatesThatTheEmergencyNumberIsWithinTheRadiosOwnFleetYouCanOnlyEnterAnMpt13;
                    objTier.Messenger.MsgBox(LSTR_MESSAGE, MsgBoxStyle.Exclamation);
                    return true;
                }
            }
            return false;
        }

        /// <summary>
        /// Scans every fleet record and stops at the first non-zero address number that is a group
        /// number, showing one message and returning false.
        /// </summary>
        public virtual bool ValidateAllEmergencyAddressesAreNotGroupAddresses(Iprovider provider, ITransMessage messenger)
        {
            var emergencyItem = provider.Items[(int)ECCEItemType.ITEM_MPT_FLEET_PARAMS];

            foreach (int emergencyRecordNr in emergencyItem.RecordNumbers)
            {
                int primeEmergencyAddressInMpt1343Format = emergencyItem.Fields["DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_NUM"].get_ValueLong(emergencyRecordNr);

                if(primeEmergencyAddressInMpt1343Format != 0 && TierSupport.gobjLocalTier.MPT.IsGroupNumber(provider, primeEmergencyAddressInMpt1343Format, emergencyRecordNr))
                {
                    messenger.MsgBox(Resources.GroupNumbersAreNotSupportedAsPrimeEmergencyNumbersInTargetDatabase,
                                        MsgBoxStyle.Exclamation);
                    return false;
                }   
            }

            return true;
        }

        /// <summary>
        /// Writes 0 into the three DMR group affiliation fields, only in record 1 of the
        /// destination provider's fleet parameters.
        /// </summary>
        public virtual void BackwardsCompatibilityDisableGroupAffiliation(Iprovider destProvider)
        {
            IdbItem master = destProvider.Items[(int)ECCEItemType.ITEM_MPT_FLEET_PARAMS];
            master["DSDBM_DMR_GROUP_AFFILIATION_ON_REGISTRATION"].ReplaceLong(1, 0);
            master["DSDBM_DMR_GROUP_AFFILIATION_ON_REGROUP"].ReplaceLong(1, 0);
            master["DSDBM_DMR_GROUP_AFFILIATION_ON_GROUP_SELECT"].ReplaceLong(1, 0);
        }
    }

}
