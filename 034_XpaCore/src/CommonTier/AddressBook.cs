/*
 * Imports an address book from a spreadsheet into the provider's address book items, checks that
 * an address book exists when a selection key needs one, and converts address book data between
 * two providers. ImportAddressBook asks the user to confirm, reads the file name from the system
 * definition and calls ImportAddressBookFromFile. That method clears every address book item, then
 * fills them in a fixed order: roles and entries become new records, and MPT, analog and P25 rows
 * are written onto records that already exist. Those rows find their target records through
 * lookups keyed by the entry label and role label. Field change UI updates stay off during the
 * import and are turned back on in a finally block.
 */
using System;
using System.Collections.Generic;
using Microsoft.VisualBasic;
using Garteno.Utilities;
using XpaCore.CommonTier;
using Garteno.DataSchema;
using Types;

namespace XpaCore.CommonTier
{
    using Properties = TerminalSupportSoftwareResources.Properties;

    public class AddressBook:ImportBase
    {
        /// <summary>
        /// Maps a function key to the control head's address book action on its short press
        /// (slot 2 of functionKeyData, which needs at least 3 entries).
        /// </summary>
        public virtual void GetRawFunctionKeyActionForAddressBook(IdbField functionKeyField, rdclcm_uiOpMode_t opMode, int uiAction, FunctionKeyRawData[] functionKeyData, FunctionKeys functionKey)
        {
            // Only slot 2 is written, so any other slots in functionKeyData keep whatever values
            // they already hold.
            functionKeyData[2].actionType = rdclcm_proxyActionType_t.UICMPA_CONTROL_HEAD;
            functionKeyData[2].headAction = uicmpa_uiProgrammableActionType_t.UICMPA_ADDRESS_BOOK;
            // The label is taken from the combo labels for this field and operating mode, indexed
            // by uiAction; a uiAction outside that list makes the indexer throw.
            functionKeyData[2].Label = functionKey.FunctionKeyComboLabels(functionKeyField, opMode)[uiAction];
        }

        /// <summary>
        /// Passed by ImportMptData as the first data column of the MPT worksheet.
        /// </summary>
        private const int _firstDataColumn = 2;

        public virtual bool RunFinalValidation(Itier tier, FunctionKeys functionKeys)
        {
            // The check only applies when the address book is reachable from a conventional left
            // selection key or a trunked LSK address book menu; otherwise validation passes
            // whatever the address book holds.
            if (functionKeys.IsFunctionAssignedToConventionalLSK(tier, (uichwm_convLskAccessMenu_t)(-1)) ||
                functionKeys. IsFunctionAssignedToTrunkedLSK(tier, uichwm_mptLskAccessMenu_t.uichwm_mptLskAddressBook))
            {
                // Zero address book records with such a key assigned shows a warning and fails the
                // final validation.
                if (tier.CurrentProvider.Items[Constants.DsIndex.ADDRESS_BOOK].RecordCount == 0)
                {
                    tier.Messenger.MsgBox(Properties.Resources.EmptyAddressBookSelectedForLeftSelectionKeyOrRadioMenu, 
                        MsgBoxStyle.Exclamation);
                    return false;
                }
            }

            return true;
        }

        public virtual void BackwardsCompatibilityCreateP25AndAnalogRecords(Iprovider destProvider,
            AddressBookEntry addressBookEntry)
        {
            // Any existing P25/analog reference record means the conversion has already run, so
            // the method returns without creating duplicates.
            if (destProvider.Items[Constants.DsIndex.ADDRESS_BOOK_CONVENTIONAL_P25_AND_ANALOG_REF].RecordCount > 0)
            {
                return;
            }

            // One P25/analog entry set is created for each address book record, keyed by that
            // record's number.
            foreach (var recordNumber in destProvider.Items[Constants.DsIndex.ADDRESS_BOOK].RecordNumbers)
            {
                addressBookEntry.CreateP25AndAnalogEntries(destProvider, recordNumber);
            }
        }

        public virtual bool ImportAddressBook(Itier tier, AddressBookEntry addressBookEntry)
        {
            var importConfirmResult = tier.Messenger.MsgBox(
                Properties.Resources.PerformingAnImportWillClearAllExistingAddressBookDataQuery,
                    MsgBoxStyle.YesNo | MsgBoxStyle.Critical | MsgBoxStyle.Question);

            // Only an explicit No cancels the import; any other result continues and clears the
            // existing data.
            if (importConfirmResult == MsgBoxResult.No)
            {
                return false;
            }


            var filename = tier.CurrentProvider.Items[Constants.DsIndex.SYSTEM_DEFINITION].Fields[DsdbmItems.DSDBM_ADDRESS_BOOK_IMPORT_FILENAME].get_ValueString();
            // ImportAddressBookFromFile has already cleared the address book before it imports
            // anything, so a failure partway through leaves partial data; the failure branch below
            // clears it again.
            var result = ImportAddressBookFromFile(tier, addressBookEntry, filename);

            if (result.Successful)
            {
                // Record 1 of the current entry number field is set to 1 after a successful import
                // and to 0 after a failed one.
                tier.CurrentProvider.Items[Constants.DsIndex.CODEPLUG_DB_STATUS].Fields[DsdbmItems.DSDBM_CURRENT_ADDRESS_BOOK_ENTRY_NR].set_ValueLong(1, 1);
                ReportUnusedColumns(tier.Messenger);
            }
            else
            {
                // On failure the user sees the reason, the address book items are emptied again,
                // and the roles item is left holding one new record.
                tier.CurrentProvider.Items[Constants.DsIndex.CODEPLUG_DB_STATUS].Fields[DsdbmItems.DSDBM_CURRENT_ADDRESS_BOOK_ENTRY_NR].set_ValueLong(1, 0);
                tier.Messenger.MsgBox(String.Format(Properties.Resources.AddressBookImportFailed_, result.ErrorMessage),
                    MsgBoxStyle.Exclamation);
                ClearAddressBookData(tier.CurrentProvider);
                tier.CurrentProvider.Items[Constants.DsIndex.ADDRESS_BOOK_ROLES].AddRecord();
            }

            // Unused columns are reported only after a successful import but cleared on both
            // paths, so the next import starts with no leftover column state.
            ClearUnusedColumns();
            // ensure the address book entry record zero for none entry gets set if required along with 
            // the valid records so we don't have blank selections for the address book entries in the radio menu
            addressBookEntry.OnNavigatorPositionChanged(tier.CurrentProvider, tier.Messenger);

            // The label and MPT network grids and the entries navigator are refreshed last, after
            // the data and the record zero entry are final.
            tier.Messenger.RefreshGridByUIID(DsdbmItems.DSDBM_ADDRESS_BOOK_LABEL_VIRTUAL);
            tier.Messenger.RefreshGridByUIID(DsdbmItems.DSDBM_ADDRESS_BOOK_MPT_ENTRY_NETWORK_ID);
            tier.Messenger.UpdateNavigatorByGridId("AddressBookEntries");
            return result.Successful;
        }

        public virtual ValidationResult ImportAddressBookFromFile(Itier tier, AddressBookEntry addressBookEntry, string filename)
        {
            var dataItem = tier.CurrentProvider.Items[ Constants.DsIndex.ADDRESS_BOOK_MPT];
            var mptItem = tier.CurrentProvider.Items[Constants.DsIndex.ADDRESS_BOOK_MPT_ENTRY];
            var analogItem = tier.CurrentProvider.Items[Constants.DsIndex.ADDRESS_BOOK_CONVENTIONAL_ANALOG];
            var analogRefItem = tier.CurrentProvider.Items[Constants.DsIndex.ADDRESS_BOOK_CONVENTIONAL_ANALOG_REF];
            var p25Item = tier.CurrentProvider.Items[Constants.DsIndex.ADDRESS_BOOK_CONVENTIONAL_P25_AND_ANALOG_REF];
            var p25RefItem = tier.CurrentProvider.Items[Constants.DsIndex.ADDRESS_BOOK_CONVENTIONAL_P25_AND_ANALOG_ENTRY];

            // A null or empty file name fails before any worksheet check, and before the existing
            // address book data is cleared.
            if (string.IsNullOrEmpty(filename))
            {
                return ValidationResult.Failure(Properties.Resources.AFileMustBeSpecifiedToImportData);
            }

            var sheetNamesToCheck = new[]
            {
                Properties.Resources.Version, Properties.Resources.Roles, Properties.Resources.Entries,
                Properties.Resources.MPT, Properties.Resources.P25, Properties.Resources.Analog
            };
            // All six worksheets must be present before anything is cleared, so a file missing one
            // leaves the current address book untouched.
            var result = ValidateWorksheets(filename, sheetNamesToCheck);

            if (!result.Successful)
            {
                return result;
            }

            tier.Messenger.RaiseProcessingStart(Properties.Resources.ImportingData);
            // Existing data is cleared only after the worksheet check succeeds. Every early return
            // below still runs the finally block, which ends the processing indicator and turns UI
            // updates back on.
            ClearAddressBookData(tier.CurrentProvider);

            tier.Messenger.ResetShowMessagesWhilePasting();
            tier.CurrentProvider.UpdateUIOnFieldChange = false;

            try
            {
                // Roles are imported before entries because the entries and the label/role lookup
                // both rely on the role records being in place.
                result = ImportRoles(tier, filename);
                if (!result.Successful)
                {
                    return result;
                }

                result = ImportEntries(tier, filename);
                if (!result.Successful)
                {
                    return result;
                }

                // Built only after roles and entries exist. The MPT, analog and P25 imports all
                // use it to map a worksheet row's label and role onto an entry ID.
                var entryIdLookupByLabelRole = BuildEntryIdLookupByLabelRole(tier.CurrentProvider);

                // Each of the three data worksheets is imported through PerformActionOnVirtualItem
                // with its own item pair; the first one that fails stops the import.
                result = PerformActionOnVirtualItem(
                    () => ImportMptData(tier, filename, entryIdLookupByLabelRole),
                    mptItem,
                    dataItem);

                if (!result.Successful)
                {
                    return result;
                }

                result = PerformActionOnVirtualItem(
                    () => ImportAnalogData(tier, filename, entryIdLookupByLabelRole),
                    analogRefItem,
                    analogItem);

                if (!result.Successful)
                {
                    return result;
                }

                result = PerformActionOnVirtualItem(
                    () => ImportP25Data(tier, filename, entryIdLookupByLabelRole),
                    p25RefItem,
                    p25Item);

                if (!result.Successful)
                {
                    return result;
                }

                // The Version worksheet is imported last as a single value into the customer data
                // field.
                result = ImportSingleField(tier, filename, Properties.Resources.Version, 
                    DsdbmItems.DSDBM_CUSTOMER_DATA);

                if (!result.Successful)
                {
                    return result;
                }
            }
            finally
            {
                tier.Messenger.ResetShowMessagesWhilePasting();
                tier.Messenger.RaiseProcessingEnd();
                // setting to false takes care of all dummy values, so we will
                // restore the field back to true again
                tier.CurrentProvider.UpdateUIOnFieldChange = true;
            }

            return ValidationResult.Success();
        }

        internal virtual ValidationResult ImportAnalogData(Itier tier, string filename,
            Dictionary<string, Dictionary<string, int>> entryIdLookupByLabelRole)
        {

            // Uses the role label field as the role column, whereas the shorter overload below
            // supplies the entry role ID field instead.
            return ImportWorksheetDataToExistingRecords(
                tier,
                filename,
                Properties.Resources.Analog,
                DsdbmItems.DSDBM_ADDRESS_BOOK_CONVENTIONAL_ANALOG_REF,
                DsdbmItems.DSDBM_GLOBAL_PRESET_ADDRESS_BOOK_ENTRY_ID, DsdbmItems.DSDBM_ADDRESS_BOOK_LABEL_VIRTUAL, DsdbmItems.DSDBM_ADDRESS_BOOK_ROLE_LABEL_VIRTUAL,
                entryIdLookupByLabelRole);
        }

        internal virtual ValidationResult ImportP25Data(Itier tier, string filename, 
             Dictionary<string, Dictionary<string, int>> entryIdLookupByLabelRole)
        {

            return ImportWorksheetDataToExistingRecords(
                tier,
                filename,
                Properties.Resources.P25,
                DsdbmItems.DSDBM_ADDRESS_BOOK_CONVENTIONAL_P25_AND_ANALOG_ENTRY,
                DsdbmItems.DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_ID, DsdbmItems.DSDBM_ADDRESS_BOOK_LABEL_VIRTUAL, DsdbmItems.DSDBM_ADDRESS_BOOK_ROLE_LABEL_VIRTUAL,
                entryIdLookupByLabelRole);
        }

        internal virtual Dictionary<string, Dictionary<string, int>> BuildEntryIdLookupByLabelRole(Iprovider provider)
        {
            var entriesItem = provider.Items[Constants.DsIndex.ADDRESS_BOOK];
            var rolesItem = provider.Items[Constants.DsIndex.ADDRESS_BOOK_ROLES];

            // Role ID 0 gets the None label by hand because no role record is stored for it. A
            // role record that did use ID 0, or two records with the same ID, would make Add
            // throw.
            var uiLookupByRoleId = new Dictionary<int, string>();
            // for some reason we don't actually store a role with ID 0 which is "None"
            uiLookupByRoleId.Add(0, Properties.Resources.None);

            foreach (var roleRecordNumber in rolesItem.RecordNumbers)
            {
                var roleId = (int)rolesItem.Fields[DsdbmItems.DSDBM_ADDRESS_BOOK_ROLE_ID].get_ValueLong(roleRecordNumber);
                var roleLabel = rolesItem.Fields[DsdbmItems.DSDBM_ADDRESS_BOOK_ROLE_LABEL_VIRTUAL].get_ValueString(roleRecordNumber);

                uiLookupByRoleId.Add(roleId, roleLabel);
            }

            var lookup = new Dictionary<string, Dictionary<string, int>>();
            foreach (var entryRecordNumber in entriesItem.RecordNumbers)
            {
                var label = entriesItem.Fields[DsdbmItems.DSDBM_ADDRESS_BOOK_LABEL_VIRTUAL].get_ValueString(entryRecordNumber);
                var entryId = (int)entriesItem.Fields[DsdbmItems.DSDBM_ADDRESS_BOOK_ENTRY_ID].get_ValueLong(entryRecordNumber);
                var roleId = (int)entriesItem.Fields[DsdbmItems.DSDBM_ADDRESS_BOOK_ENTRY_ROLE_ID].get_ValueLong(entryRecordNumber);

                if (!lookup.ContainsKey(label))
                {
                    lookup.Add(label, new Dictionary<string, int>());
                }

                // Gives lookup[label][roleLabel] = entryId. For example, roles {1: "Dispatch"}
                // with entries ("Base", role 1, ID 7) and ("Base", role 0, ID 3) give
                // lookup["Base"]["Dispatch"] = 7 and lookup["Base"]["None"] = 3. An entry whose
                // role ID has no role record throws KeyNotFoundException, and a repeated
                // label/role pair throws ArgumentException.
                lookup[label].Add(uiLookupByRoleId[roleId], entryId);
            }

            return lookup;
        }

        /// <summary>
        /// Maps an MPT entry ID and a network ID to the MPT entry record number that holds that
        /// pair, so each worksheet row can be written onto its existing record.
        /// </summary>
        internal virtual Dictionary<int, Dictionary<int, int>> BuildMptRecordNumberLookupByEntryNetwork(Iprovider provider)
        {
            var entryNetworkRecordNumberLookup = new Dictionary<int, Dictionary<int, int>>();
            var mptEntryItem = provider.Items[Constants.DsIndex.ADDRESS_BOOK_MPT_ENTRY];

            foreach (var mptEntryRecordNumber in mptEntryItem.RecordNumbers)
            {
                var entryId = (int)mptEntryItem.Fields[DsdbmItems.DSDBM_ADDRESS_BOOK_MPT_ENTRY_ID].get_ValueLong(mptEntryRecordNumber);
                var networkId = (int)mptEntryItem.Fields[DsdbmItems.DSDBM_ADDRESS_BOOK_MPT_ENTRY_NETWORK_ID].get_ValueLong(mptEntryRecordNumber);

                if (!entryNetworkRecordNumberLookup.ContainsKey(entryId))
                {
                    entryNetworkRecordNumberLookup.Add(entryId, new Dictionary<int, int>());
                }

                // Each entry/network pair may appear only once; a repeated pair makes Add throw
                // ArgumentException.
                entryNetworkRecordNumberLookup[entryId].Add(networkId, mptEntryRecordNumber);
            }

            return entryNetworkRecordNumberLookup;
        }

        internal virtual void ClearAddressBookData(Iprovider provider)
        {
            // Empties all eight address book items and resets the address book version to its
            // default in record 1, so an import always starts from an empty book.
            provider.Items[Constants.DsIndex.ADDRESS_BOOK].EmptyItem(true);
            provider.Items[Constants.DsIndex.ADDRESS_BOOK_ROLES].EmptyItem(true);
            provider.Items[Constants.DsIndex.ADDRESS_BOOK_MPT].EmptyItem(true);
            provider.Items[Constants.DsIndex.ADDRESS_BOOK_MPT_ENTRY].EmptyItem(true);
            provider.Items[Constants.DsIndex.ADDRESS_BOOK_CONVENTIONAL_ANALOG].EmptyItem(true);
            provider.Items[Constants.DsIndex.ADDRESS_BOOK_CONVENTIONAL_ANALOG_REF].EmptyItem(true);
            provider.Items[Constants.DsIndex.ADDRESS_BOOK_CONVENTIONAL_P25_AND_ANALOG_REF].EmptyItem(true);
            provider.Items[Constants.DsIndex.ADDRESS_BOOK_CONVENTIONAL_P25_AND_ANALOG_ENTRY].EmptyItem(true);
            provider.Items[Constants.DsIndex.CUSTOMER_DATA].Fields[DsdbmItems.DSDBM_CUSTOMER_DATA_VIRTUAL_ADDRESS_BOOK_VERSION].ResetToDefault(1);
        }

        internal virtual ValidationResult ImportWorksheetDataToExistingRecords(Itier tier, string filename, string worksheetName,
            dsdbm_items_main itemId, string idUiid,
            Dictionary<string, Dictionary<string, int>> entryIdLookupByLabelRole)
        {
            // Fills in the label field and the entry role ID field as the columns that identify
            // each row, then hands over to the longer overload.
            return ImportWorksheetDataToExistingRecords(
                tier,
                filename,
                worksheetName,
                itemId,
                idUiid,
                DsdbmItems.DSDBM_ADDRESS_BOOK_LABEL_VIRTUAL,
                DsdbmItems.DSDBM_ADDRESS_BOOK_ENTRY_ROLE_ID,
                entryIdLookupByLabelRole);
        }

        internal virtual ValidationResult ImportMptData(Itier tier, string filename, 
            Dictionary<string, Dictionary<string, int>> entryIdLookupByLabelRole)
        {
            Dictionary<int, int> entryIdLookupByDataRow = null;
            Dictionary<int, int> networkIdLookupByDataRow = null;
            Dictionary<int, Dictionary<int, int>> recordNumberLookupByEntryNetwork = null;

            // Both delegates share the three captured lookups. The prepare delegate fills them
            // from the worksheet data, so determineTargetRecordNumber can only be used after it
            // has returned success.
            Func<string[,], IdbItem, ValidationResult> prepareLookupsForCrossTabAction = (data, destinationItem) =>
                {
                    var entryLookupResult = BuildIdLookupByDataRow(
                        tier,
                        Properties.Resources.MPT,
                        data,
                        DsdbmItems.DSDBM_ADDRESS_BOOK_LABEL_VIRTUAL, 
                        DsdbmItems.DSDBM_ADDRESS_BOOK_ENTRY_ROLE_ID,
                        entryIdLookupByLabelRole);

                    if (!entryLookupResult.Successful)
                    {
                        // Either lookup failing stops the MPT import with that error, leaving the
                        // captured lookups partly or wholly null.
                        return ValidationResult.Failure(entryLookupResult.ErrorMessage);
                    }
                    entryIdLookupByDataRow = entryLookupResult.Result;

                    var networkLookupResult = BuildNetworkIdLookupByDataRow(
                        tier,
                        Properties.Resources.MPT,
                        data);

                    if (!networkLookupResult.Successful)
                    {
                        return ValidationResult.Failure(networkLookupResult.ErrorMessage);
                    }
                    networkIdLookupByDataRow = networkLookupResult.Result;

                    // Built from the MPT entry records as they stand at that moment, so those
                    // records must already exist before the worksheet rows are mapped onto them.
                    recordNumberLookupByEntryNetwork = BuildMptRecordNumberLookupByEntryNetwork(tier.CurrentProvider);

                    return ValidationResult.Success();
                };
            Func<int, int> determineTargetRecordNumber = (rowIndex) =>
                {
                    var entryId = entryIdLookupByDataRow[rowIndex];
                    var networkId = networkIdLookupByDataRow[rowIndex];

                    // The target record is found from the row's entry ID and network ID. For
                    // example, a row mapped to entry 7 on network 2 is written into the record
                    // stored under [7][2]; a pair with no such record throws KeyNotFoundException.
                    return recordNumberLookupByEntryNetwork[entryId][networkId];
                };

            return ImportWorksheetDataToExistingRecords(
                tier,
                filename,
                Properties.Resources.MPT,
                DsdbmItems.DSDBM_ADDRESS_BOOK_MPT,
                DsdbmItems.DSDBM_ADDRESS_BOOK_MPT_ENTRY,
                _firstDataColumn,
                prepareLookupsForCrossTabAction,
                determineTargetRecordNumber);
        }

        internal virtual ValidationResult<Dictionary<int, int>> BuildNetworkIdLookupByDataRow(Itier tier, 
            string worksheetName, string[,] data)
        {
            var lookup = new Dictionary<int, int>();
            var networkHelper = tier.Messenger.BuildComboHelper(tier.CurrentProvider,
                DsdbmItems.DSDBM_ADDRESS_BOOK_MPT_ENTRY_NETWORK_ID);

            var networkFieldLabel = tier.Messenger.GetFieldLabel(DsdbmItems.DSDBM_ADDRESS_BOOK_MPT_ENTRY_NETWORK_ID);
            // FindColumn returns -1 when no column carries the network field's label, and that is
            // reported as a missing required field.
            var networkColumnIndex = FindColumn(networkFieldLabel, data);

            if (networkColumnIndex == -1)
            {
                return ValidationResult<Dictionary<int, int>>.Failure(string.Format(
                    Properties.Resources
                        .TheRequiredField_WasNotFoundInThe_Worksheet,
                            networkFieldLabel,
                            worksheetName));
            }

            // Row 0 holds the column headers, so data rows start at index 1. A worksheet with only
            // a header row gives an empty lookup.
            for (var rowIndex = 1; rowIndex < data.GetLength(0); rowIndex++)
            {
                var networkText = data[rowIndex, networkColumnIndex].Trim();
                // The trimmed cell text is checked against the network combo. The first invalid
                // value fails the whole worksheet, and no partial lookup is returned.
                var blockLookupResult = networkHelper.ValidateComboValue(1, networkText);
                if (!blockLookupResult.Successful)
                {
                    return ValidationResult<Dictionary<int, int>>.Failure(string.Format(
                        Properties.Resources
                            ._IsAnInvalidValueFor_InThe_Worksheet,
                                networkText, networkFieldLabel, worksheetName));
                }

                // Stores the combo's underlying value as an int under the worksheet row index,
                // which is the same key the entry ID lookup uses.
                lookup.Add(rowIndex, Convert.ToInt32(blockLookupResult.Result));
            }

            return ValidationResult<Dictionary<int, int>>.Success(lookup);
        }

        internal virtual ValidationResult ImportRoles(Itier tier, string filename)
        {
            // Roles and entries are imported as new records; the string names the grid used for
            // each worksheet.
            return ImportWorksheetDataToNewRecords(
                tier, 
                filename, Properties.Resources.Roles,
                "AddressBookRoles",
                DsdbmItems.DSDBM_ADDRESS_BOOK_ROLES);
        }

        internal virtual ValidationResult ImportEntries(Itier tier, string filename)
        {
            return ImportWorksheetDataToNewRecords(
                tier, 
                filename,
                Properties.Resources.Entries,
                "AddressBookEntries",
                DsdbmItems.DSDBM_ADDRESS_BOOK);
        }

        public virtual void ConvertAddressBookBetweenDatabaseVersions(Iprovider destProvider, Iprovider sourceProvider)
        {
            var destItem = destProvider.Items[Constants.DsIndex.ADDRESS_BOOK_CONVENTIONAL_P25_AND_ANALOG_REF];
            var sourceItem = sourceProvider.Items[Constants.DsIndex.ADDRESS_BOOK_CONVENTIONAL_P25_AND_ANALOG_REF];

            // The destination item is emptied first, so only the source records remain after the
            // copy rather than a merge of the two.
            destItem.EmptyItem(true);
            sourceItem.CopyToItem(destItem, "_AND");
        }

        public virtual void EnsureNoTrunkedChannelsInAddressBook(Iprovider destProvider, Iprovider sourceProvider)
        {
            var sourceAddressBookItem = sourceProvider.Items[ Constants.DsIndex.ADDRESS_BOOK_CONVENTIONAL_P25_AND_ANALOG_REF];
            var destAddressBookItem = destProvider.Items[Constants.DsIndex.ADDRESS_BOOK_CONVENTIONAL_P25_AND_ANALOG_REF];
            var conventionalChannelsField = sourceProvider.Items[Constants.DsIndex.CONVENTIONAL_CHANNEL].Fields["CibChannelRec"];
            var conventionalChannelNetworkField = sourceProvider.Items[Constants.DsIndex.CONVENTIONAL_CHANNEL_NETWORK].Fields["ChannelNetworkId"];
            var networkModulationField = sourceProvider.Items[Constants.DsIndex.NETWORK].Fields["DSDBM_NETWORK_MODULATION_TYPE"];

            // Reads entry types and channel references from the source provider but writes changes
            // into the destination at the same record numbers, so both items must share record
            // numbering.
            foreach(int recordNum in sourceAddressBookItem.RecordNumbers)
            {
                int entryType = (int)sourceAddressBookItem.Fields[DsdbmItems.DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_TYPE].get_ValueLong(recordNum);
                if (entryType == 1) //Channel type
                {
                    // Follows a chain of references, adding 1 at each step. For example, a channel
                    // ref of 4 reads conventional channel record 5; if that record's value is 2,
                    // network record 3 is read; if that gives 6, the modulation comes from network
                    // record 7.
                    int conventionalIndex = (int)sourceAddressBookItem.Fields[DsdbmItems.DSDBM_ADDRESS_BOOK_P25_AND_CONV_CHANNEL_REF].get_ValueLong(recordNum) + 1;// the indexes in the table are off by one, but the fields are not
                    int conventionalChannelRef = (int)conventionalChannelsField.get_ValueLong(conventionalIndex)+1;
                    int networkChannelRef = (int)conventionalChannelNetworkField.get_ValueLong(conventionalChannelRef)+1;
                    int modulation = (int)networkModulationField.get_ValueLong(networkChannelRef);
                    // Channel entries on a P25 trunked network are turned into blank entries by
                    // setting both the entry type and the channel reference to 0.
                    if (modulation == (int)uichwm_conventionalModulation_t.uichwm_conventionalMod_P25Trunked)
                    {
                        destAddressBookItem.Fields[DsdbmItems.DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_TYPE].set_ValueLong(recordNum,0);
                        destAddressBookItem.Fields[DsdbmItems.DSDBM_ADDRESS_BOOK_P25_AND_CONV_CHANNEL_REF].set_ValueLong(recordNum, 0);
                    }
                }
                else if (entryType == 5) //Trunked
                {
                    // Trunked entries only have their type set to 0 and keep their channel
                    // reference. Entries of any other type are left unchanged.
                    destAddressBookItem.Fields[DsdbmItems.DSDBM_ADDRESS_BOOK_P25_AND_CONV_ENTRY_TYPE].set_ValueLong(recordNum, 0);//convert trunked to blank
                }
            }
        }
    }
}
