/*
 * Converts individual and group MPT address book entries between the fields the forms edit (ANN
 * lead, prefix, fleet and unit ID, or MPT1343 virtual prefix, fleet and number) and the MPT1327
 * prefix and ident pair held in the codeplug. OnPreWriteProcessing runs before a write: an entry
 * whose prefix and ident are both 0 gets them computed from its network's dialling scheme, and any
 * other entry is flagged manual. OnPostReadProcessing reverses this for entries flagged
 * non-manual. It rebuilds the editable fields and then zeroes prefix and ident, so the 0/0 pair
 * marks the entry for conversion on the next write. State is shared only through the record fields
 * and the TierSupport.gobjLocalTier object.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using XpaCore;
using Garteno.DataSchema;
using dsdbm_items_main = XpaCore.dsdbm_items_main;
using Microsoft.VisualBasic;
using T8200;
using Types;

namespace TxTriMode
{
	/// <summary>
	/// Provides 300MPT ADBK data conversion between values read from and values written to the codeplug.
	/// </summary>
	public class AddressBookPrefixIdent
	{
		/// <summary>
		/// Yields only records whose entry type is individual or group, so pre-write and post-read
		/// skip every other entry type. The query is lazy and reads the type field as the caller's
		/// loop advances.
		/// </summary>
		private IEnumerable<int> IndividualOrGroupEntries(IdbItem mptEntries)
		{
			return mptEntries.RecordNumbers
				.Select(recordNumber => new
				{
					recordNumber,
					entryType = (dsdbm_mptAddressBookEntry_t)mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_ENTRY_TYPE"].get_ValueLong(recordNumber)
				})
				.Where(x => (x.entryType == dsdbm_mptAddressBookEntry_t.DSDBM_ENTRY_INDIVIDUAL) || (x.entryType == dsdbm_mptAddressBookEntry_t.DSDBM_ENTRY_GROUP))
				.Select(x => x.recordNumber);
		}

		internal virtual void OnPreWriteProcessing(Itier tier)
		{
			var mptEntries = tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_ADBK_INDIVIDUAL_OR_GROUP_MPT];
			foreach (var recordNumber in IndividualOrGroupEntries(mptEntries))
			{
				// Prefix and ident both 0 mean the entry is built from its ANN or MPT1343 fields.
				// A nonzero value in either means the user set the codeplug values directly.
				var nonManualPrefix = mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_PREFIX"].get_ValueLong(recordNumber);
				var nonManualFleetOrGroup = mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_IDENT"].get_ValueLong(recordNumber);
				//If the entries are non manual, update the prefix and the ident (using EEPROM formatting) in the codeplug
				//The EEPROM values are calculated from user friendly and readable formatting values which are needed for 
				//the forms validation.
				// non manual entries - Ann, Mpt1343
				if ((nonManualPrefix == 0) && (nonManualFleetOrGroup == 0))
				{
					var entryNetworkID = mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_ENTRY_NETWORK_ID"].get_ValueLong(recordNumber);
					var networkRecordNumber = TierSupport.gobjLocalTier.MptTrunkedNetworks.GetNetworkRecordNumber(tier.CurrentProvider, entryNetworkID);
					// The dialling scheme comes from the network's record in the dialling scheme
					// table, found through the entry's network ID, not from the entry itself.
					var diallingScheme = (dsdbm_diallingScheme_t)tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_MPT_DIALLING_SCHEME_INDEXER_TABLE].Fields["DSDBM_MPT_DIALLING_SCHEME"].get_ValueLong(networkRecordNumber);
					var entryType = (dsdbm_mptAddressBookEntry_t)mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_ENTRY_TYPE"].get_ValueLong(recordNumber);

					// Cleared before the switch, so under a scheme other than ANN or MPT1343 the
					// entry stays non-manual with prefix and ident left at 0.
					mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_ENTRY_USES_PREFIX_IDENT"].set_ValueLong(recordNumber, 0);
					switch (diallingScheme)
					{
						case dsdbm_diallingScheme_t.DSDBM_DIALLING_SCHEME_NOKIA_ANN:
							PreWriteProcessNokiaAnnEntry(tier, networkRecordNumber, mptEntries, entryType, recordNumber);
							break;
						case dsdbm_diallingScheme_t.DSDBM_DIALLING_SCHEME_MPT1343:
							PreWriteProcessMpt1343Entry(tier.CurrentProvider, networkRecordNumber, mptEntries, entryType, recordNumber);
							break;
					}
				}
				//the entries are manual
				else
				{
					// Manual entries keep their prefix and ident unchanged; flag 1 makes post-read
					// leave them alone.
					mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_ENTRY_USES_PREFIX_IDENT"].set_ValueLong(recordNumber, 1);
				}
			}
		}

		/// <summary>
		/// Prefix and fleet are stored as strings. Text that Information.IsNumeric rejects becomes
		/// 0, so a prefix "12" with a blank fleet converts with prefix 12 and fleet 0.
		/// </summary>
		internal virtual void PreWriteProcessNokiaAnnEntry(Itier tier, int networkRecordNumber, IdbItem mptEntries, dsdbm_mptAddressBookEntry_t entryType, int recordNumber)
		{
			// format_type:1 and uses_prefix_ident = 0 => Use ANN format
			var annLead = mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_ANN_LEAD"].get_ValueLong(recordNumber);
			var annPrefix = mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_ANN_PREFIX"].get_ValueString(recordNumber);
			var prefix = 0;
			if (Information.IsNumeric(annPrefix))
			{
				prefix = Convert.ToInt32(annPrefix);
			}
			var annFleet = mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_ANN_FLEET"].get_ValueString(recordNumber);
			var fleetOrGrpNum = 0;
			if (Information.IsNumeric(annFleet))
			{
				fleetOrGrpNum = Convert.ToInt32(annFleet);
			}
			var annUnitID = mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_ANN_UIID"].get_ValueLong(recordNumber);
			var isIndividual = entryType == dsdbm_mptAddressBookEntry_t.DSDBM_ENTRY_INDIVIDUAL;
			var convertedIdent = TierSupport.gobjLocalTier.Ann.ConvertANNToMPT1327Ident(tier, annLead, prefix, fleetOrGrpNum, annUnitID, networkRecordNumber, isIndividual);
			// The ANN prefix number is written straight into the MPT prefix field. Only the ident
			// is converted.
			mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_PREFIX"].set_ValueLong(recordNumber, prefix);
			mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_IDENT"].set_ValueLong(recordNumber, convertedIdent);
		}

		/// <summary>
		/// A virtual prefix of 0 means none was given. The network's default MPT1327 prefix is used
		/// and PREFIX_SPECIFIED is set to 0; otherwise the prefix goes through PFIX1327 and the
		/// flag is 1, which tells post-read to restore it.
		/// </summary>
		internal virtual void PreWriteProcessMpt1343Entry(Iprovider provider, int networkRecordNumber, IdbItem mptEntries, dsdbm_mptAddressBookEntry_t entryType, int recordNumber)
		{
			// format_type:1 & uses_prefix_ident = 0 => Use Virtual format mpt1343
			var prefix1343 = mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_1343_PREFIX_VIRTUAL"].get_ValueLong(recordNumber);
			var fleetNum = mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_1343_FLEET_VIRTUAL"].get_ValueLong(recordNumber);
			var number = mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_NUMBER_VIRTUAL"].get_ValueLong(recordNumber);

			var prefix = 0;
			if (prefix1343 != 0)
			{
				mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_1343_PREFIX_SPECIFIED"].set_ValueLong(recordNumber, 1);
				prefix = TierSupport.gobjLocalTier.MptTrunkedNetworks.PFIX1327(prefix1343);
			}
			else
			{
				mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_1343_PREFIX_SPECIFIED"].set_ValueLong(recordNumber, 0);
				prefix = TierSupport.gobjLocalTier.MptTrunkedNetworks.GetMPT1327PrefixForMPT1343Network(provider, networkRecordNumber);
			}
			// A fleet of 0 leaves the base ident at 0, which makes the ident conversion use the
			// network's own numbering instead of a fleet base.
			var baseIdent = 0;
			if (fleetNum != 0)
			{
				baseIdent = TierSupport.gobjLocalTier.MptTrunkedNetworks.BaseIdent(fleetNum);
			}

			var identEquivalent = GetMpt1327IdentFromMpt1343(provider, (int)number, networkRecordNumber, entryType, baseIdent);
            mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_PREFIX"].set_ValueLong(recordNumber, prefix);
            mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_IDENT"].set_ValueLong(recordNumber, identEquivalent);
			// The base ident is stored so post-read can reverse the conversion with the same base.
			mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_1343_BASE_IDENT"].set_ValueLong(recordNumber, baseIdent);
			// Numbers up to 99 give digits type 0 and 100 or more give 1. Post-read passes this
			// type to the base-ident conversions.
			if (number < 100)
			{
				mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_1343_NUM_DIGITS"].set_ValueLong(recordNumber, 0);
			}
			else
			{
				mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_1343_NUM_DIGITS"].set_ValueLong(recordNumber, 1);
			}
		}

		/// <summary>
		/// Group and individual numbers each have two routes: with base ident 0 the network record
		/// drives the conversion, otherwise the number is combined with the base ident. Any other
		/// entry type throws NotSupportedException, which the callers avoid because
		/// IndividualOrGroupEntries filters first.
		/// </summary>
		private int GetMpt1327IdentFromMpt1343(Iprovider provider, int number, int networkRecordNumber, dsdbm_mptAddressBookEntry_t entryType, int baseIdent)
		{
			if (entryType == dsdbm_mptAddressBookEntry_t.DSDBM_ENTRY_GROUP)
			{
				if (baseIdent == 0)
				{
					return TierSupport.gobjLocalTier.MptTrunkedNetworks.GetIdentFromGroupNumber(provider, number, networkRecordNumber);
				}
				return TierSupport.gobjLocalTier.MptTrunkedNetworks.IDENTfromGNandGBI(number, baseIdent);
			}
			if (entryType == dsdbm_mptAddressBookEntry_t.DSDBM_ENTRY_INDIVIDUAL)
			{
				if (baseIdent == 0)
				{
					return TierSupport.gobjLocalTier.MptTrunkedNetworks.GetIdentFromIndividualNumber(provider, number, networkRecordNumber);
				}
				return TierSupport.gobjLocalTier.MptTrunkedNetworks.IDENTfromUNandIBI(number, baseIdent);
			}
			throw new NotSupportedException();
		}

		/// <summary>
		/// Only records with USES_PREFIX_IDENT 0, as set by pre-write, are converted back; manual
		/// entries keep the prefix and ident read from the codeplug.
		/// </summary>
		internal virtual void OnPostReadProcessing(Itier tier)
		{
			var mptEntries =
				tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_ADBK_INDIVIDUAL_OR_GROUP_MPT];
			foreach (var recordNumber in IndividualOrGroupEntries(mptEntries))
			{
				//non-manual only
				if (mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_ENTRY_USES_PREFIX_IDENT"].get_ValueLong(recordNumber) == 0)
				{
					var entryNetworkID = mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_ENTRY_NETWORK_ID"].get_ValueLong(recordNumber);
					var networkRecordNumber = TierSupport.gobjLocalTier.MptTrunkedNetworks.GetNetworkRecordNumber(tier.CurrentProvider, entryNetworkID);
					var entryType = (dsdbm_mptAddressBookEntry_t)mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_ENTRY_TYPE"].get_ValueLong(recordNumber);
					var ident = mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_IDENT"].get_ValueLong(recordNumber);
					var prefix = mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_PREFIX"].get_ValueLong(recordNumber);
					var diallingScheme = (dsdbm_diallingScheme_t)tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_MPT_DIALLING_SCHEME_INDEXER_TABLE].Fields["DSDBM_MPT_DIALLING_SCHEME"].get_ValueLong(networkRecordNumber);
					switch (diallingScheme)
					{
						case dsdbm_diallingScheme_t.DSDBM_DIALLING_SCHEME_NOKIA_ANN:
							PostReadProcessNokiaAnnEntry(tier, networkRecordNumber, mptEntries, entryType, recordNumber, prefix, ident);
							break;
						case dsdbm_diallingScheme_t.DSDBM_DIALLING_SCHEME_MPT1343:
							PostReadProcessMpt1343Entry(tier.CurrentProvider, networkRecordNumber, mptEntries, entryType, recordNumber, prefix, ident);
							// The base ident is zeroed only after PostReadProcessMpt1343Entry has
							// read it to decode the number.
							mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_1343_BASE_IDENT"].set_ValueLong(recordNumber, 0);
							break;
					}
					// Runs for every non-manual entry whatever its scheme. It restores the 0/0
					// pair that OnPreWriteProcessing tests.
					mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_PREFIX"].set_ValueLong(recordNumber, 0);
					mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_IDENT"].set_ValueLong(recordNumber, 0);
				}
			}
		}

		/// <summary>
		/// The numbering model is read at the network's record. ConvertMPT1327ToANN fills the four
		/// strings by reference from the stored prefix and ident.
		/// </summary>
		internal virtual void PostReadProcessNokiaAnnEntry(Itier tier, int networkRecordNumber, IdbItem mptEntries, dsdbm_mptAddressBookEntry_t entryType, int recordNumber, int prefix, int ident)
		{
			var leadChar = string.Empty;
			var annPrefix = string.Empty;
			var fleetID = string.Empty;
			var unitID = string.Empty;
			var numberingModelType = tier.CurrentProvider.get_Field("DSDBM_MPT_ANN_NUMBERING_MODEL").get_ValueLong(networkRecordNumber);
			var isIndividual = entryType == dsdbm_mptAddressBookEntry_t.DSDBM_ENTRY_INDIVIDUAL;
			TierSupport.gobjLocalTier.Ann.ConvertMPT1327ToANN(tier, prefix, ident, numberingModelType, ref leadChar, ref annPrefix, ref fleetID, 
															  ref unitID, networkRecordNumber, isIndividual);
			//in the case where annPrefix is blank the ANN format will have the form L-XX-XXXX-XXXX, where -XX is the 0 digit annPrefix
			if (string.IsNullOrEmpty(annPrefix))
			{
				// A blank prefix is stored as "00" so the entry keeps the L-XX-XXXX-XXXX layout.
				annPrefix = "00";
			}
			// The lead and unit ID come back as strings and are parsed with Convert.ToInt32, so
			// the conversion must return numeric text for both.
			mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_ANN_LEAD"].set_ValueLong(recordNumber, Convert.ToInt32(leadChar));
			mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_ANN_PREFIX"].set_ValueString(recordNumber, annPrefix);
			mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_ANN_FLEET"].set_ValueString(recordNumber, fleetID);
			mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_ANN_UIID"].set_ValueLong(recordNumber, Convert.ToInt32(unitID));
		}

		/// <summary>
		/// Mirrors PreWriteProcessMpt1343Entry. A stored base ident of 0 decodes the number from
		/// the network's settings. Otherwise the base ident and digits type stored at write time
		/// are used.
		/// </summary>
		internal virtual void PostReadProcessMpt1343Entry(Iprovider provider, int networkRecordNumber, IdbItem mptEntries, dsdbm_mptAddressBookEntry_t entryType, int recordNumber, int prefix, int ident)
		{
			var baseIdent = mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_1343_BASE_IDENT"].get_ValueLong(recordNumber);
			var numDigitsType = (dsdbm_fleetNumberDigits_t)mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_1343_NUM_DIGITS"].get_ValueLong(recordNumber);
			var numberValue = 0;
			if (entryType == dsdbm_mptAddressBookEntry_t.DSDBM_ENTRY_GROUP)
			{
				if (baseIdent == 0)
				{
					numberValue = TierSupport.gobjLocalTier.MptTrunkedNetworks.GetGroupNumFromGroupIdentBasedOnNumberOfDigits(provider, ident, networkRecordNumber);
				}
				else
				{
					numberValue = TierSupport.gobjLocalTier.MptTrunkedNetworks.GetGroupNumFromGroupIdentBasedOnNumberOfDigits(ident, baseIdent, numDigitsType);
				}
			}
			else if (entryType == dsdbm_mptAddressBookEntry_t.DSDBM_ENTRY_INDIVIDUAL)
			{
				if (baseIdent == 0)
				{
					numberValue = TierSupport.gobjLocalTier.MptTrunkedNetworks.GetIndividualNumFromMPT1327IdentBasedOnNumberOfDigits(provider, ident, networkRecordNumber);
				}
				else
				{
					numberValue = TierSupport.gobjLocalTier.MptTrunkedNetworks.GetIndividualNumFromMPT1327IdentBasedOnNumberOfDigits(ident, baseIdent, numDigitsType);
				}
			}

			// Virtual prefix and fleet are restored only when a base ident was stored; with base 0
			// they stay as read. The prefix is restored only if PREFIX_SPECIFIED is 1, because
			// otherwise the network default was used at write time.
			if (baseIdent != 0)
			{
				if (mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_1343_PREFIX_SPECIFIED"].get_ValueLong(recordNumber) == 1)
				{
					mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_1343_PREFIX_VIRTUAL"].set_ValueLong(recordNumber, TierSupport.gobjLocalTier.MptTrunkedNetworks.NumberPrefix1343(Convert.ToInt16(prefix)));
				}
				mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_1343_FLEET_VIRTUAL"].set_ValueLong(recordNumber, TierSupport.gobjLocalTier.MptTrunkedNetworks.FleetNumber(Convert.ToInt16(baseIdent)));
			}
			// The number is written in every case and stays 0 if the entry type is neither group
			// nor individual.
			mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_NUMBER_VIRTUAL"].set_ValueLong(recordNumber, numberValue);
		}
	}
}
