/*
 * Reads spreadsheet worksheets through Reader as a string grid whose row 0 holds column labels,
 * matches those labels to the field UIIDs of a destination item, and hands each matched column to
 * the tier's messenger for pasting. ValidateWorksheets checks that the sheets exist.
 * ImportWorksheetDataToNewRecords, ImportWorksheetDataToExistingRecords and ImportSingleField then
 * each read one worksheet and build column helpers through BuildColumnImportHelpers. That method
 * also records every unmatched header in _ignoredColumnLabels, which keeps growing across imports
 * until ClearUnusedColumns runs; ReportUnusedColumns shows what has built up. Read and validation
 * problems come back as failed ValidationResults, not exceptions.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Garteno.DataSchema;
using Garteno.FleetData.Reader;
using Garteno.FleetData.Xlml;
using Garteno.Utilities;
using TerminalSupportSoftwareResources;
using TerminalSupportSoftwareResources.Properties;
using Types;
using XpaCore.CommonTier.ImportHelpers;

namespace XpaCore.CommonTier
{
    /// <summary>
    /// Common functionality for working with the CommonTier's importers.
    /// </summary>
    public abstract class ImportBase
    {
        /// <summary>
        /// Source of worksheet names and cell grids; every read in this class goes through it, so
        /// assigning another IReader changes where all imports read from.
        /// </summary>
        internal IReader Reader { get; set; }
        /// <summary>
        /// Keyed by the destination item's Description; each list holds trimmed header labels that
        /// matched no field, in sheet order, with no de-duplication.
        /// </summary>
        private Dictionary<string, List<string>> _ignoredColumnLabels = new Dictionary<string, List<string>>();

        public ImportBase()
        {
            Reader = new XlmlReader();
        }

        /// <summary>
        /// Flattens the map into one line per label, e.g. {"Vehicles": ["Colour", "Notes"]} gives
        /// "Vehicles: Colour" and "Vehicles: Notes"; nothing is shown when no label was ignored.
        /// </summary>
        internal virtual void ReportUnusedColumns(ITransMessage messenger)
        {
            if (_ignoredColumnLabels.Any())
            {
                var todoList = _ignoredColumnLabels.Keys.SelectMany(key => _ignoredColumnLabels[key], (key, columnLabel) => key + ": " + columnLabel);
                messenger.ShowTodoList(Resources.TheFollowingColumnsFromTheSpreadSheetWereIgnored, todoList);
            }
        }

        /// <summary>
        /// Must be called between import sessions, otherwise labels from earlier imports are
        /// reported again.
        /// </summary>
        internal virtual void ClearUnusedColumns()
        {
            _ignoredColumnLabels.Clear();
        }

        /// <summary>
        /// Check that all the required worksheets are in the excel file.
        /// </summary>
        /// <param name="fileName">The excel file to read.</param>
        /// <param name="expectedWorksheets">The required worksheets.</param>
        /// <returns>A result object with a true value if all the worksheets were found.</returns>
        internal virtual ValidationResult ValidateWorksheets(string fileName, params string[] expectedWorksheets)
        {
            IEnumerable<string> worksheets;
            // Any exception from the reader becomes a failure whose text is the exception message
            // after a blank line, so callers never see the exception itself.
            try
            {
                worksheets = Reader.GetWorksheets(fileName);
            }
            catch (Exception exception)
            {
                return ValidationResult.Failure(string.Format(Resources.AnErrorOccuredWhenReadingFile_, Environment.NewLine + Environment.NewLine + exception.Message));
            }

            //Make sure the required worksheets exist
            if (expectedWorksheets.Any(expectedWorksheet => !worksheets.Contains(expectedWorksheet)))
            {
                // The message lists every expected worksheet, not just the missing ones; names
                // must match exactly, and an empty expectedWorksheets array always passes.
                string expectedWorksheetList = string.Join(", ", expectedWorksheets.Select(w => "\"" + w + "\""));
                return ValidationResult.Failure(string.Format(Resources.SpreadsheetDoesNotContainRequiredWorksheets, expectedWorksheetList));
            }

            return ValidationResult.Success();
        }

        /// <summary>
        /// Runs action against a scratch copy of rawItem: empty virtual, copy raw into it, run
        /// action, then replace raw with the virtual contents and empty virtual again.
        /// </summary>
        protected ValidationResult PerformActionOnVirtualItem(Func<ValidationResult> action, IdbItem virtualItem, IdbItem rawItem)
        {
            //I need to start by blanking out the virtual item, because unlike the main .xdb file, it doesn't get cleaned up between sessions.
            virtualItem.EmptyItem(true);

            //Assemble the virtual item from the raw item.
            rawItem.CopyToItem(virtualItem);
            //Apply the action.
            ValidationResult result = action();
            if (!result.Successful)
            {
                // On failure the raw item is left as it was, but the virtual item still holds the
                // copy made above.
                return result;
            }
            //Copy the virtual item back to the raw item.
            rawItem.EmptyItem(true);
            // The raw item is emptied first, so after this copy it holds only what the virtual
            // item held once the action finished.
            virtualItem.CopyToItem(rawItem);

            //Blank out the virtual item to avoid keeping disk contents in memory longer than required.
            virtualItem.EmptyItem(true);
            return result;
        }

        /// <summary>
        /// Maps the value of the id field to its record number for every record of the item;
        /// Dictionary.Add throws ArgumentException if two records share an id.
        /// </summary>
        protected Dictionary<int, int> BuildRecordLookupById(IdbItem item, string idFieldUiid)
        {
            var result = new Dictionary<int, int>();
            foreach (var recordNumber in item.RecordNumbers)
            {
                int id = item.Fields[idFieldUiid].get_ValueLong(recordNumber);
                result.Add(id, recordNumber);
            }
            return result;
        }

        /// <summary>
        /// Returns -1 both for a null or empty uiid and for a label not found, which makes the
        /// caller paste without grouping. Unlike FindColumn, the header cell is compared without
        /// trimming.
        /// </summary>
        private int GetPrimaryColumn(string[,] data, ITransMessage messenger, string uiid)
        {
            if (string.IsNullOrEmpty(uiid))
            {
                return -1;
            }

            var sheetLabel = messenger.GetFieldLabel(uiid);
            for (var i = 0; i < data.GetLength(1); i++)
            {
                if (data[0, i] == sheetLabel)
                {
                    return i;
                }
            }
            return -1;
        }

        internal virtual ValidationResult ImportWorksheetDataToNewRecords(Itier tier, string filename, string worksheetName, string gridId, dsdbm_items_main itemId)
        {
            // No change action and no primary UIID, so the call always takes the ungrouped paste
            // path.
            return ImportWorksheetDataToNewRecords(tier, filename, worksheetName, gridId, itemId, null, string.Empty, false);
        }

        internal virtual ValidationResult ImportWorksheetDataToNewRecords(Itier tier, string filename, string worksheetName, string gridId, dsdbm_items_main itemId, Action<Iprovider, string> changeEventAction, string primaryUiid, bool validateAtLeastOnePrimaryRecord)
        {
            string[,] data;
            try
            {
                data = Reader.GetData(filename, worksheetName);
            }
            catch (Exception exception)
            {
                return ValidationResult.Failure(string.Format(Resources.AnErrorOccuredWhileReadingWorksheet__, worksheetName, Environment.NewLine + Environment.NewLine + exception.Message));
            }

            var provider = tier.CurrentProvider as IPartitionReader;
            var destinationItem = provider.Items[(int)itemId];
            var maxRecords = destinationItem.MaxRecords;
            // Row 0 is the header, so the data row count is one less than the grid height: with
            // MaxRecords 50, a 52-row grid holds 51 records and fails.
            if (maxRecords < data.GetLength(0) - 1)
            {
                return ValidationResult.Failure(string.Format(Resources.TooManyRecordsIn_WorksheetAMaximumOf_RecordsAllowed, worksheetName, maxRecords));
            }

            var columnHelpers = BuildColumnImportHelpers(tier, data, itemId);

            // When a primary column is found, rows are pasted in groups of equal primary value,
            // one PasteData call per group.
            var primaryColumn = GetPrimaryColumn(data, tier.Messenger, primaryUiid);
            if (primaryColumn != -1)
            {
                var primaryColumnHelper = columnHelpers.First(h => h.Uiid == primaryUiid);
                var primaryColumnValues = new List<string>();
                for (int i = 1; i < data.GetLength(0); i++)
                {
                    primaryColumnValues.Add(data[i, primaryColumn]);
                }

                // This check makes sure equal primary values sit in one contiguous run. The loop
                // below depends on that, because it uses the total count of a value as the length
                // of its run.
                var validPrimaryColumn = ValidatePrimaryColumnValues(primaryColumnValues, worksheetName, data[0, primaryColumn], primaryColumnHelper.ComboHelper, validateAtLeastOnePrimaryRecord);
                if (!validPrimaryColumn.Successful)
                {
                    return validPrimaryColumn;
                }
                // Trace for primary values [A, A, B]: i=0 pastes sheet rows 1-2 for A and moves i
                // to 2; i=2 pastes row 3 for B and moves i to 3, ending the loop.
                for (int i = 0; i < primaryColumnValues.Count;)
                {
                    var primaryValue = primaryColumnValues[i];
                    var valueCount = primaryColumnValues.Count(v => v == primaryValue);

                    // Sheet rows are one-based relative to primaryColumnValues, because row 0 is
                    // the header. The message keeps {0} and {1} for PasteData's progress, as the
                    // plain Importing__of_ message below does.
                    if (!tier.Messenger.PasteData(tier.CurrentProvider, columnHelpers, i + 1, valueCount, gridId, string.Format(Resources.Importing_for__of_, primaryValue, "{0}", "{1}"), worksheetName))
                    {
                        // An empty message marks a stop by the paste itself, with nothing more for
                        // the caller to show.
                        return ValidationResult.Failure(string.Empty);
                    }

                    i += valueCount;
                    if (changeEventAction != null)
                    {
                        // The action gets the value of the next group, or an empty string after
                        // the last group; in the [A, A, B] trace it gets "B" and then "".
                        changeEventAction(tier.CurrentProvider, i < primaryColumnValues.Count ? primaryColumnValues[i] : string.Empty);
                    }
                }
            }
            else
            {
                // All data rows, the grid height minus the header, go to a single paste call.
                if (!tier.Messenger.PasteData(tier.CurrentProvider, columnHelpers, data.GetLength(0) - 1, gridId, Resources.Importing__of_, worksheetName))
                {
                    return ValidationResult.Failure(string.Empty);
                }
            }
            return ValidationResult.Success();
        }

        internal virtual ValidationResult ImportWorksheetDataToExistingRecords(
            Itier tier, string filename, string worksheetName,
            dsdbm_items_main itemId, string idUiid, string primaryFieldUiid, string secondaryFieldUiid,
            Dictionary<string, Dictionary<string, int>> idLookupByLabels,
            Func<int, int> setupImportForRecord = null, Action recordImportComplete = null)
        {
            // Both lookups are filled only when the inner overload calls buildLookups, which it
            // does before any getRecord call, so getRecord never sees them null.
            Dictionary<int, int> recordNumberLookupByEntryId = null;
            Dictionary<int, int> idLookupByDataRowResult = null;
            Func<string[,], IdbItem, ValidationResult> buildLookups = (data, destinationItem) =>
            {
                var foundIdLookupByDataRowResult = BuildIdLookupByDataRow(tier, worksheetName, data, primaryFieldUiid,
                    secondaryFieldUiid, idLookupByLabels);
                if (!foundIdLookupByDataRowResult.Successful)
                {
                    return ValidationResult.Failure(foundIdLookupByDataRowResult.ErrorMessage);
                }
                idLookupByDataRowResult = foundIdLookupByDataRowResult.Result;
                recordNumberLookupByEntryId = BuildRecordLookupById(destinationItem, idUiid);
                return ValidationResult.Success();
            };
            // Sheet row index gives the entity id through the label lookup, then the record
            // number. When setupImportForRecord is given, it picks the record number from the id
            // instead of the item lookup.
            Func<int, int> getRecord = rowIndex =>
            {
                var id = idLookupByDataRowResult[rowIndex];
                if (setupImportForRecord != null)
                {
                    return setupImportForRecord(id);
                }
                // An id with no record in the item throws KeyNotFoundException here.
                return recordNumberLookupByEntryId[id];
            };

            // Raw and import item are the same here, and the first two sheet columns are neither
            // matched to fields nor reported as ignored.
            return ImportWorksheetDataToExistingRecords(tier, filename, worksheetName, itemId, itemId, 2, buildLookups,
                getRecord, recordImportComplete);
        }

        internal virtual ValidationResult ImportWorksheetDataToExistingRecords(Itier tier, string filename, string worksheetName, dsdbm_items_main rawItemId, dsdbm_items_main importItemId, int firstDataColumn, Func<string[,], IdbItem, ValidationResult> buildLookups, Func<int, int> getRecord, Action recordImportComplete = null)
        {
            string[,] data;
            try
            {
                data = Reader.GetData(filename, worksheetName);
            }
            catch (Exception exception)
            {
                return ValidationResult.Failure(string.Format(Resources.AnErrorOccuredWhileReadingWorksheet__, worksheetName, Environment.NewLine + Environment.NewLine + exception.Message));
            }

            var provider = tier.CurrentProvider as IPartitionReader;
            var rawItem = provider.Items[(int)rawItemId];
            var maxRecords = rawItem.MaxRecords;
            // The same header-excluded count as for new records, checked against the raw item's
            // capacity.
            if (maxRecords < data.GetLength(0) - 1)
            {
                return ValidationResult.Failure(string.Format(Resources.TooManyRecordsIn_WorksheetAMaximumOf_RecordsAllowed, worksheetName, maxRecords));
            }

            // Lookups run before column helpers are built, so a lookup failure returns before any
            // header is added to the ignored labels.
            var buildLookupResult = buildLookups(data, rawItem);
            if (!buildLookupResult.Successful)
            {
                return buildLookupResult;
            }

            // Rows are pasted one by one into the records chosen by getRecord; a header-only sheet
            // skips the loop and succeeds, and never divides by a zero row count.
            var columnHelpers = BuildColumnImportHelpers(tier, data, importItemId, firstDataColumn);
            var dataRowCount = data.GetLength(0) - 1;
            for (int dataRowIndex = 1; dataRowIndex <= dataRowCount; dataRowIndex++)
            {
                var recordNumber = getRecord(dataRowIndex);
                string message = string.Format(Resources.Importing__of_, worksheetName, dataRowIndex, dataRowCount);
                // Integer percent: row 3 of 8 gives 300 / 8 = 37.
                tier.Messenger.RaiseProcessingProgress(message, (100 * dataRowIndex) / dataRowCount);
                // Helper values exclude the header, so sheet row dataRowIndex is value index
                // dataRowIndex - 1.
                if (!tier.Messenger.PasteDataToRecord(tier.CurrentProvider, recordNumber, dataRowIndex - 1, columnHelpers,
                    worksheetName, false))
                {
                    return ValidationResult.Failure(string.Empty);
                }
                if (recordImportComplete != null)
                {
                    // Runs only after a successful paste; a failed row returns before the
                    // callback, and later rows are not imported.
                    recordImportComplete();
                }
            }
            return ValidationResult.Success();
        }

        internal virtual ValidationResult ImportSingleField(Itier tier, string filename, string worksheetName, dsdbm_items_main itemId)
        {
            string[,] data;
            try
            {
                data = Reader.GetData(filename, worksheetName);
            }
            catch (Exception exception)
            {
                return ValidationResult.Failure(string.Format(Resources.AnErrorOccuredWhileReadingWorksheet__, worksheetName, Environment.NewLine + Environment.NewLine + exception.Message));
            }

            // Helpers keep sheet column order, so the first one below is the leftmost matched
            // column.
            var columnHelpers = BuildColumnImportHelpers(tier, data, itemId);

            // There is no first column if no header matched a field of the item. Only the first
            // matched column decides whether the sheet counts as empty.
            var firstColumn = columnHelpers.FirstOrDefault();

            //Ignore empty cells (and a blank spreadsheet).
            if (firstColumn == null || firstColumn.Values.IsEmpty())
            {
                return ValidationResult.Success();
            }

            // Only the first data row, value index 0, is written, and always into record 1.
            if (!tier.Messenger.PasteDataToRecord(tier.CurrentProvider, 1, 0, columnHelpers, worksheetName, false))
            {
                return ValidationResult.Failure(string.Empty);
            }

            return ValidationResult.Success();
        }

        /// <summary>
        /// Turns each data row into an entity id through a two-level label lookup. Example: a row
        /// with "North" and "Depot 3", where idLookupByLabels["North"]["Depot 3"] is 17, gives
        /// result[row] = 17. Keys are sheet row indexes from 1, the same as dataRowIndex in the
        /// importer.
        /// </summary>
        internal virtual ValidationResult<Dictionary<int, int>> BuildIdLookupByDataRow(Itier tier, string worksheetName, string[,] data,
            string primaryFieldUiid, string secondaryFieldUiid, Dictionary<string, Dictionary<string, int>> idLookupByLabels)
        {
            var result = new Dictionary<int, int>();

            var primaryFieldLabel = tier.Messenger.GetFieldLabel(primaryFieldUiid);
            var secondaryFieldLabel = tier.Messenger.GetFieldLabel(secondaryFieldUiid);

            var primaryColumnIndex = FindColumn(primaryFieldLabel, data);
            var secondaryColumnIndex = FindColumn(secondaryFieldLabel, data);

            // The primary column is checked first, so when both are absent only the primary one is
            // reported.
            if (primaryColumnIndex == -1)
            {
                return ValidationResult<Dictionary<int, int>>.Failure(string.Format(Resources.TheRequiredField_WasNotFoundInThe_Worksheet, primaryFieldLabel, worksheetName));
            }

            if (secondaryColumnIndex == -1)
            {
                return ValidationResult<Dictionary<int, int>>.Failure(string.Format(Resources.TheRequiredField_WasNotFoundInThe_Worksheet, secondaryFieldLabel, worksheetName));
            }

            for (int i = 1; i < data.GetLength(0); i++)
            {
                // Cells are trimmed before lookup, so "North " matches the key "North"; the lookup
                // keys themselves are used as given.
                var primaryValue = data[i, primaryColumnIndex].Trim();
                var secondaryValue = data[i, secondaryColumnIndex].Trim();
                // The first row with an unknown value stops the whole build, and rows after it are
                // not checked.
                if (!idLookupByLabels.ContainsKey(primaryValue))
                {
                    return ValidationResult<Dictionary<int, int>>.Failure(string.Format(Resources._IsAnInvalidValueFor_InThe_Worksheet, primaryValue, primaryFieldLabel, worksheetName));
                }
                if (!idLookupByLabels[primaryValue].ContainsKey(secondaryValue))
                {
                    return ValidationResult<Dictionary<int, int>>.Failure(string.Format(Resources._IsAnInvalidValueFor_InThe_Worksheet, secondaryValue, secondaryFieldLabel, worksheetName));
                }

                result.Add(i, idLookupByLabels[primaryValue][secondaryValue]);
            }

            return ValidationResult<Dictionary<int, int>>.Success(result);
        }

        /// <summary>
        /// Each header from startIndex on is trimmed and looked up among the item's field labels. A
        /// match becomes a helper; a miss is recorded under the item's Description, and is recorded
        /// again on every call with the same sheet.
        /// </summary>
        internal virtual IEnumerable<IColumnImportHelper> BuildColumnImportHelpers(Itier tier, string[,] data, dsdbm_items_main itemId, int startIndex = 0)
        {
            var returnValue = new List<IColumnImportHelper>();
            var uiidDictionary = GetFieldUiidDictionary(tier, itemId);
            var destinationItemDescription = (tier.CurrentProvider as IPartitionReader).Items[(int)itemId].Description;
            for (var i = startIndex; i < data.GetLength(1); i++)
            {
                string uiid;
                if (uiidDictionary.TryGetValue(data[0, i].Trim(), out uiid))
                {
                    returnValue.Add(BuildColumnImportHelper(tier, uiid, i, data));
                }
                else
                {
                    if (!_ignoredColumnLabels.ContainsKey(destinationItemDescription))
                    {
                        _ignoredColumnLabels.Add(destinationItemDescription, new List<string>());
                    }
                    _ignoredColumnLabels[destinationItemDescription].Add(data[0, i].Trim());
                }
            }
            return returnValue;
        }

        /// <summary>
        /// Copies the column's data cells without the header, and passes the combo helper as a
        /// delegate rather than building it here. The header label goes in untrimmed.
        /// </summary>
        internal virtual IColumnImportHelper BuildColumnImportHelper(Itier tier, string uiid, int index, string[,] data)
        {
            var column = new List<string>();
            for (int j = 1; j < data.GetLength(0); j++)
            {
                column.Add(data[j, index]);
            }

            return new ColumnImportHelper(uiid, data[0, index], column, () => tier.Messenger.BuildComboHelper(tier.CurrentProvider, uiid), true);
        }

        /// <summary>
        /// Returns the first column whose trimmed header equals fieldLabel, with an exact,
        /// case-sensitive match; -1 for no match or an empty grid.
        /// </summary>
        protected int FindColumn(string fieldLabel, string[,] data)
        {
            if (data.GetLength(0) > 0)
            {
                for (int iColumn = 0; iColumn < data.GetLength(1); iColumn++)
                {
                    if (data[0, iColumn].Trim() == fieldLabel)
                    {
                        return iColumn;
                    }
                }
            }
            return -1;
        }

        /// <summary>
        /// Returns a dictionary where the keys are the labels and the values are the uiids of the fields in the item
        /// </summary>
        /// <param name="tier">The tier containing the provider</param>
        /// <param name="item">The item to scan</param>
        public virtual Dictionary<string, string> GetFieldUiidDictionary(Itier tier, dsdbm_items_main item)
        {
            var returnValue = new Dictionary<string, string>();
            foreach (IdbField field in (tier.CurrentProvider as IPartitionReader).Items[(int)item].Fields)
            {
                if (field.UIID != "Undefined")
                {
                    var fieldLabel = tier.Messenger.GetFieldLabel(field.UIID);
                    if (returnValue.ContainsKey(fieldLabel))
                    {
                        throw new ArgumentException(string.Format(NotTranslated.ImportableItemDoesntHaveUniqueLabels, field.UIID, fieldLabel));
                    }
                    returnValue.Add(fieldLabel, field.UIID);
                }
            }
            return returnValue;
        }

        /// <summary>
        /// Collects every error from the three checks below before failing, so the user sees all
        /// problems at once; the result starts with a worksheet heading line.
        /// </summary>
        internal virtual ValidationResult ValidatePrimaryColumnValues(IList<string> values, string worksheetName, string primaryColumnHeader, IComboImportHelper comboImportHelper, bool validateAtLeastOnePrimaryRecord)
        {
            var errors = new List<string>();

            var distinctValues = values.Distinct().ToArray();

            SortedSet<string> sortedValues = new SortedSet<string>();

            // The 'exists' check runs once per distinct value and is skipped entirely when no
            // combo helper is available.
            if (comboImportHelper != null)
            {
                foreach (var value in distinctValues)
                {
                    //Validate the value exists.
                    if (!comboImportHelper.ValidateComboValue(1, value).Successful)
                    {
                        errors.Add(string.Format(Resources.The__IsNotValidEnsureItExists, primaryColumnHeader, value));
                    }
                }
            }
            
            // The 'has rows' check applies only to calculated combo items when the caller asks for
            // it. It reports each combo value that appears in no row.
            if(comboImportHelper is CalculatedComboItemsHelper)
            {
                if (validateAtLeastOnePrimaryRecord)
                {
                    var allValues = ((CalculatedComboItemsHelper)comboImportHelper).AllValues();
                    //Validate every value has at least one row in the spreadsheet.
                    var missingValues = allValues.Except(distinctValues);
                    foreach (var value in missingValues)
                    {
                        errors.Add(string.Format(Resources.The__DoesNotHaveAnyRows, primaryColumnHeader, value));
                    }
                }
            }

            //Validate the primary values are sequential.
            var previousValue = values.FirstOrDefault();
            // Fails when a value comes back after a different one: for [A, A, B, A] the last A
            // follows B and is already in the set. The error is added once, then the loop stops;
            // an empty list passes.
            foreach (var value in values)
            {
                if (previousValue != value && sortedValues.Contains(value))
                {
                    errors.Add(string.Format(Resources.ImportFailedNotSortedByPrimaryValues, primaryColumnHeader));
                    break;
                }
                sortedValues.Add(value);
                previousValue = value;
            }

            if (errors.Any())
            {
                errors.Insert(0, string.Format(Resources.ImportFailedWorksheetValidation, worksheetName, Environment.NewLine));
                // Errors are joined with new lines after the heading, so each shows on its own
                // line.
                return ValidationResult.Failure(string.Join(Environment.NewLine, errors));
            }
            return ValidationResult.Success();
        }
    }
}
