/*
 * Checks MPT1327 and MPT1343 fleet numbering settings for a trunked network record, and answers
 * lookups against fleet records. Most checks come in pairs. One overload returns a
 * ValidationResult built from plain values. The other reads the inputs from the provider or gets
 * them as arguments, shows any failure message in an exclamation message box and returns false.
 * Dialling scheme, numbering model and fleet numbers are read as long fields from the MPT1327
 * trunked item at a given record number. Fleet lookups scan the fleet item's records from 1 to
 * RecordCount.
 */
using Microsoft.VisualBasic;
using TerminalSupportSoftwareResources.Properties;
using Garteno.DataSchema;
using Types;

namespace XpaCore.CommonTier
{
    public class FleetIdentity
    {
        /// <summary>
        /// Allowed ranges for out-of-fleet MPT1343 numbers: a two-digit range and a three-digit
        /// range for individuals and for groups. The ZVEI variants give a lower top limit.
        /// </summary>
        public const int cFLEET_INDIVIDUAL_NUM_OFFSET_2_DIGITS = 20;
        public const int cFLEET_INDIVIDUAL_NUM_MAX_2_DIGITS = 89;
        public const int cFLEET_IND_NUM_MAX_2_DIGITS_ZVEI = 79;
        public const int cFLEET_INDIVIDUAL_NUM_OFFSET_3_DIGITS = 200;
        public const int cFLEET_INDIVIDUAL_NUM_MAX_3_DIGITS = 899;
        public const int cFLEET_IND_NUM_MAX_3_DIGITS_ZVEI = 799;
        public const int cFLEET_GROUP_NUM_OFFSET_2_DIGITS = 90;
        public const int cFLEET_GROUP_NUM_MAX_2_DIGITS = 99;
        public const int cFLEET_GROUP_NUM_OFFSET_3_DIGITS = 900;
        public const int cFLEET_GROUP_NUM_MAX_3_DIGITS = 999;
        public const int cFLEET_GROUP_NUM_MAX_3_DIGITS_ZVEI = 998;
        public const int cFLEET_NUM_MIN = 2001;
        public const int cFLEET_NUM_MAX = 6050;
        public const int cTOTAL_FPP_MEP = 10;
        public const int cFLEET_MAX_BASE_IDENT = 8100;

        /// <summary>
        /// Checks a single MPT1343 number against prefix and ident by passing 0 for the MPT1343
        /// prefix and fleet. A non-zero num with a non-zero prefix or ident therefore fails.
        /// </summary>
        public virtual bool ValidateMptNumAndPrefixOrIdentAreNotBothSet(Types.ITransMessage messenger, int num, int prefix, int ident)
        {
            return ValidateMptNumAndPrefixOrIdentAreNotBothSet(messenger, 0, 0, num, prefix, ident);
        }
        public virtual bool ValidateMptNumAndPrefixOrIdentAreNotBothSet(Types.ITransMessage messenger, int mpt1343Prefix, int mpt1343Fleet, int mpt1343Num, int prefix, int ident)
        {
            var result = ValidateMptNumAndPrefixOrIdentAreNotBothSet(mpt1343Prefix, mpt1343Fleet, mpt1343Num, prefix, ident);
            if (!result.Successful)
            {
                messenger.MsgBox(result.ErrorMessage, MsgBoxStyle.Exclamation);
                return false;
            }
            return true;
        }
        /// <summary>
        /// Zero means "not set". The check fails only when at least one MPT1343 value and at least
        /// one of prefix or ident are non-zero. For example, num 5 with prefix 0 and ident 0
        /// passes, but num 5 with ident 3 fails.
        /// </summary>
        public virtual Garteno.Utilities.ValidationResult ValidateMptNumAndPrefixOrIdentAreNotBothSet(int mpt1343Prefix, int mpt1343Fleet, int mpt1343Num, int prefix, int ident)
        {
            if ((mpt1343Prefix != 0 || mpt1343Fleet != 0 || mpt1343Num != 0) && (prefix != 0 || ident != 0))
            {
                return Garteno.Utilities.ValidationResult.Failure(Resources.CannotHaveNumAndPrefixIdent);
            }
            return Garteno.Utilities.ValidationResult.Success();
        }
        public virtual bool ValidateFleetPrefixNum(Itier tier, int value, int recordNumber)
        {
            // The scheme comes from the trunked record being edited, so the same value can be
            // valid or invalid depending on that record's scheme.
            dsdbm_diallingScheme_t diallingScheme = GetDiallingScheme(tier.CurrentProvider, recordNumber);
            var result = ValidateFleetPrefixNum(diallingScheme, value);
            if (!result.Successful)
            {
                tier.Messenger.MsgBox(result.ErrorMessage, MsgBoxStyle.Exclamation);
                return false;
            }
            return true;
        }
        public virtual Garteno.Utilities.ValidationResult ValidateFleetPrefixNum(dsdbm_diallingScheme_t diallingScheme, int value)
        {
            // Only two schemes are bounded. The value -1 allows 0 to 127, and MPT1343 allows 200
            // to 327. Any other scheme accepts every value.
            if ((diallingScheme == (dsdbm_diallingScheme_t)(-1)) && ((value > 0x7f) || (value < 0)))
            {
                return Garteno.Utilities.ValidationResult.Failure(string.Format(Resources.MPT1327FleetNumPrefixValidation, 0, 0x7f));
            }
            if ((diallingScheme == dsdbm_diallingScheme_t.DSDBM_DIALLING_SCHEME_MPT1343) && ((value > 327) || (value < 200)))
            {
                return Garteno.Utilities.ValidationResult.Failure(string.Format(Resources.MPT1343FleetNumPrefixValidation, 200, 327));
            }
            return Garteno.Utilities.ValidationResult.Success();
        }
        public Garteno.Utilities.ValidationResult Validate1343NumberCanBeUsedInDiallingScheme(dsdbm_diallingScheme_t diallingScheme)
        {
            if (diallingScheme != dsdbm_diallingScheme_t.DSDBM_DIALLING_SCHEME_MPT1343)
            {
                return Garteno.Utilities.ValidationResult.Failure(Resources.GroupNumOnlyForMPT1343);
            }
            return Garteno.Utilities.ValidationResult.Success();
        }
        public virtual Garteno.Utilities.ValidationResult Validate1343Number(dsdbm_diallingScheme_t diallingScheme, int prefix, int ident, int num)
        {
            return Validate1343Number(diallingScheme, prefix, ident, 0, 0, num);
        }
        public virtual Garteno.Utilities.ValidationResult Validate1343Number(dsdbm_diallingScheme_t diallingScheme, int prefix, int ident, int mpt1343prefix, int mpt1343Fleet, int mpt1343Num)
        {
            // An unset MPT1343 number (0) passes under any dialling scheme. Only a non-zero number
            // must have the MPT1343 scheme and must not be combined with prefix or ident.
            if (mpt1343Num == 0)
            {
                return Garteno.Utilities.ValidationResult.Success();
            }
            Garteno.Utilities.ValidationResult result = Validate1343NumberCanBeUsedInDiallingScheme(diallingScheme);
            if (!result.Successful)
            {
                return result;
            }
            return ValidateMptNumAndPrefixOrIdentAreNotBothSet(mpt1343prefix, mpt1343Fleet, mpt1343Num, prefix, ident);
        }

        /// <summary>
        /// The number's size picks the range it is checked against. Numbers of 100 or more use the
        /// three-digit range, and smaller numbers use the two-digit range. For example, an
        /// individual 150 is checked against 200 to 899 and fails. A group 999 is checked against
        /// 900 to 998 and fails. The error message always lists both ranges.
        /// </summary>
        public virtual Garteno.Utilities.ValidationResult ValidateOutOfFleet1343NumberInRange(bool isGroup, int number)
        {
            int lower, upper, threeDigitLower, threeDigitUpper;
            if (isGroup)
            {
                lower = cFLEET_GROUP_NUM_OFFSET_2_DIGITS;
                upper = cFLEET_GROUP_NUM_MAX_2_DIGITS;
                threeDigitLower = cFLEET_GROUP_NUM_OFFSET_3_DIGITS;
                threeDigitUpper = cFLEET_GROUP_NUM_MAX_3_DIGITS_ZVEI;
            }
            else
            {
                lower = cFLEET_INDIVIDUAL_NUM_OFFSET_2_DIGITS;
                upper = cFLEET_INDIVIDUAL_NUM_MAX_2_DIGITS;
                threeDigitLower = cFLEET_INDIVIDUAL_NUM_OFFSET_3_DIGITS;
                threeDigitUpper = cFLEET_INDIVIDUAL_NUM_MAX_3_DIGITS;
            }
            int lowerBound = lower;
            int upperBound = upper;
            if (number >= 100)
            {
                lowerBound = threeDigitLower;
                upperBound = threeDigitUpper;
            }

            if (number < lowerBound || number > upperBound)
            {
                return Garteno.Utilities.ValidationResult.Failure(string.Format(Resources.TheValueMustBeInEitherTheRange_Tk0__Tk1_Or_Tk2__Tk3_, lower, upper, threeDigitLower, threeDigitUpper));
            }
            return Garteno.Utilities.ValidationResult.Success();
        }

        /// <summary>
        /// Casts the stored long directly to the enum, so an unexpected stored value becomes an
        /// unnamed enum value rather than an error.
        /// </summary>
        public virtual dsdbm_diallingScheme_t GetDiallingScheme(Types.Iprovider provider, int recordNumber)
        {
            return
                (dsdbm_diallingScheme_t)
                    provider.Items[(int)dsdbm_items_main.DSDBM_ITEM_ID_MPT1327_TRUNKED]
                        .Fields[dsdbm_trnk_fields.DSDBM_MPT_DIALLING_SCHEME].get_ValueLong(recordNumber);
        }
        public virtual dsdbm_annNumberingModel_t GetNokiaAnnNumberingModel(Types.Iprovider provider, int recordNumber)
        {
            return
                (dsdbm_annNumberingModel_t)
                    provider.Items[(int)dsdbm_items_main.DSDBM_ITEM_ID_MPT1327_TRUNKED]
                        .Fields[dsdbm_trnk_fields.DSDBM_MPT_ANN_NUMBERING_MODEL].get_ValueLong(recordNumber);
        }
        /// <summary>
        /// Needs both the Nokia ANN dialling scheme and a numbering model other than the value -1.
        /// </summary>
        public virtual bool IsNokiaAnnPrefixApplicable(Types.Iprovider provider, int recordNumber)
        {
            return ((GetDiallingScheme(provider, recordNumber) == dsdbm_diallingScheme_t.DSDBM_DIALLING_SCHEME_NOKIA_ANN) && (GetNokiaAnnNumberingModel(provider, recordNumber) != (dsdbm_annNumberingModel_t)(-1)));
        }
        /// <summary>
        /// Enabled only under the MPT1343 scheme with a non-zero fleet group number, where zero
        /// means no number is set.
        /// </summary>
        public virtual bool IsMptNumberEnabled(Types.Iprovider provider, int recordNumber)
        {
            if (GetDiallingScheme(provider, recordNumber) != dsdbm_diallingScheme_t.DSDBM_DIALLING_SCHEME_MPT1343)
            {
                return false;
            }
            var number =
                provider.Items[(int)dsdbm_items_main.DSDBM_ITEM_ID_MPT1327_TRUNKED].Fields[
                    dsdbm_trnk_fields.DSDBM_MPT_FLEET_GROUP_NUMBER].get_ValueLong(recordNumber);
            return (number != 0);
        }

        /// <summary>
        /// A networkId of -1 matches fleets on any network. The first record whose inclusive prefix
        /// range contains the prefix decides the result, and later records are not checked even if
        /// their ident range would match.
        /// </summary>
        public virtual bool IsIndividualPrefixAndIdentInMPT1327Fleet(Iprovider provider, int networkId, int prefix, int ident)
        {
            var item = provider.Items[(int)dsdbm_items_main.DSDBM_ITEM_MPT1327_FLEET];
            for (var recordNumber = 1; recordNumber <= item.RecordCount; recordNumber++)
            {
                if (networkId == -1 || item.Fields[dsdbm_mpt1327_fleet_fields.DSDBM_MPT1327_FLEET_NETWORK_ID].get_ValueLong(recordNumber) == networkId)
                {
                    var startPrefix = item.Fields[dsdbm_mpt1327_fleet_fields.DSDBM_MPT1327_PREFIX_START].get_ValueLong(recordNumber);
                    var stopPrefix = item.Fields[dsdbm_mpt1327_fleet_fields.DSDBM_MPT1327_PREFIX_STOP].get_ValueLong(recordNumber);
                    if (prefix >= startPrefix && prefix <= stopPrefix)
                    {
                        var individualsLow = item.Fields[dsdbm_mpt1327_fleet_fields.DSDBM_MPT1327_IND_LOW].get_ValueLong(recordNumber);
                        var individualsHigh = item.Fields[dsdbm_mpt1327_fleet_fields.DSDBM_MPT1327_IND_HIGH].get_ValueLong(recordNumber);
                        return ident >= individualsLow & ident <= individualsHigh;
                    }
                }
            }
            return false;
        }

        /// <summary>
        /// Works like the individual lookup but on a caller-chosen item. The group bounds are
        /// stored as strings. With checkPrefixOnly set, a matching prefix range is enough to return
        /// true.
        /// </summary>
        public virtual bool IsGroupPrefixAndIdentInMPT1327Fleet(Iprovider provider, dsdbm_items_main itemNumber, int networkId, int prefix, int ident, bool checkPrefixOnly = false)
        {
            var item = provider.Items[(int)itemNumber];
            for (var recordNumber = 1; recordNumber <= item.RecordCount; recordNumber++)
            {
                if (networkId == -1 || item.Fields[dsdbm_mpt1327_fleet_fields.DSDBM_MPT1327_FLEET_NETWORK_ID].get_ValueLong(recordNumber) == networkId)
                {
                    var startPrefix = item.Fields[dsdbm_mpt1327_fleet_fields.DSDBM_MPT1327_PREFIX_START].get_ValueLong(recordNumber);
                    var stopPrefix = item.Fields[dsdbm_mpt1327_fleet_fields.DSDBM_MPT1327_PREFIX_STOP].get_ValueLong(recordNumber);
                    if (prefix >= startPrefix && prefix <= stopPrefix)
                    {
                        if (checkPrefixOnly)
                        {
                            return true;
                        }
                        var groupsLowString = item.Fields[dsdbm_mpt1327_fleet_fields.DSDBM_VIRTUAL_MPT1327_GRP_LOW].get_ValueString(recordNumber);
                        var groupsHighString = item.Fields[dsdbm_mpt1327_fleet_fields.DSDBM_VIRTUAL_MPT1327_GRP_HIGH].get_ValueString(recordNumber);
                        var groupsLow = GetIntegerStartStopValue(groupsLowString);
                        var groupsHigh = GetIntegerStartStopValue(groupsHighString);
                        return ident >= groupsLow & ident <= groupsHigh;
                    }
                }
            }
            return false;
        }

        /// <summary>
        /// Returns 0 for a null, empty or non-numeric string, because TryParse leaves 0 on failure.
        /// A blank group bound therefore acts as 0.
        /// </summary>
        protected int GetIntegerStartStopValue(string valueString)
        {
            int returnValue = 0;
            if (!string.IsNullOrEmpty(valueString))
            {
                int.TryParse(valueString, out returnValue);
            }
            return returnValue;
        }

        /// <summary>
        /// Converts the current network's individual range and group range into ident ranges
        /// through the networks object. The check then uses the closed-interval overlap test, where
        /// [a,b] and [c,d] overlap when a &lt;= d and c &lt;= b. For example, idents 100 to 150 and
        /// 140 to 200 overlap, while 100 to 150 and 151 to 200 do not.
        /// </summary>
        public virtual bool ValidateIndividualAndGroupRangesDoNotOverlap(Iprovider provider, ITransMessage messenger, XpaCore.CommonTier.MptDmrTrunking.MptDmrTrunkedNetworks networks)
        {
            int mptCurrentIndex = networks.GetCurrentNetworkRecordNumber(provider);
            IdbItem item = provider.Items[(int)dsdbm_items_main.DSDBM_ITEM_ID_MPT1327_TRUNKED];
            int UN = item.Fields[dsdbm_trnk_fields.DSDBM_MPT_FLEET_INDIVIDUAL_NUM].get_ValueLong(mptCurrentIndex);
            int UN_Max = item.Fields[dsdbm_trnk_fields.DSDBM_MPT_FLEET_HIGH_INDIVIDUAL_NUM].get_ValueLong(mptCurrentIndex);
            int GN = item.Fields[dsdbm_trnk_fields.DSDBM_MPT_FLEET_GROUP_NUMBER].get_ValueLong(mptCurrentIndex);
            int GN_Max = item.Fields[dsdbm_trnk_fields.DSDBM_MPT_FLEET_HIGH_GROUP_NUMBER].get_ValueLong(mptCurrentIndex);

            int UNBaseIdent = networks.BaseIdent(UN);
            int UNBaseIdentMax = networks.IDENTfromUNandIBI(UN_Max, UNBaseIdent);


            int GNBaseIdent = networks.GroupBaseIdent(GN); //Translate Group Number 1 to Base Ident
            int GNBaseIdentMax = networks.IDENTfromGNandGBI(GN_Max, GNBaseIdent);


            if (UNBaseIdent <= GNBaseIdentMax && GNBaseIdent <= UNBaseIdentMax)
            {
                messenger.MsgBox(Resources.IndividualAndGroup1343RangesCannotOverlap, MsgBoxStyle.Exclamation);
                return false;
            }
            return true;
        }
    }
}
