/*
 * Validates and converts records in the MPT1327 conversions item, where each record holds MPT1343
 * fields (prefix, fleet, number) and Nokia ANN fields (lead, prefix, fleet, unit ID). The entry
 * type field decides mobile or portable handling. The dialling scheme from the shared
 * FleetIdentity picks which set of fields is checked or converted. Checks read the record's other
 * fields from the provider, delegate to the shared MPT network and ANN helpers, and mostly show a
 * message box on failure. PrepareConversion resets both sets of fields to defaults.
 */
using System;
using Garteno.DataSchema;
using Garteno.Utilities;
using TerminalSupportSoftwareResources.Properties;
using Types;
using Microsoft.VisualBasic;
using XpaCore.CommonTier;
using XpaCore.CommonTier.MptDmrTrunking;

namespace Tiers.TxTriMode
{
    public class Mpt1327Conversion
    {
        /// <summary>
        /// Passes the virtual prefix field name and tier.Messenger to the networks helper and
        /// returns its answer. Unlike the fleet and number checks below, this method shows no
        /// message box itself.
        /// </summary>
        public virtual bool ValidateMpt1343Prefix(Itier tier, int prefix, int recordNumber, MptDmrTrunkedNetworks networks)
        {
            return networks.ValidateMpt1343Prefix(tier.CurrentProvider, tier.Messenger, "DSDBM_MPT1327_CONVERSION_MPT_1343_PREFIX_VIRTUAL", prefix, recordNumber);
        }

        public virtual bool ValidateMpt1343Fleet(Itier tier, int fleet, int recordNumber, MptDmrTrunkedNetworks networks)
        {
            // The fleet is checked together with the record's prefix field, which is passed as a
            // field object rather than as a value.
            IdbItem conversionItem = tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_ITEM_NUM_MPT1327_CONVERSIONS];
            IdbField fleetPrefixField = conversionItem.Fields["DSDBM_MPT1327_CONVERSION_MPT_1343_PREFIX_VIRTUAL"];

            ValidationResult result = networks.ValidateMpt1343Fleet(tier.CurrentProvider, fleetPrefixField, fleet, recordNumber);
            // A failed check shows the helper's error text as an exclamation message box and
            // returns false; nothing is written to the record here.
            if (!result.Successful)
            {
                tier.Messenger.MsgBox(result.ErrorMessage, MsgBoxStyle.Exclamation);
                return false;
            }

            return true;
        }

        public virtual bool ValidateMpt1343Number(Itier tier, int number, int recordNumber, FleetIdentity fleetIdentity, MptDmrTrunkedNetworks trunkedNetworks)
        {
            // Only the number comes from the caller. The prefix, fleet and entry type are read
            // from the stored record, so the number is checked against the prefix and fleet
            // already held in that record.
            IdbItem conversionItem = tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_ITEM_NUM_MPT1327_CONVERSIONS];
            dsdbm_fleetType_t convType = (dsdbm_fleetType_t)(conversionItem.Fields["DSDBM_MPT1327_CONVERSION_ENTRY_TYPE"].get_ValueLong(recordNumber));
            int prefix = conversionItem.Fields["DSDBM_MPT1327_CONVERSION_MPT_1343_PREFIX_VIRTUAL"].get_ValueLong(recordNumber);
            int fleet = conversionItem.Fields["DSDBM_MPT1327_CONVERSION_MPT_1343_FLEET_VIRTUAL"].get_ValueLong(recordNumber);
            // Only the mobile entry type marks the radio as mobile; every other entry type,
            // portable included, is checked as not mobile.
            bool radioIsMobile = (convType == dsdbm_fleetType_t.FLEETTYPE_MOBILE);

            ValidationResult result = trunkedNetworks.ValidateFullMpt1343Number(tier.CurrentProvider, prefix, fleet, number, recordNumber, fleetIdentity, radioIsMobile, true);
            if (!result.Successful)
            {
                tier.Messenger.MsgBox(result.ErrorMessage, MsgBoxStyle.Exclamation);
                return false;
            }

            return true;
        }

        public virtual bool ValidateNokiaAnnFleet(Itier tier, string newValue, int recordNumber)
        {
            IdbItem conversionItem = tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_ITEM_NUM_MPT1327_CONVERSIONS];
            dsdbm_fleetType_t convType = (dsdbm_fleetType_t)(conversionItem.Fields["DSDBM_MPT1327_CONVERSION_ENTRY_TYPE"].get_ValueLong(recordNumber));

            // Portable entries parse the fleet text and go through the Nokia fleet check with the
            // Nokia addressing item. Mobile entries pass the text unparsed to the ANN fleet check,
            // and any other entry type is accepted as it is.
            if (convType == dsdbm_fleetType_t.FLEETTYPE_PORTABLE)
            {
                // A non-numeric newValue is rejected with a message box; null is taken as 0.
                int fleetValue;
                // An empty string is rejected here because it fails TryParse and is not null. "12"
                // parses to 12 and goes on to the Nokia check.
                if (!int.TryParse(newValue, out fleetValue) && newValue != null)
                {
                    tier.Messenger.MsgBox(Resources.ValueNoValidForField, MsgBoxStyle.Exclamation, newValue, tier.Messenger.GetFieldLabel("DSDBM_MPT1327_CONVERSION_ANN_FLEET"));
                    return false;
                }
                return TierSupport.gobjLocalTier.Ann.ValidateNokiaFleet(tier, tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_ITEM_NUM_NOKIA_ADDRESSING], fleetValue,
                    "DSDBM_MPT1327_CONVERSION_ANN_LEAD", "DSDBM_MPT1327_CONVERSION_ANN_PREFIX", "DSDBM_MPT1327_CONVERSION_ANN_UIID", recordNumber, recordNumber, true);
            }
            return convType == dsdbm_fleetType_t.FLEETTYPE_MOBILE
                ? TierSupport.gobjLocalTier.Ann.ValidateANNFleet(tier, newValue, "DSDBM_MPT1327_CONVERSION_ANN_LEAD", "DSDBM_MPT1327_CONVERSION_ANN_PREFIX", "DSDBM_MPT1327_CONVERSION_ANN_UIID", recordNumber, dsdbm_items_main.DSDBM_ITEM_NUM_NOKIA_ADDRESSING, recordNumber)
                : true;
        }

        public virtual bool ValidateNokiaAnnId(Itier tier, int newValue, int recordNumber)
        {
            IdbItem conversionItem = tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_ITEM_NUM_MPT1327_CONVERSIONS];
            dsdbm_fleetType_t convType = (dsdbm_fleetType_t)(conversionItem.Fields["DSDBM_MPT1327_CONVERSION_ENTRY_TYPE"].get_ValueLong(recordNumber));
            // Only the mobile entry type sets mobile. The conversion item is passed along with the
            // Nokia addressing item, and both record number arguments name the same record.
            bool mobile = convType == dsdbm_fleetType_t.FLEETTYPE_MOBILE;

            return TierSupport.gobjLocalTier.Ann.ValidateANNUnitID(tier, tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_ITEM_NUM_NOKIA_ADDRESSING], newValue,
                "DSDBM_MPT1327_CONVERSION_ANN_PREFIX", "DSDBM_MPT1327_CONVERSION_ANN_FLEET", conversionItem, recordNumber, recordNumber, mobile, false);
        }

        public virtual bool ValidateMpt1327ConversionValues(Itier tier)
        {
            // Validate the entry
            Iprovider provider = tier.CurrentProvider;
            // The record number comes from the current network, not from a parameter, so this
            // checks the conversion record at that index.
            int recordNumber = TierSupport.gobjLocalTier.MptTrunkedNetworks.GetCurrentNetworkRecordNumber(tier.CurrentProvider);
            IdbItem convItem = provider.Items[(int)dsdbm_items_main.DSDBM_ITEM_NUM_MPT1327_CONVERSIONS];

            dsdbm_fleetType_t convType = (dsdbm_fleetType_t)(convItem.Fields["DSDBM_MPT1327_CONVERSION_ENTRY_TYPE"].get_ValueLong(recordNumber));

            // Only the Nokia ANN and MPT1343 dialling schemes are checked; any other scheme falls
            // through to true with nothing validated.
            dsdbm_diallingScheme_t cur = TierSupport.gobjLocalTier.FleetIdentity.GetDiallingScheme(provider, recordNumber);
            if (cur == dsdbm_diallingScheme_t.DSDBM_DIAL_SCHEME_NOKIA_IDENT)
            {
                int lead = convItem.Fields["DSDBM_MPT1327_CONVERSION_ANN_LEAD"].get_ValueLong(recordNumber);
                string prefix = convItem.Fields["DSDBM_MPT1327_CONVERSION_ANN_PREFIX"].get_ValueString(recordNumber);
                string fleet = convItem.Fields["DSDBM_MPT1327_CONVERSION_ANN_FLEET"].get_ValueString(recordNumber);
                int unique = convItem.Fields["DSDBM_MPT1327_CONVERSION_ANN_UIID"].get_ValueLong(recordNumber);

                // Prefix and fleet are stored as strings. Convert.ToInt32 returns 0 for a null
                // string and throws FormatException for text that is not a whole number, and that
                // exception is not caught here.
                ValidationResult result = TierSupport.gobjLocalTier.Ann.ValidateNokiaEntry(tier, recordNumber, lead, Convert.ToInt32(prefix),
                    Convert.ToInt32(fleet), unique, convType == dsdbm_fleetType_t.FLEETTYPE_MOBILE, false);
                if (!result.Successful)
                {
                    tier.Messenger.MsgBox(result.ErrorMessage, MsgBoxStyle.Exclamation);
                    return false;
                }
            }
            else if (cur == dsdbm_diallingScheme_t.DSDBM_DIAL_SCHEME_MPT1343)
            {
                int number = convItem.Fields["DSDBM_MPT1327_CONVERSION_MPT_1343_NUMBER_VIRTUAL"].get_ValueLong(recordNumber);
                int fleet = convItem.Fields["DSDBM_MPT1327_CONVERSION_MPT_1343_FLEET_VIRTUAL"].get_ValueLong(recordNumber);

                // A zero number is rejected before the fleet and number checks run. The checks
                // then stop at the first failure, and each failing step has already shown its own
                // message.
                if (number == 0)
                {
                    tier.Messenger.MsgBox(Resources.Mpt343NumberMustBeSpecified, MsgBoxStyle.Exclamation);
                    return false;
                }

                if (!ValidateMpt1343Fleet(tier, fleet, recordNumber, TierSupport.gobjLocalTier.MptTrunkedNetworks))
                    return false;

                if (!ValidateMpt1343Number(tier, number, recordNumber, TierSupport.gobjLocalTier.FleetIdentity,
                    TierSupport.gobjLocalTier.MptTrunkedNetworks))
                    return false;
            }

            return true;
        }

        /// <summary>
        /// Resets the three MPT1343 fields and the four ANN fields of one record to their defaults;
        /// the entry type field is left as it is.
        /// </summary>
        public virtual void PrepareConversion(Iprovider provider, int recordNumber)
        {
            IdbItem convItem = provider.Items[(int)dsdbm_items_main.DSDBM_ITEM_NUM_MPT1327_CONVERSIONS];

            // Reset the values
            convItem.Fields["DSDBM_MPT1327_CONVERSION_MPT_1343_PREFIX_VIRTUAL"].ResetToDefault(recordNumber);
            convItem.Fields["DSDBM_MPT1327_CONVERSION_MPT_1343_FLEET_VIRTUAL"].ResetToDefault(recordNumber);
            convItem.Fields["DSDBM_MPT1327_CONVERSION_MPT_1343_NUMBER_VIRTUAL"].ResetToDefault(recordNumber);

            convItem.Fields["DSDBM_MPT1327_CONVERSION_ANN_LEAD"].ResetToDefault(recordNumber);
            convItem.Fields["DSDBM_MPT1327_CONVERSION_ANN_PREFIX"].ResetToDefault(recordNumber);
            convItem.Fields["DSDBM_MPT1327_CONVERSION_ANN_FLEET"].ResetToDefault(recordNumber);
            convItem.Fields["DSDBM_MPT1327_CONVERSION_ANN_UIID"].ResetToDefault(recordNumber);
        }

        public virtual bool ProcessConversion(Itier tier, int recordNumber, string prefixUiid, string identUiid)
        {
            Iprovider provider = tier.CurrentProvider;
            IdbItem convItem = provider.Items[(int)dsdbm_items_main.DSDBM_ITEM_NUM_MPT1327_CONVERSIONS];

            dsdbm_fleetType_t convType = (dsdbm_fleetType_t)(convItem.Fields["DSDBM_MPT1327_CONVERSION_ENTRY_TYPE"].get_ValueLong(recordNumber));
            dsdbm_diallingScheme_t cur = TierSupport.gobjLocalTier.FleetIdentity.GetDiallingScheme(provider, recordNumber);

            // changedItem is the item that owns the field named by prefixUiid. It is handed to
            // both conversion paths together with prefixUiid and identUiid.
            IdbItem changedItem = provider.Items[provider.get_Field(prefixUiid).ItemID];

            // True for portable entries. The Nokia path receives this flag as it is, while the
            // MPT1343 path receives its negation, so a mobile entry gives the MPT1343 call true
            // and would give the Nokia call false.
            bool nextToTriggerSearchPage = convType == dsdbm_fleetType_t.FLEETTYPE_PORTABLE;

            if (cur == dsdbm_diallingScheme_t.DSDBM_DIAL_SCHEME_NOKIA_IDENT)
            {
                TierSupport.gobjLocalTier.Ann.ConvertAnnToMpt1327(tier, convItem,
                    "DSDBM_MPT1327_CONVERSION_ANN_LEAD",
                    "DSDBM_MPT1327_CONVERSION_ANN_PREFIX",
                    "DSDBM_MPT1327_CONVERSION_ANN_FLEET",
                    "DSDBM_MPT1327_CONVERSION_ANN_UIID",
                    recordNumber, changedItem, prefixUiid, identUiid, recordNumber, recordNumber, nextToTriggerSearchPage);
            }
            else if (cur == dsdbm_diallingScheme_t.DSDBM_DIAL_SCHEME_MPT1343)
            {
                TierSupport.gobjLocalTier.MptTrunkedNetworks.ConvertMpt1343ToMpt1327(tier.CurrentProvider, recordNumber,
                    convItem, recordNumber,
                    "DSDBM_MPT1327_CONVERSION_MPT_1343_PREFIX_VIRTUAL",
                    "DSDBM_MPT1327_CONVERSION_MPT_1343_FLEET_VIRTUAL",
                    "DSDBM_MPT1327_CONVERSION_MPT_1343_NUMBER_VIRTUAL", changedItem, prefixUiid, identUiid,
                    string.Empty, string.Empty, string.Empty, recordNumber, !nextToTriggerSearchPage);
            }

            // Returns true on every path, including dialling schemes other than Nokia ANN or
            // MPT1343 where nothing is converted, so the result does not tell callers whether a
            // conversion ran.
            return true; 
        }
    }
}
