/*
 * Validates MPT 1327/1343 trunked numbers against the network records in the DSDBM_MPT_NETWORKS
 * item and converts fleet, prefix and group numbers into ident values. The current network is the
 * record number stored in record 1 of the OTA activation state item, and GetCurrentNetworkId,
 * GetCurrentNetworkType and ValidateMPT1343Number all read it there and pass it on as a record
 * index. Validation is layered: the Itier and ITransMessage overloads call the Iprovider
 * overloads, which return a ValidationResult, and turn a failure into an exclamation message box
 * plus false. ValidateFullMpt1343Number chooses between the network's own high-number range and
 * the supplied FleetIdentity's out-of-fleet check.
 */
using System.Linq;

using Garteno.DataSchema;
using Garteno.DataSchema.Torso;

using TerminalSupportSoftwareResources.Properties;

using Garteno.Utilities;

using Types;
using Microsoft.VisualBasic;

namespace XpaCore.CommonTier.MptDmrTrunking
{
    public class MptDmrTrunkedNetworks
    {
        // Constants used for determining number ranges for 1327 numbers
        protected const short cFLEET_INDIVIDUAL_NUM_OFFSET_2_DIGITS = 20;
        protected const short cFLEET_INDIVIDUAL_NUM_OFFSET_3_DIGITS = 200;
        protected const short cPREFIX_OFFSET = 200;

        // Constants used for determining number ranges for 1343 Fleet and Group Numbers
        protected const short cFLEET_NUMBER_OFFSET = 2000;
        /// <summary>
        /// The two-digit group offset is both the lowest valid group number when the network's high
        /// group number is below 100 and the value subtracted in IDENTfromGNandGBI for group
        /// numbers below 100; the three-digit offset plays the same two roles from 100 up.
        /// </summary>
        protected const short cFLEET_GROUP_NUM_OFFSET_2_DIGITS = 90;
        protected const short cFLEET_GROUP_NUM_OFFSET_3_DIGITS = 900;

        /// <summary>
        /// 1327 prefixes span 0 to 127; adding 200 gives the 1343 prefix range 200 to 327, which
        /// PFIX1327 reverses and ValidateMpt1343Prefix enforces, with 0 also accepted.
        /// </summary>
        public const int cMPT1327MinFleetPrefixNum = 0;
        public const int cMPT1327MaxFleetPrefixNum = 127;
        /// <summary>
        /// Besides bounding 1343 prefixes, 200 is the lowest individual number accepted when the
        /// network's high individual number is 100 or more, and the value subtracted in
        /// IDENTfromUNandIBI for individual numbers of 100 or more.
        /// </summary>
        public const int cMPT1343MinFleetPrefixNum = 200;
        public const int cMPT1343MaxFleetPrefixNum = 327;

        /// <summary>
        /// True only when the MPT networks collection exists and holds at least one record; because
        /// of the short-circuit, Any is not evaluated when Exists is false.
        /// </summary>
        public virtual bool TrunkedNetworkExists(Types.Iprovider provider)
        {
            return provider.Torso().DSDBM_MPT_NETWORKS.Exists() && provider.Torso().DSDBM_MPT_NETWORKS.Any();
        }

        /// <summary>
        /// The stored current value is a record number, so the ID is looked up in two steps: the
        /// record number is read first, then the ID tracker field of that network record is
        /// returned. Example: if the state holds 3, the ID tracker of network record 3 is returned.
        /// </summary>
        public virtual int GetCurrentNetworkId(Iprovider provider)
        {
            int networkRecord = GetCurrentNetworkRecordNumber(provider);

            return provider.Items[(int) dsdbm_items_main.DSDBM_MPT_NETWORKS].Fields[dsdbm_mpt_networks.DSDBM_MPT_NETWORK_IDTRACKER].get_ValueLong(networkRecord);
        }

        /// <summary>
        /// Reads record 1 of the OTA activation state; throughout this class the value is used as a
        /// record number in the MPT networks item, with 0 meaning no network is in use.
        /// </summary>
        public virtual int GetCurrentNetworkRecordNumber(Iprovider provider)
        {
            return provider.Items[(int) dsdbm_items_main.DSDBM_OTA_ACTIVATION_AND_SUB_STATE].Fields[dsdbm_ota_activation_and_sub_state.DSDBM_CURRENT_MPT_NETWORK_ID].get_ValueLong(1);
        }

        public virtual dsdbm_dmrNetworkType_t GetCurrentNetworkType(Iprovider provider)
        {
            int networkRecordNumber = GetCurrentNetworkRecordNumber(provider);

            // Record 0 means there is no current network, so -1 cast to the enum is returned as
            // the invalid marker and no network record is read.
            if (networkRecordNumber == 0)
            {
                // Not using a network, so return Invalid.
                return (dsdbm_dmrNetworkType_t)(-1);
            }

            return GetNetworkType(provider, networkRecordNumber);
        }

        /// <summary>
        /// Resolves the record whose networkIdUiid field equals networkId, then reads that record's
        /// type; when no record matches, the exception from GetNetworkRecord propagates.
        /// </summary>
        public virtual dsdbm_dmrNetworkType_t GetNetworkType(Iprovider provider, int networkId, string networkIdUiid)
        {
            int networkRecord = GetNetworkRecord(provider, networkId, networkIdUiid);

            return GetNetworkType(provider, networkRecord);
        }

        public virtual dsdbm_dmrNetworkType_t GetNetworkType(Iprovider provider, int networkRecord)
        {
            IdbItem networkItem = provider.Items[(int) dsdbm_items_main.DSDBM_MPT_NETWORKS];
            // Schemas without the trunked network type field get DSDBM_DMR_TRUNKED for every
            // record; otherwise the stored number is cast to the enum without a range check.
            if (!networkItem.Fields.Exists(dsdbm_mpt_networks.DSDBM_TRUNKED_NETWORK_TYPE))
            {
                //default to tier II if there is no trunked network type field
                return dsdbm_dmrNetworkType_t.DSDBM_DMR_TRUNKED;
            }
            return (dsdbm_dmrNetworkType_t)networkItem.Fields[dsdbm_mpt_networks.DSDBM_TRUNKED_NETWORK_TYPE].get_ValueLong(networkRecord);
        }

        /// <summary>
        /// networkIdUiid names the field to match on, so the same lookup works for any ID-like
        /// field of the network item.
        /// </summary>
        public virtual int GetNetworkRecord(Iprovider provider, int networkId,
                                            string networkIdUiid)
        {
            var networkItem = provider.Items[(int) dsdbm_items_main.DSDBM_MPT_NETWORKS];
            var networkIdField = networkItem.Fields[networkIdUiid];

            // There should really be only one record where this is satisfied 
            var potentialNetworkRecordNumbers = networkItem.RecordNumbers.Where(record => networkIdField.get_ValueLong(record) == networkId);

            // First throws InvalidOperationException when no record matches; with duplicates, the
            // earliest record in RecordNumbers order wins. The Where is lazy and stops scanning at
            // the first match.
            return potentialNetworkRecordNumbers.First();
        }

        /// <summary>
        /// A number counts as a group number only if it falls in the network's group range. Because
        /// allowZero is false, 0 is range-checked and always fails, and every value fails when the
        /// high group number is 0.
        /// </summary>
        public virtual bool IsGroupNumber(Iprovider provider, int number, int recordNumber)
        {
            var validateResult = ValidateMPT1343NumberForNetwork(provider, number, dsdbm_mpt_networks.DSDBM_MPT_FLEET_HIGH_GROUP_NUMBER, recordNumber, false, false);

            return validateResult.Successful;
        }

        /// <summary>
        /// A zero prefix or zero fleet acts as a wildcard and is not compared. A non-zero prefix
        /// must equal the network's stored prefix, and a non-zero fleet must equal its group or
        /// individual fleet number, chosen by isGroup. Example: prefix 0 with fleet 0 returns true
        /// for any record; prefix 210 against a network prefix of 205 returns false.
        /// </summary>
        public virtual bool IsMPT1343NumberInFleet(Iprovider provider, bool isGroup, int prefix, int fleet, int networkRecord)
        {
            IdbItem network = provider.Items[(int) dsdbm_items_main.DSDBM_MPT_NETWORKS];
            int networkPrefix = network.Fields[dsdbm_mpt_networks.DSDBM_MPT_FLEET_NUMBER_PREFIX].get_ValueLong(networkRecord);
            int individualFleetNumber = network.Fields[dsdbm_mpt_networks.DSDBM_MPT_FLEET_INDIVIDUAL_NUM].get_ValueLong(networkRecord);
            int groupFleetNumber = network.Fields[dsdbm_mpt_networks.DSDBM_MPT_FLEET_GROUP_NUMBER].get_ValueLong(networkRecord);

            // Prefix can either be
            // 0 : In this case it doesn't matter if the prefix is zero or not, it is considered to be valid.
            // The information in the fleet check below will ensure that the prefix is correctly checked.
            if (prefix != 0 && (prefix != networkPrefix))
            {
                // Not part of the current fleet.
                return false;
            }

            if (isGroup && fleet != 0 && (fleet != groupFleetNumber))
            {
                // Number is a group, but the fleet is not the same as the network group fleet,
                // out of fleet, so return false
                return false;
            }

            if (!isGroup && fleet != 0 && (fleet != individualFleetNumber))
            {
                // Number is an individual, but the fleet is not the same as the network individual fleet,
                // out of fleet, so return false
                return false;
            }

            return true;
        }

        /// <summary>
        /// Validates against the current network and, on failure, shows the error through the
        /// tier's messenger and returns false; callers that need the message text use the Iprovider
        /// overload.
        /// </summary>
        public virtual bool ValidateMPT1343Number(Itier tier, int value, string uiidBasedOn, bool allowZero = true)
        {
            var validationResult = ValidateMPT1343Number(tier.CurrentProvider, value, uiidBasedOn, allowZero);

            if (!validationResult.Successful)
            {
                tier.Messenger.MsgBox(validationResult.ErrorMessage, MsgBoxStyle.Exclamation);

                return false;
            }

            return true;
        }

        public virtual ValidationResult ValidateMPT1343Number(Iprovider provider, int value, string uiidBasedOn, bool allowZero = true)
        {
            // Same read as GetCurrentNetworkRecordNumber; a value of 0 is passed on unchanged as
            // the network record.
            int currentNetworkRecordId = provider.Items[(int) dsdbm_items_main.DSDBM_OTA_ACTIVATION_AND_SUB_STATE].Fields[dsdbm_ota_activation_and_sub_state.DSDBM_CURRENT_MPT_NETWORK_ID].get_ValueLong(1);

            return ValidateMPT1343NumberForNetwork(provider, value, uiidBasedOn, currentNetworkRecordId, allowZero);
        }

        /// <summary>
        /// Same reporting as the Itier overload above, but against an explicit network record.
        /// </summary>
        public virtual bool ValidateMPT1343NumberForNetwork(Itier tier, int value, string uiidBasedOn, int networkRecord, bool allowZero = true)
        {
            var validationResult = this.ValidateMPT1343NumberForNetwork(tier.CurrentProvider, value, uiidBasedOn, networkRecord, allowZero);

            if (!validationResult.Successful)
            {
                tier.Messenger.MsgBox(validationResult.ErrorMessage, MsgBoxStyle.Exclamation);

                return false;
            }

            return true;
        }

        /// <summary>
        /// Range check against a high-number field of the network record. uiidBasedOn selects both
        /// bounds: the high individual number field gives a minimum of 20 (high below 100) or 200,
        /// and any other field is treated as a group field with a minimum of 90 or 900. Example:
        /// high individual 50 allows 20 to 50; high group 950 allows 900 to 950. If the high number
        /// is below the minimum, e.g. 10, every non-zero value fails. supportsFull1343Number only
        /// changes the error wording for an unset high group number.
        /// </summary>
        public virtual ValidationResult ValidateMPT1343NumberForNetwork(Iprovider provider, int value, string uiidBasedOn, int networkRecord, bool allowZero = true, bool supportsFull1343Number = false)
        {
            // Zero returns success only when allowed; with allowZero false it drops through to the
            // normal checks, where it always fails because every minimum is positive.
            if (value == 0)
            {
                if (allowZero)
                {
                    return ValidationResult.Success();
                }
            }

            IdbItem network = provider.Items[(int) dsdbm_items_main.DSDBM_MPT_NETWORKS];
            int maxHighNumber = network.Fields[uiidBasedOn].get_ValueLong(networkRecord);
            short offset = 0;
            short minFleetPrefixNum = 0;
            if (uiidBasedOn == dsdbm_mpt_networks.DSDBM_MPT_FLEET_HIGH_INDIVIDUAL_NUM)
            {
                offset = cFLEET_INDIVIDUAL_NUM_OFFSET_2_DIGITS;
                minFleetPrefixNum = cMPT1343MinFleetPrefixNum;
            }
            else
            {
                offset = cFLEET_GROUP_NUM_OFFSET_2_DIGITS;
                minFleetPrefixNum = cFLEET_GROUP_NUM_OFFSET_3_DIGITS;
                // A high group number of 0 means groups are not set up, so any group value is
                // rejected before the range check.
                if (maxHighNumber == 0)
                {
                    string tokenNotSupportedError = Resources.GroupNumNotSupportedAsHighGroupNumNotSet;
                    if (supportsFull1343Number)
                    {
                        tokenNotSupportedError = Resources.GroupNumNotSupportedAsPrefixFleetOrHighGroupNumNotSet;
                    }
                    return ValidationResult.Failure(tokenNotSupportedError);
                }
            }

            int maxNumberAllowed = 0;
            int minNumberAllowed = 0;

            // high number < 100 implies that we are using 1327 numbers
            if (maxHighNumber < 100)
            {
                // Both branches use the stored high number as the maximum; only the minimum
                // depends on whether the high number is below 100, the 1327-style range.
                maxNumberAllowed = maxHighNumber;
                minNumberAllowed = offset;
            }
            else // this clause indicates that we need to use the 1343 number range
            {
                maxNumberAllowed = maxHighNumber;
                minNumberAllowed = minFleetPrefixNum;
            }

            if (value > maxNumberAllowed || value < minNumberAllowed)
            {
                // The message mentions 0 only when zero would have been accepted; the two
                // arguments fill the minimum and maximum placeholders.
                string token = allowZero ? Resources.TheValueMustBe0OrInTheRange_Tk0__Tk1_ : Resources.TheValueMustBeInTheRange_Tk0__Tk1_;

                return ValidationResult.Failure(string.Format(token, minNumberAllowed, maxNumberAllowed));
            }

            return ValidationResult.Success();
        }

        public virtual string GetNetworkLabelForMessage(Iprovider provider, int networkRecord)
        {
            IdbItem networkItem = provider.Items[(int)dsdbm_items_main.DSDBM_MPT_NETWORKS];
            string networkLabel = networkItem.Fields[dsdbm_mpt_networks.DSDBM_MPT_NETWORK_LABEL].get_ValueString(networkRecord);
            return networkLabel;
        }

        /// <summary>
        /// Individual numbers below 100 have 20 subtracted, and larger ones have 200 subtracted.
        /// Example: UN 25 with IBI 100 gives 105; UN 250 with IBI 10 gives 60.
        /// </summary>
        public int IDENTfromUNandIBI(int intUN, int intIBI)
        {
            // Use the fleet number to determine if the number is a 2 or 3 digit number.
            if (intUN < 100)
            {
                return intUN + intIBI - cFLEET_INDIVIDUAL_NUM_OFFSET_2_DIGITS;
            }

            return intUN + intIBI - cMPT1343MinFleetPrefixNum;
        }

        public int IndividualBaseIdent(int intFIN)
        {
            return BaseIdent(intFIN);
        }

        public int GroupBaseIdent(int intFGN)
        {
            return BaseIdent(intFGN);
        }

        /// <summary>
        /// Shared by the individual and group base idents: subtracts the 2000 fleet offset and
        /// doubles the result. Example: fleet 2001 gives 2, and fleet 6050 gives 8100.
        /// </summary>
        public int BaseIdent(int intFleetNumber)
        {
            return (intFleetNumber - cFLEET_NUMBER_OFFSET) * 2;
        }

        /// <summary>
        /// Group numbers below 100 have 90 subtracted, and others have 900 subtracted. Example:
        /// group 95 with GBI 10 gives 15; group 950 with GBI 10 gives 60.
        /// </summary>
        public int IDENTfromGNandGBI(int groupNumber, int gbi)
        {
            if (groupNumber < 100)
            {
                // This is a two digit group number.
                return (groupNumber + gbi - cFLEET_GROUP_NUM_OFFSET_2_DIGITS);
            }

            return (groupNumber + gbi - cFLEET_GROUP_NUM_OFFSET_3_DIGITS);
        }

        /// <summary>
        /// Subtracting 200 maps the 1343 prefix range 200 to 327 onto 0 to 127. Example: 205 gives
        /// 5.
        /// </summary>
        public int PFIX1327(int numberPrefix1343)
        {
            // convert the 1343 number prefix to the 1327 number prefix
            return numberPrefix1343 - cMPT1343MinFleetPrefixNum;
        }

        public virtual bool ValidateMpt1343Prefix(Iprovider provider, ITransMessage messenger, string prefixUiid, int prefix,
                                          int recordNumber)
        {
            // Accepts 0 or 200 to 327; any other value, including a negative one, shows a message
            // with the field's label and the range, then returns false.
            if ((prefix < cMPT1343MinFleetPrefixNum && prefix != 0) || prefix > cMPT1343MaxFleetPrefixNum)
            {
                string prefixLabel = messenger.GetFieldLabel(prefixUiid);
                messenger.MsgBox(Resources.The_MustBeAValueInTheRange_Or_OrZero,
                                 MsgBoxStyle.Exclamation, prefixLabel, cMPT1343MinFleetPrefixNum.ToString(), cMPT1343MaxFleetPrefixNum.ToString());
                return false;
            }

            return true;
        }

        public virtual bool ValidateMpt1343Fleet(Iprovider provider, ITransMessage messenger, IdbField prefixField, int fleet,
                                         int recordNumber)
        {
            ValidationResult validationResult = ValidateMpt1343Fleet(provider, prefixField, fleet, recordNumber);

            if(!validationResult.Successful)
            {
                messenger.MsgBox(validationResult.ErrorMessage, MsgBoxStyle.Exclamation);

                return false;
            }

            return true;
        }

        public virtual ValidationResult ValidateMpt1343Fleet(Iprovider provider, IdbField prefixField, int fleet,
                                                     int recordNumber)
        {
            int prefix = prefixField.get_ValueLong(recordNumber);
            // A zero fleet is allowed only together with a zero prefix in the same record; a fleet
            // of 0 with a non-zero prefix falls through to the range check and fails.
            if (fleet == 0 && prefix == 0)
            {
                // Since the prefix is also zero, therefore the number is valid
                return ValidationResult.Success();
            }

            // Otherwise the fleet must lie in 2001 to 6050, just above the 2000 fleet offset used
            // by BaseIdent. Example: 2000 fails and 2001 passes.
            if (fleet < cFLEET_NUMBER_OFFSET + 1 || fleet > 6050)
            {
                string errorMessage = string.Format(Resources.The1343FleetMustBeAValueInTheRange_To_ItMayBeZeroIf, cFLEET_NUMBER_OFFSET + 1, 6050);

                return ValidationResult.Failure(errorMessage);
            }

            return ValidationResult.Success();
        }

        /// <summary>
        /// If the prefix and fleet match the network record (zero matches anything, see
        /// IsMPT1343NumberInFleet), the number is range-checked against the network's high group or
        /// high individual number, using the full-1343 error wording. Otherwise the decision is
        /// left to fleetIdentity's out-of-fleet range check. Example: prefix 0 with fleet 0 always
        /// takes the network-range path.
        /// </summary>
        public virtual ValidationResult ValidateFullMpt1343Number(Iprovider provider, int mpt1343Prefix, int mpt1343Fleet, int number,
                                          int networkRecordNumber,
                                          FleetIdentity fleetIdentity, bool isGroup, bool allowZero = true)
        {
            // Determine if the pfix and fleet provide a 1327 address. If this is the case the number must be
            // treated as a 1327 number.
            bool is1327Network = IsMPT1343NumberInFleet(provider, isGroup, mpt1343Prefix, mpt1343Fleet, networkRecordNumber);

            // Check where the number falls within the allowed ranges.
            if (is1327Network)
            {
                // Validation against the network number is in the range that the 1343 number treated as a 1327 number.
                string uiidBasedOnHighNumber = isGroup ? dsdbm_mpt_networks.DSDBM_MPT_FLEET_HIGH_GROUP_NUMBER : dsdbm_mpt_networks.DSDBM_MPT_FLEET_HIGH_INDIVIDUAL_NUM;

                // 1327 numbers
                return ValidateMPT1343NumberForNetwork(provider, number, uiidBasedOnHighNumber, networkRecordNumber, allowZero, true);
            }
            else
            {
                // 1343 number that does not fall into the range of the network number.
                return fleetIdentity.ValidateOutOfFleet1343NumberInRange(isGroup, number);
            }
        }
    }
}
