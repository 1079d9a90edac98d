/*
 * Validates the Nokia ANN fields (lead, prefix, fleet, unit ID) of MPT address book entries. Each
 * method first turns the entry's network ID into the record number of its MPT trunked network. It
 * then hands the value, field IDs and both record numbers to the Ann helper on
 * TierSupport.gobjLocalTier, which makes the actual decision. The per-field methods check one
 * proposed value at a time. ValidateAddressBookMptEntry checks a whole stored entry and wraps any
 * failure in a message that names the network. The class holds no state; every value is read from
 * the provider at call time.
 */
using System;
using Garteno.DataSchema;
using Garteno.Utilities;
using TerminalSupportSoftwareResources.Properties;
using Types;

namespace Tiers.TxTriMode
{
    public class AddressBookNokiaAnn
    {
        #region private
        /// <summary>
        /// Always reads the DSDBM_ADDRESS_BOOK_MPT item, so the per-field validators apply only to
        /// that item. ValidateAddressBookMptEntry does its own lookup on the item it is given.
        /// </summary>
        private int GetEntryMptNetworkRecordNumber(Iprovider provider, int recordNumber)
        {
            IdbItem item = provider.Items[(int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_MPT];
            var networkId = item.Fields[DSDBM_ADDRESS_BOOK_MPT_FIXED.DSDBM_ADDRESS_BOOK_MPT_ENTRY_NETWORK_ID].get_ValueLong(recordNumber);
            return TierSupport.gobjLocalTier.MptTrunkedNetworks.GetNetworkRecordNumber(provider, networkId);
        }

        #endregion

        #region public
        public virtual bool ValidateNokiaAnnPrefix(Itier tier,
                                                   string newValue,
                                                   int recordNumber)
        {
            // The prefix is judged against the settings of the network the entry belongs to, not
            // against the entry alone.
            var networkRecordNumber = GetEntryMptNetworkRecordNumber(tier.CurrentProvider, recordNumber);
            return TierSupport.gobjLocalTier.Ann.ValidateANNPrefixValue(tier, newValue, networkRecordNumber);
        }

        public virtual void NokiaAnnPrefixValidated(Iprovider provider, int recordNumber)
        {
            // After a prefix value has been accepted, passes the ANN prefix field ID, the entry
            // record and its network record to Ann.AnnPrefixDigitsValidated.
            var networkRecordNumber = GetEntryMptNetworkRecordNumber(provider, recordNumber);
            TierSupport.gobjLocalTier.Ann.AnnPrefixDigitsValidated(provider,
                                                         DSDBM_ADDRESS_BOOK_MPT_FIXED.DSDBM_ADDRESS_BOOK_MPT_ANN_PREFIX,
                                                         recordNumber,
                                                         networkRecordNumber);
        }

        public virtual bool ValidateNokiaAnnFleet(Itier tier,
                                                  string newValue,
                                                  int recordNumber)
        {
            var networkRecordNumber = GetEntryMptNetworkRecordNumber(tier.CurrentProvider, recordNumber);
            var item = tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_MPT];
            // The entry type decides which fleet validator is used.
            var entryType = (dsdbm_mptAddressBookEntry_t)item.Fields[DSDBM_ADDRESS_BOOK_MPT_FIXED.DSDBM_ADDRESS_BOOK_MPT_ENTRY_TYPE].get_ValueLong(recordNumber);

            if (entryType == dsdbm_mptAddressBookEntry_t.dsdbm_mptAddressBookEntry_individual)
            {
                // newValue must be a valid integer string; non-numeric text is rejected and null
                // is taken as 0.
                int fleetValue;
                // For example, "12" parses to 12 and is checked, while "abc" or an empty string
                // fails TryParse while not being null, so the value is rejected without calling
                // the Ann helper.
                if (!int.TryParse(newValue, out fleetValue) && newValue != null)
                {
                    return false;
                }
                // Individual entries pass the parsed number together with the radio unit
                // parameters item, and a final argument of true.
                return TierSupport.gobjLocalTier.Ann.ValidateNokiaFleet(tier,
                                                              tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_MPT_D_RU_PARAMETERS],
                                                              fleetValue,
                                                              DSDBM_ADDRESS_BOOK_MPT_FIXED.DSDBM_ADDRESS_BOOK_MPT_ANN_LEAD,
                                                              DSDBM_ADDRESS_BOOK_MPT_FIXED.DSDBM_ADDRESS_BOOK_MPT_ANN_PREFIX,
                                                              DSDBM_ADDRESS_BOOK_MPT_FIXED.DSDBM_ADDRESS_BOOK_MPT_ANN_UIID,
                                                              networkRecordNumber,
                                                              recordNumber,
                                                              true);
            }
            if (entryType == dsdbm_mptAddressBookEntry_t.dsdbm_mptAddressBookEntry_group)
            {
                // Group entries pass the raw string, and the radio unit parameters item as an enum
                // ID rather than as an item.
                return TierSupport.gobjLocalTier.Ann.ValidateANNFleet(tier,
                                                            newValue,
                                                            DSDBM_ADDRESS_BOOK_MPT_FIXED.DSDBM_ADDRESS_BOOK_MPT_ANN_LEAD,
                                                            DSDBM_ADDRESS_BOOK_MPT_FIXED.DSDBM_ADDRESS_BOOK_MPT_ANN_PREFIX,
                                                            DSDBM_ADDRESS_BOOK_MPT_FIXED.DSDBM_ADDRESS_BOOK_MPT_ANN_UIID,
                                                            recordNumber,
                                                            dsdbm_items_main.DSDBM_MPT_D_RU_PARAMETERS,
                                                            networkRecordNumber);
            }

            // Entries that are neither individual nor group accept any fleet value.
            return true;
        }

        public virtual bool ValidateNokiaAnnId(Itier tier,
                                               int newValue,
                                               int recordNumber)
        {
            var networkRecordNumber = GetEntryMptNetworkRecordNumber(tier.CurrentProvider, recordNumber);
            var entryType = (dsdbm_mptAddressBookEntry_t)tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_MPT].Fields[DSDBM_ADDRESS_BOOK_MPT_FIXED.DSDBM_ADDRESS_BOOK_MPT_ENTRY_TYPE].get_ValueLong(recordNumber);
            // Both entry types share one unit ID validator, which is told whether the entry is a
            // group.
            bool isGroupEntry = entryType == dsdbm_mptAddressBookEntry_t.dsdbm_mptAddressBookEntry_group;

            return TierSupport.gobjLocalTier.Ann.ValidateANNUnitID(tier,
                                                         tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_MPT_D_RU_PARAMETERS],
                                                         newValue,
                                                         DSDBM_ADDRESS_BOOK_MPT_FIXED.DSDBM_ADDRESS_BOOK_MPT_ANN_PREFIX,
                                                         DSDBM_ADDRESS_BOOK_MPT_FIXED.DSDBM_ADDRESS_BOOK_MPT_ANN_FLEET,
                                                         tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_ADDRESS_BOOK_MPT],
                                                         networkRecordNumber,
                                                         recordNumber,
                                                         isGroupEntry,
                                                         false);
        }

        public virtual ValidationResult ValidateAddressBookMptEntry(Itier tier,
                                                                    dsdbm_items_main mptEntriesItem,
                                                                    int recordNumber)
        {
            // Works on whichever item the caller names in mptEntriesItem, unlike the per-field
            // methods, which always use DSDBM_ADDRESS_BOOK_MPT.
            IdbItem item = tier.CurrentProvider.Items[(int)mptEntriesItem];
            var networkId = item.Fields[DSDBM_ADDRESS_BOOK_MPT_FIXED.DSDBM_ADDRESS_BOOK_MPT_ENTRY_NETWORK_ID].get_ValueLong(recordNumber);
            var entryType = (dsdbm_mptAddressBookEntry_t)item.Fields[DSDBM_ADDRESS_BOOK_MPT_FIXED.DSDBM_ADDRESS_BOOK_MPT_ENTRY_TYPE].get_ValueLong(recordNumber);
            var prefix = item.Fields[DSDBM_ADDRESS_BOOK_MPT_FIXED.DSDBM_ADDRESS_BOOK_MPT_PREFIX].get_ValueLong(recordNumber);
            var identified = item.Fields[DSDBM_ADDRESS_BOOK_MPT_FIXED.DSDBM_ADDRESS_BOOK_MPT_IDENT].get_ValueLong(recordNumber);

            var networkRecordNumber = TierSupport.gobjLocalTier.MptTrunkedNetworks.GetNetworkRecordNumber(tier.CurrentProvider, networkId);

            var diallingType = TierSupport.gobjLocalTier.FleetIdentity.GetDiallingScheme(tier.CurrentProvider,
                                                                        networkRecordNumber);

            // The ANN check runs only for individual or group entries on a Nokia dialling-scheme
            // network whose MPT prefix and ident are both 0. For example, such an entry with
            // prefix 0 and ident 0 is checked, while prefix 5 returns success without any ANN
            // check.
            if ((diallingType == dsdbm_diallingScheme_t.dsdbm_diallingScheme_nokiAPS) &&
                (entryType == dsdbm_mptAddressBookEntry_t.dsdbm_mptAddressBookEntry_individual ||
                 entryType == dsdbm_mptAddressBookEntry_t.dsdbm_mptAddressBookEntry_group) &&
                 (prefix == 0 && identified == 0))
            {
                int lead = item.Fields[DSDBM_ADDRESS_BOOK_MPT_FIXED.DSDBM_ADDRESS_BOOK_MPT_ANN_LEAD].get_ValueLong(recordNumber);
                string prefixAddressBookEntry = item.Fields[DSDBM_ADDRESS_BOOK_MPT_FIXED.DSDBM_ADDRESS_BOOK_MPT_ANN_PREFIX].get_ValueString(recordNumber);
                string fleet = item.Fields[DSDBM_ADDRESS_BOOK_MPT_FIXED.DSDBM_ADDRESS_BOOK_MPT_ANN_FLEET].get_ValueString(recordNumber);
                int unitId = item.Fields[DSDBM_ADDRESS_BOOK_MPT_FIXED.DSDBM_ADDRESS_BOOK_MPT_ANN_UIID].get_ValueLong(recordNumber);
                var networkDescription = TierSupport.gobjLocalTier.MptTrunkedNetworks.GetNetworkLabelForMessage(tier.CurrentProvider, networkRecordNumber);
                // Built before the outcome is known, but used only in the failure result.
                string networkDescriptionMessage = String.Format(Resources.TheNokiaSettingsForNetwork_AreNotValid,
                                                     networkId,
                                                     networkDescription);
                // The stored ANN prefix and fleet strings are converted to integers. Blank or
                // non-numeric text counts as 0.
                int prefixValue, fleetValue;
                int.TryParse(prefixAddressBookEntry, out prefixValue);
                int.TryParse(fleet, out fleetValue);
                // Validates lead, prefix, fleet and unit ID together, passing whether the entry is
                // a group and a final argument of false.
                var nokiaAnnValidationStatus = TierSupport.gobjLocalTier.Ann.ValidateNokiaEntry(tier,
                                                                                      networkRecordNumber,
                                                                                      lead,
                                                                                      prefixValue,
                                                                                      fleetValue,
                                                                                      unitId,
                                                                                      entryType == dsdbm_mptAddressBookEntry_t.dsdbm_mptAddressBookEntry_group,
                                                                                      false);
                if (!nokiaAnnValidationStatus.Successful)
                {
                    // The failure text puts the network message on one line and the Ann helper's
                    // own error on the next.
                    return ValidationResult.Failure(networkDescriptionMessage + Environment.NewLine + nokiaAnnValidationStatus.ErrorMessage);
                }
            }

            // Also returned for every entry that the condition above skips.
            return ValidationResult.Success();
        }

        #endregion
    }
}
