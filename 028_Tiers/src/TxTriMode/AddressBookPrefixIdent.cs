/*
 * Converts MPT address book entries between their stored MPT1327 prefix and ident and the ANN or
 * MPT1343 numbering fields, once before a write and once after a read. Before a write,
 * OnPreWriteProcessing visits each individual or group entry. If both prefix and ident are zero,
 * it flags the entry as not using prefix/ident and derives them from the scheme fields; otherwise
 * it flags the entry as using them. After a read, OnPostReadProcessing takes only the entries
 * flagged as not using prefix/ident, rebuilds their scheme fields from prefix and ident, then
 * zeroes both again, so the next write sees a zero pair and derives them once more.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Garteno.DataSchema;
using Types;

namespace Tiers.TxTriMode
{
    public class AddressBookPrefixIdent
    {
        /// <summary>
        /// Index of the address book table in the provider's Items collection; both passes and the
        /// entry filter read the same table through it.
        /// </summary>
        private const int AddressBookTableIndex = 181;
        /// <summary>
        /// Index of the MPT networks table, read at the network record number to fetch an entry's
        /// dialling scheme.
        /// </summary>
        private const int MptNetworksTableIndex = 115;
        /// <summary>
        /// No and Yes are the values written to and compared with the USES_PREFIX_IDENT and 1343
        /// PREFIX_SPECIFIED flag fields.
        /// </summary>
        private const int No = 0;
        private const int Yes = 1;

        /// <summary>
        /// Runs before writing; the provider's address book table is updated in place, record by
        /// record.
        /// </summary>
        internal virtual void OnPreWriteProcessing(Itier tier)
        {
            IdbItem mptEntries = tier.CurrentProvider.Items[AddressBookTableIndex];

            foreach (int recordNumber in IndividualOrGroupEntries(mptEntries))
            {
                int prefix = mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_PREFIX"].get_ValueLong(recordNumber);
                int ident = mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_IDENT"].get_ValueLong(recordNumber);
                // A zero pair marks an entry whose prefix and ident must be derived. For example,
                // prefix 0 and ident 0 go through conversion, while prefix 0 and ident 5 are kept
                // as entered and flagged Yes.
                if (prefix == 0 && ident == 0)
                {

                    int networkId = mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_ENTRY_NETWORK_ID"].get_ValueLong(recordNumber);
                    // The entry stores a network id, but the networks table is indexed by record
                    // number, so the id is mapped first.
                    int networkRecordNumber = TierSupport.gobjLocalTier.MptTrunkedNetworks.GetNetworkRecordNumber(tier.CurrentProvider, networkId);
                    var diallingScheme = (dsdbm_diallingScheme_t)tier.CurrentProvider.Items[MptNetworksTableIndex].Fields["DSDBM_MPT_DIALLING_SCHEME"].get_ValueLong(networkRecordNumber);
                    var entryType = (dsdbm_mptAddressBookEntry_t)mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_ENTRY_TYPE"].get_ValueLong(recordNumber);
                    // The flag is set to No before branching. A network whose scheme is neither
                    // ANN nor MPT1343 therefore still gets No, and its prefix and ident stay zero.
                    mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_ENTRY_USES_PREFIX_IDENT"].set_ValueLong(recordNumber, No);

                    if (diallingScheme == dsdbm_diallingScheme_t.ANN)
                    {
                        // The ANN conversion takes the whole tier, while the MPT1343 conversion
                        // below takes only the provider.
                        PreWriteProcessNokiaAnnEntry(tier, networkRecordNumber, mptEntries, entryType, recordNumber);
                    }
                    else if (diallingScheme == dsdbm_diallingScheme_t.MPT1343)
                    {
                        PreWriteProcessMpt1343Entry(tier.CurrentProvider, networkRecordNumber, mptEntries, entryType, recordNumber);
                    }

                }
                else
                {
                    // A non-zero prefix or ident is treated as user-supplied. Flagging Yes makes
                    // the read pass leave these values alone.
                    mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_ENTRY_USES_PREFIX_IDENT"].set_ValueLong(recordNumber, Yes);
                }
            }
        }

        /// <summary>
        /// Passes the ANN lead, prefix, fleet and unit id field names as the source and the MPT
        /// prefix and ident field names as the target, both in the same record. The final argument
        /// is true only for individual entries.
        /// </summary>
        internal virtual void PreWriteProcessNokiaAnnEntry(Itier tier, int networkRecordNumber, IdbItem mptEntries, dsdbm_mptAddressBookEntry_t entryType, int recordNumber)
        {
            TierSupport.gobjLocalTier.Ann.ConvertAnnToMpt1327(tier,
                                                              mptEntries,
                                                              "DSDBM_ADDRESS_BOOK_MPT_ANN_LEAD",
                                                              "DSDBM_ADDRESS_BOOK_MPT_ANN_PREFIX",
                                                              "DSDBM_ADDRESS_BOOK_MPT_ANN_FLEET",
                                                              "DSDBM_ADDRESS_BOOK_MPT_ANN_UIID",
                                                              recordNumber,
                                                              mptEntries,
                                                              "DSDBM_ADDRESS_BOOK_MPT_PREFIX",
                                                              "DSDBM_ADDRESS_BOOK_MPT_IDENT",
                                                              recordNumber,
                                                              networkRecordNumber,
                                                              entryType == dsdbm_mptAddressBookEntry_t.MPT_INDIVIDUAL);
        }

        /// <summary>
        /// Passes the virtual 1343 prefix, fleet and number fields as the source and the MPT prefix
        /// and ident as the target, together with the prefix-specified, base ident and digit-count
        /// fields. Unlike the ANN path, the final argument is true only for group entries.
        /// </summary>
        internal virtual void PreWriteProcessMpt1343Entry(Iprovider provider, int networkRecordNumber, IdbItem mptEntries, dsdbm_mptAddressBookEntry_t entryType, int recordNumber)
        {
            TierSupport.gobjLocalTier.MptTrunkedNetworks.ConvertMpt1343ToMpt1327(provider,
                                                                                 networkRecordNumber,
                                                                                 mptEntries,
                                                                                 recordNumber,
                                                                                 "DSDBM_ADDRESS_BOOK_MPT_1343_PREFIX_VIRTUAL",
                                                                                 "DSDBM_ADDRESS_BOOK_MPT_1343_FLEET_VIRTUAL",
                                                                                 "DSDBM_ADDRESS_BOOK_MPT_NUMBER_VIRTUAL",
                                                                                 mptEntries,
                                                                                 "DSDBM_ADDRESS_BOOK_MPT_PREFIX",
                                                                                 "DSDBM_ADDRESS_BOOK_MPT_IDENT",
                                                                                 "DSDBM_ADDRESS_BOOK_MPT_1343_PREFIX_SPECIFIED",
                                                                                 "DSDBM_ADDRESS_BOOK_MPT_1343_BASE_IDENT",
                                                                                 "DSDBM_ADDRESS_BOOK_MPT_1343_NUM_DIGITS",
                                                                                 recordNumber,
                                                                                 entryType == dsdbm_mptAddressBookEntry_t.MPT_GROUP);
        }

        /// <summary>
        /// Runs after reading and reverses the pre-write conversion for entries whose prefix and
        /// ident were derived.
        /// </summary>
        internal virtual void OnPostReadProcessing(Itier tier)
        {
            IdbItem mptEntries = tier.CurrentProvider.Items[AddressBookTableIndex];

            foreach (int recordNumber in IndividualOrGroupEntries(mptEntries))
            {
                // Entries flagged Yes keep their stored prefix and ident, and their scheme fields
                // are not rebuilt.
                if (mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_ENTRY_USES_PREFIX_IDENT"].get_ValueLong(recordNumber) == No)
                {
                    int networkId = mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_ENTRY_NETWORK_ID"].get_ValueLong(recordNumber);
                    int networkRecordNumber = TierSupport.gobjLocalTier.MptTrunkedNetworks.GetNetworkRecordNumber(tier.CurrentProvider, networkId);
                    var entryType = (dsdbm_mptAddressBookEntry_t)mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_ENTRY_TYPE"].get_ValueLong(recordNumber);
                    // Prefix and ident are captured before the helpers run, because the fields are
                    // zeroed once conversion finishes.
                    int ident = mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_IDENT"].get_ValueLong(recordNumber);
                    int prefix = mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_PREFIX"].get_ValueLong(recordNumber);
                    var diallingScheme = (dsdbm_diallingScheme_t)tier.CurrentProvider.Items[MptNetworksTableIndex].Fields["DSDBM_MPT_DIALLING_SCHEME"].get_ValueLong(networkRecordNumber);

                    if (diallingScheme == dsdbm_diallingScheme_t.ANN)
                    {
                        PostReadProcessNokiaAnnEntry(tier, networkRecordNumber, mptEntries, entryType, recordNumber, prefix, ident);

                    }
                    else if (diallingScheme == dsdbm_diallingScheme_t.MPT1343)
                    {
                        PostReadProcessMpt1343Entry(tier.CurrentProvider, networkRecordNumber, mptEntries, entryType, recordNumber, prefix, ident);
                        // The base ident is cleared only after the helper has read it to pick its
                        // conversion overload.
                        mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_1343_BASE_IDENT"].set_ValueLong(recordNumber, 0);
                    }

                    // These fields are zeroed whatever the scheme, so a record flagged No always
                    // returns to the zero pair that triggers derivation on write.
                    mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_PREFIX"].set_ValueLong(recordNumber, 0);
                    mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_IDENT"].set_ValueLong(recordNumber, 0);
                }
            }
        }

        /// <summary>
        /// Splits the MPT1327 prefix and ident into ANN lead, prefix, fleet and unit id strings
        /// using the network's numbering model, then stores them in the entry.
        /// </summary>
        internal virtual void PostReadProcessNokiaAnnEntry(Itier tier, int networkRecordNumber, IdbItem mptEntries, dsdbm_mptAddressBookEntry_t entryType, int recordNumber, int prefix, int ident)
        {
            string lead = string.Empty;
            string annPrefix = string.Empty;
            string fleetNumber = string.Empty;
            string unitId = string.Empty;

            // The numbering model is read through the provider's field lookup at the network
            // record number, not through the address book table.
            int annNumberingModel = tier.CurrentProvider.get_Field("DSDBM_MPT_ANN_NUMBERING_MODEL").get_ValueLong(networkRecordNumber);
            bool isIndividual = entryType == dsdbm_mptAddressBookEntry_t.MPT_INDIVIDUAL;
            TierSupport.gobjLocalTier.Ann.ConvertMPT1327ToANN(tier, prefix, ident, annNumberingModel, ref lead, ref annPrefix, ref fleetNumber, ref unitId, networkRecordNumber, isIndividual);

            // ANN prefix must be 2 chars, this means empty in support software
            if (String.IsNullOrEmpty(annPrefix))
            {
                annPrefix = "00";
            }

            // Lead and unit id are stored as numbers and parsed with Convert.ToInt32, so the
            // conversion must return numeric text for them. Prefix and fleet are stored as strings
            // as returned.
            mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_ANN_LEAD"].set_ValueLong(recordNumber, Convert.ToInt32(lead));
            mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_ANN_PREFIX"].set_ValueString(recordNumber, annPrefix);
            mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_ANN_FLEET"].set_ValueString(recordNumber, fleetNumber);
            mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_ANN_UIID"].set_ValueLong(recordNumber, Convert.ToInt32(unitId));
        }

        /// <summary>
        /// Rebuilds the virtual MPT1343 number, and where a base ident exists also the fleet and
        /// optionally the prefix, from the MPT1327 prefix and ident.
        /// </summary>
        internal virtual void PostReadProcessMpt1343Entry(Iprovider provider, int networkRecordNumber, IdbItem mptEntries, dsdbm_mptAddressBookEntry_t entryType, int recordNumber, int prefix, int ident)
        {
            // A base ident of zero selects the overloads that work from the network record. A
            // non-zero base ident selects the overloads that use it together with the entry's own
            // digit count.
            int baseIdent = mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_1343_BASE_IDENT"].get_ValueLong(recordNumber);
            var numDigits = (dsdbm_fleetNumberDigits_t)mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_1343_NUM_DIGITS"].get_ValueLong(recordNumber);
            int numberVirtual = 0;
            
            if (entryType == dsdbm_mptAddressBookEntry_t.MPT_GROUP)
            {
                if (baseIdent == 0)
                {
                    numberVirtual = TierSupport.gobjLocalTier.MptTrunkedNetworks.GetGroupNumFromGroupIdentBasedOnNumberOfDigits(provider, ident, networkRecordNumber);
                }
                else
                {
                    numberVirtual = TierSupport.gobjLocalTier.MptTrunkedNetworks.GetGroupNumFromGroupIdentBasedOnNumberOfDigits(ident, baseIdent, numDigits);
                }
            }
            else if (entryType == dsdbm_mptAddressBookEntry_t.MPT_INDIVIDUAL)
            {
                if (baseIdent == 0)
                {
                    numberVirtual = TierSupport.gobjLocalTier.MptTrunkedNetworks.GetIndividualNumFromMPT1327IdentBasedOnNumberOfDigits(provider, ident, networkRecordNumber);
                }
                else
                {
                    numberVirtual = TierSupport.gobjLocalTier.MptTrunkedNetworks.GetIndividualNumFromMPT1327IdentBasedOnNumberOfDigits(ident, baseIdent, numDigits);
                }
            }

            // Fleet and prefix are only written back when the entry carries its own base ident.
            // With a zero base ident these fields keep whatever was read.
            if (baseIdent != 0)
            {
                if (mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_1343_PREFIX_SPECIFIED"].get_ValueLong(recordNumber) == Yes)
                {
                    // The prefix is narrowed with Convert.ToInt16, which throws OverflowException
                    // for values outside -32768 to 32767; base ident below is narrowed the same
                    // way.
                    mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_1343_PREFIX_VIRTUAL"].set_ValueLong(recordNumber, TierSupport.gobjLocalTier.MptTrunkedNetworks.NumberPrefix1343(Convert.ToInt16(prefix)));
                }

                mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_1343_FLEET_VIRTUAL"].set_ValueLong(recordNumber, TierSupport.gobjLocalTier.MptTrunkedNetworks.FleetNumber(Convert.ToInt16(baseIdent)));
            }

            // The caller only passes individual or group entries, so one branch above always sets
            // numberVirtual before it is stored.
            mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_NUMBER_VIRTUAL"].set_ValueLong(recordNumber, numberVirtual);
        }
        
        /// <summary>
        /// Method returns array of record numbers where the address book entry is Individual or Group entry
        /// </summary>
        /// <returns></returns>
        private IEnumerable<int> IndividualOrGroupEntries(IdbItem mptEntries)
        {
            // A deferred LINQ query: each record's entry type is read during enumeration, and only
            // individual and group records are yielded. Changes made to other fields while
            // iterating do not affect the filter.
            return (
                    from recordNumber in mptEntries.RecordNumbers
                    select new
                               {
                                   RecordNumber = recordNumber,
                                   EntryType =
                                   (dsdbm_mptAddressBookEntry_t) mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_ENTRY_TYPE"].
                                                                     get_ValueLong(recordNumber)
                               }
                        into a
                        where (a.EntryType == dsdbm_mptAddressBookEntry_t.MPT_INDIVIDUAL) ||
                              (a.EntryType == dsdbm_mptAddressBookEntry_t.MPT_GROUP)
                        select a.RecordNumber
                       );
        }

    }
}
