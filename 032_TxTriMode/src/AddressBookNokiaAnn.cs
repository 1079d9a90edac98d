using Microsoft.VisualBasic;
using System;
using System.Linq;
using TerminalSupportSoftwareResources;
using Garteno.Utilities;
using Types;
using XpaCore;
using Garteno.DataSchema;
using dsdbm_items_main = XpaCore.dsdbm_items_main;
using XpaCore.CommonTier.MptDmrTrunking;

namespace TxTriMode
{
	/// <summary>
	/// Class provides validation methods for the 300 MPT address Book entries when set up for Nokia ANN
	/// </summary>
	public class AddressBookNokiaAnn
	{
		/// <summary>
		/// Index of the item holding the MPT address book entries.
		/// </summary>
		private const int MptAddressBookEntriesItemIndex = 1801;

		/// <summary>
		/// Gets the record number in the MPT networks for a given address book entry.
		/// </summary>
		/// <param name="provider"><see cref="IPartitionReader"/> from which to get the MPT networks information.</param>
		/// <param name="recordNumber">Index of the record to get.</param>
		/// <returns>Record number in the MPT networks of the given address book entry.</returns>
		private int GetEntryMptNetworkRecordNumber(Iprovider provider, int recordNumber)
		{
			// Item 1801 holds the MPT address book entries; the entry's network ID is looked up
			// there and mapped to a record number in the MPT trunked networks table.
			var mptEntries = provider.Items[MptAddressBookEntriesItemIndex];
			var entryNetworkID = mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_ENTRY_NETWORK_ID"].get_ValueLong(recordNumber);
			return TierSupport.gobjLocalTier.MptTrunkedNetworks.GetNetworkRecordNumber(provider, entryNetworkID);
		}

		/// <summary>
		///  Validates the NokiaAnnPrefix of the Address Book MPT entry.
		///  </summary>
		///   <param name="tier">The Radio tier. The table name can be read from the tier.</param>
		///   <param name="newValue">The new value.</param>
		///   <param name="recordNumber">The record number.</param>
		///  <returns><c>true</c> if validation passes; otherwise, <c>false</c>.</returns>
		public virtual bool ValidateNokiaAnnPrefix(Itier tier, string newValue, int recordNumber)
		{
			// ANN prefix rules depend on the network the entry belongs to, so the network record
			// is resolved before the prefix is checked.
			var recordNumberOfNetworkRecord = GetEntryMptNetworkRecordNumber(tier.CurrentProvider, recordNumber);
			return TierSupport.gobjLocalTier.Ann.ValidateANNPrefixValue(tier, newValue, recordNumberOfNetworkRecord);
		}

		/// <summary>
		/// Called after the NokiaAnnPrefix has been validated and needs to be converted to binary so that it can be written
		/// to Codeplug.
		/// </summary>
		/// <param name="provider">Provider.</param>
		/// <param name="recordNumber">The record number.</param>
		public virtual void NokiaAnnPrefixValidated(Iprovider provider, int recordNumber)
		{
			var recordNumberOfNetworkRecord = GetEntryMptNetworkRecordNumber(provider, recordNumber);
			// The prefix is checked against the entry's network record, but the converted value is
			// written back to this entry's own record.
			TierSupport.gobjLocalTier.Ann.AnnPrefixDigitsValidated(provider, "DSDBM_ADDRESS_BOOK_MPT_ANN_PREFIX", recordNumber,
				recordNumberOfNetworkRecord);
		}

		/// <summary>
		///  Validates the NokiaAnnFleet of the Address Book MPT entry.
		///  </summary>
		///   <param name="tier">The Radio tier. The table name can be read from the tier.</param>
		///   <param name="newValue">The new value.</param>
		///   <param name="recordNumber">The record number.</param>
		///  <returns><c>true</c> if validation passes; otherwise, <c>false</c>.</returns>
		public virtual bool ValidateNokiaAnnFleet(Itier tier, string newValue, int recordNumber)
		{
			var recordNumberOfNetworkRecord = GetEntryMptNetworkRecordNumber(tier.CurrentProvider, recordNumber);
			var mptEntries = tier.CurrentProvider.Items[MptAddressBookEntriesItemIndex];
			// The entry type decides which fleet validator runs: individuals and groups have
			// different fleet rules.
			var parentRadioIdentType = (dsdbm_mptAddressBookEntry_t)mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_ENTRY_TYPE"].get_ValueLong(recordNumber);
			if(parentRadioIdentType == dsdbm_mptAddressBookEntry_t.DSDBM_ENTRY_INDIVIDUAL)
			{
				var radioOptionsItem = tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_RADIO_OPTIONS];
				// Non-numeric text is rejected; null is taken as 0.
				int fleetValue;
				if (!int.TryParse(newValue, out fleetValue) && newValue != null)
					return false;
				return TierSupport.gobjLocalTier.Ann.ValidateNokiaFleet(tier, radioOptionsItem, fleetValue,
					"DSDBM_ADDRESS_BOOK_MPT_ANN_LEAD", "DSDBM_ADDRESS_BOOK_MPT_ANN_PREFIX", "DSDBM_ADDRESS_BOOK_MPT_ANN_UIID", recordNumberOfNetworkRecord,
					recordNumber, true);
			}
			else if(parentRadioIdentType == dsdbm_mptAddressBookEntry_t.DSDBM_ENTRY_GROUP)
			{
				return TierSupport.gobjLocalTier.Ann.ValidateANNFleet(tier, newValue, "DSDBM_ADDRESS_BOOK_MPT_ANN_LEAD",
					"DSDBM_ADDRESS_BOOK_MPT_ANN_PREFIX", "DSDBM_ADDRESS_BOOK_MPT_ANN_UIID", recordNumber, dsdbm_items_main.DSDBM_RADIO_OPTIONS, recordNumberOfNetworkRecord);
			}
			// Entry types other than individual or group have no ANN fleet, so any value is
			// accepted.
			return true;
		}

		/// <summary>
		///  Validates the NokiaAnnId of the Address Book MPT entry.
		///  </summary>
		///   <param name="tier">The Radio tier. The table name can be read from the tier.</param>
		///   <param name="newValue">The new value.</param>
		///   <param name="recordNumber">The record number.</param>
		///  <returns><c>true</c> if validation passes; otherwise, <c>false</c>.</returns>
		public virtual bool ValidateNokiaAnnId(Itier tier, int newValue, int recordNumber)
		{
			var recordNumberOfNetworkRecord = GetEntryMptNetworkRecordNumber(tier.CurrentProvider, recordNumber);
			var mptEntries = tier.CurrentProvider.Items[MptAddressBookEntriesItemIndex];
			var parentRadioIdentType = mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_ENTRY_TYPE"].get_ValueLong(recordNumber);
			// Despite its name, this flag is true only for group entries, and it is passed to the
			// validator as such.
			var isIndividual = parentRadioIdentType == (int)dsdbm_mptAddressBookEntry_t.DSDBM_ENTRY_GROUP;
			var radioOptionsItem = tier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_RADIO_OPTIONS];
			return TierSupport.gobjLocalTier.Ann.ValidateANNUnitID(tier, radioOptionsItem, newValue, "DSDBM_ADDRESS_BOOK_MPT_ANN_PREFIX",
				"DSDBM_ADDRESS_BOOK_MPT_ANN_FLEET", mptEntries, recordNumberOfNetworkRecord, recordNumber, isIndividual);
		}

		/// <summary>
		/// Validates an address book item.
		/// </summary>
		/// <param name="tier">Tier from which to retrieve the address book items, networks, etc.</param>
		/// <param name="mptEntriesItem">Specifies table which contain MPT entries.</param>
		/// <param name="recordNumber">Record number of the address book record to validate.</param>
		/// <returns>True if item is valid; False otherwise.</returns>
		public virtual ValidationResult ValidateAddressBookMptEntry(Itier tier, dsdbm_items_main mptEntriesItem,
			int recordNumber)
		{
			// get address book data
			var mptEntries = tier.CurrentProvider.Items[(int)mptEntriesItem];
			// get network ident
			var mptNetworkId = mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_ENTRY_NETWORK_ID"].get_ValueLong(recordNumber);
			// Only individual and group entries are checked below; every other entry type passes.
			var parentRadioIdentType = (dsdbm_mptAddressBookEntry_t)mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_ENTRY_TYPE"].get_ValueLong(recordNumber);
			var nonManualPrefix = mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_PREFIX"].get_ValueLong(recordNumber);
			var nonManualFleetOrGroup = mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_IDENT"].get_ValueLong(recordNumber);

			// The dialling scheme comes from the entry's network, not from the entry, so one
			// address book can mix schemes.
			var networkRecordNum = TierSupport.gobjLocalTier.MptTrunkedNetworks.GetNetworkRecordNumber(tier.CurrentProvider, mptNetworkId);
			var networkDiallingScheme = TierSupport.gobjLocalTier.FleetIdentity.GetDiallingScheme(tier.CurrentProvider, networkRecordNum);
			if (networkDiallingScheme == dsdbm_diallingScheme_t.DSDBM_DIALLING_SCHEME_NOKIA_ANN)
			{
				// A nonzero stored prefix or ident marks a manual entry; only entries with both
				// zero are checked against their ANN settings.
				if ((parentRadioIdentType == dsdbm_mptAddressBookEntry_t.DSDBM_ENTRY_INDIVIDUAL) ||
					(parentRadioIdentType == dsdbm_mptAddressBookEntry_t.DSDBM_ENTRY_GROUP))
				{
					//if prefix and ident are 0, then this entry is using ANN settings
					if((nonManualPrefix == 0) && (nonManualFleetOrGroup == 0))
					{
						// If the diallingScheme is ANN
						var annLead = mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_ANN_LEAD"].get_ValueLong(recordNumber);
						var annPrefix = mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_ANN_PREFIX"].get_ValueString(recordNumber);
						var annFleet = mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_ANN_FLEET"].get_ValueString(recordNumber);
						var annUnitID = mptEntries.Fields["DSDBM_ADDRESS_BOOK_MPT_ANN_UIID"].get_ValueLong(recordNumber);
						var networkLabel = TierSupport.gobjLocalTier.MptTrunkedNetworks.GetNetworkLabelForMessage(tier.CurrentProvider, networkRecordNum);
						// The network ID and label go into the message so the user can tell which
						// network's Nokia settings failed.
						var errorportion = string.Format(TerminalSupportSoftwareResources.Properties.Resources.TheNokiaSettingsForNetwork_AreNotValid, mptNetworkId, networkLabel);
						// ANN prefix and fleet are stored as strings; blank or non-numeric text counts
						// as 0, as the pre-write stores it. The last argument is true for groups.
						int prefixValue, fleetValue;
						int.TryParse(annPrefix, out prefixValue);
						int.TryParse(annFleet, out fleetValue);
						var result = TierSupport.gobjLocalTier.Ann.ValidateNokiaEntry(tier, networkRecordNum, annLead, prefixValue,
							fleetValue, annUnitID,
							(parentRadioIdentType == dsdbm_mptAddressBookEntry_t.DSDBM_ENTRY_GROUP));
						// The network-specific heading is placed on a line above the validator's
						// own message.
						if (!result.Successful)
							return ValidationResult.Failure(errorportion + Environment.NewLine + result.ErrorMessage);
					}
				}
			}
			return ValidationResult.Success();
		}
	}
}
