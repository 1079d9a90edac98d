/*
 * Maps a DMR matrix grid onto transformer records and carries out block pastes into it. Rows with
 * an index below the count of band UIIDs are band rows: row 0 holds workgroup names, later rows
 * hold enable/disable attributes, and column 0 is unused. The rows after them are zones, where
 * column 0 holds the zone name and every other cell holds the assignment found by matching that
 * zone name and the column's workgroup name. Each cell reads and writes as a string, and
 * assignments use a serialised mapping. A paste saves the covered cells, writes temporary values
 * over the destination, then writes the real data row by row, and it restores the saved block if
 * any cell fails. All reads and writes go through the shared global transformer interface, which
 * the second constructor sets.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Garteno.DataSchema;
using Garteno.Utilities;
using TerminalSupportSoftwareResources.Properties;
using Transformer;
using Types;
using XpaCore;

namespace UI
{
    /// <summary>
    /// The DMR Matrix grid contains two types of rows each representing a different thing. At the top of the grid there are a set of Rows that
    /// available assignments names. Below these rows in the grid the rest of the Rows each represent an alias. Many of the cells in the first block
    /// of rows do not have a corresponding cell below them. Copying a block of text to the grid requires it to behave in a slightly different way
    /// to normal text paste to the grid.
    /// </summary>
    public class DmrMatrixPasteSupport
    {
        /// <summary>
        /// Asks the owning grid to redraw one cell; the column comes before the row.
        /// </summary>
        public delegate void InvalidateGridCell(int column, int row);

        /// <summary>
        /// One UIID per band row: index 0 is the workgroup name field and each later one an
        /// attribute field, and the value shown in column c is read with record number c. Its
        /// length is the index of the first zone row, so every band-or-zone decision in this class
        /// compares against it.
        /// </summary>
        readonly string[] _bandUiids;
        readonly DmrMatrixPasteSupport.InvalidateGridCell _invalidateGridCell;
        /// <summary>
        /// Set only while InsertDataFromPaste runs and cleared in its finally block; while null,
        /// IsPastePending returns false and SetAssignmentToPrePasteValue does nothing.
        /// </summary>
        PasteState _pasteState;

        /// <summary>
        /// Uses whatever transformer the shared global already holds.
        /// </summary>
        public DmrMatrixPasteSupport(string[] bandUiids, InvalidateGridCell invalidateGridCell)
        {
            _bandUiids = bandUiids;
            _invalidateGridCell = invalidateGridCell;
        }

        public DmrMatrixPasteSupport(string[] bandUiids, Itransformer transformer,
            DmrMatrixPasteSupport.InvalidateGridCell invalidateGridCell) : this(bandUiids, invalidateGridCell)
        {
            // Replaces the process-wide transformer, so every instance of this class then reads
            // and writes through it.
            modProjectGlobals.TransformerInterface = transformer;
        }

        /// <summary>
        /// Called when we are about to paste data to the grid. None of the real paste handling will have been done when
        /// this is invoked. It returns True on success, False on failure
        /// </summary>
        public bool InsertDataFromPaste(int rowPosition, int columnPosition, string[,] data)
        {
            try
            {
                // Need to invalidate rows if row position is a zone or aliases (row 1 is workgroup name, so should still be two rows before data)
                int startRowIndex = rowPosition;
                int totalRows = data.GetLength(0);

                // A paste starting between row index 2 and the last band row widens the saved
                // block up to row 1. Example with 5 band UIIDs, 2 rows pasted at row 3: the start
                // becomes 1 and totalRows becomes 2 + (3 - 1) = 4, covering rows 1 to 4. Pastes at
                // rows 0 and 1 keep their own start.
                if (rowPosition > 1 && rowPosition < _bandUiids.Count())
                {
                    startRowIndex = 1;
                    totalRows = totalRows + (rowPosition - startRowIndex);
                }

                int lastRowOnPaste = rowPosition + data.GetLength(0) - 1;
                // If the paste ends above the last attribute row, the saved block is extended down
                // to it. Example with 5 band UIIDs, one row pasted at row 1: the last row is 1, so
                // totalRows becomes 1 + (5 - 1 - 1) = 4, rows 1 to 4. With the step above, a paste
                // touching any attribute row saves the whole attribute block for the pasted
                // columns, and the undo rewrites all of it.
                if (lastRowOnPaste > 0 && lastRowOnPaste < _bandUiids.Count() - 1)
                {
                    totalRows = totalRows + (_bandUiids.Count() - lastRowOnPaste - 1);
                }

                // The state exists before the saves below, so grid callbacks made during the paste
                // can ask IsPastePending. Its top-left is the widened start row, not rowPosition.
                _pasteState = new PasteState(startRowIndex, columnPosition, totalRows, data.GetLength(1));
                // Save data over-written during paste in proper coordinates
                for (int r = 0; r <= totalRows - 1; r++)
                {
                    for (int c = 0; c <= data.GetLength(1) - 1; c++)
                    {
                        // The saved block keeps the pasted width even when its rows were widened.
                        _pasteState.SavedData[r, c] =
                            GetCellSerialisedValue(startRowIndex + r, columnPosition + c);
                    }
                }

                // Set temporary values in the destination so that the real data can be set without clashing with existing values
                for (int r = 0; r <= data.GetLength(0) - 1; r++)
                {
                    int rowIndex = rowPosition + r;
                    for (int c = 0; c <= data.GetLength(1) - 1; c++)
                    {
                        int columnIndex = columnPosition + c;

                        // Assignment cells get a temporary assignment name
                        if (rowIndex > _bandUiids.Count() - 1 && columnIndex > 0)
                        {
                            // Cells below the band rows and right of column 0 keep their
                            // assignment record and only have its name swapped for a temporary
                            // one.
                            SetAssignmentToPrePasteValue(rowIndex, columnIndex);
                            continue;
                        }

                        // Other cells get a placeholder from PrePasteValue. Attributes become
                        // disabled, names become a $$tmp value, and the dead area stays blank. The
                        // result of this write is ignored.
                        var currentString = this.PrePasteValue(rowIndex, columnIndex);
                        // Any value is OK here since it is thrown away
                        SetCellFromSerialisedValue(rowIndex, columnIndex, currentString);
                    }
                }

                // Connect up insert data with update data
                for (int r = 0; r <= data.GetLength(0) - 1; r++)
                {
                    for (int c = 0; c <= data.GetLength(1) - 1; c++)
                    {
                        string value = data[r, c];
                        // Cells are written row by row, left to right, and each success moves
                        // forward the pasted position that IsPastePending reads.
                        if (SetCellFromSerialisedValue(rowPosition + r, columnPosition + c, value))
                        {
                            _pasteState.SetPastedPosition(rowPosition + r, columnPosition + c);
                            continue;
                        }

                        // Undo anything we've done so far
                        for (int rUndo = 0; rUndo <= _pasteState.SavedData.GetLength(0) - 1; rUndo++)
                        {
                            // Rewrites the whole saved block at the saved coordinates, including
                            // widened rows that were never pasted. For an assignment cell, a saved
                            // empty string deletes any record the paste created there. Failures
                            // during this restore are not checked.
                            for (int cUndo = 0; cUndo <= _pasteState.SavedData.GetLength(1) - 1; cUndo++)
                            {
                                string saveValue = _pasteState.SavedData[rUndo, cUndo];
                                SetCellFromSerialisedValue(_pasteState.SavedDataRowPosition + rUndo,
                                    _pasteState.SavedDataColumnPosition + cUndo, saveValue);
                            }
                        }

                        // if a paste attempt has already failed, fail and reset all the data (paste cancelled)
                        return false;
                    }
                }

                // Every cell in data was written.
                return true;
            }
            finally
            {
                // Runs on success, on failure and on an exception, ending the paste state.
                _pasteState = null;
            }
        }

        /// <summary>
        /// When something to the right of the matrix is pasted over, the name of the designated assignments may not be saved properly.
        /// To prevent this a temp name is created and later changed back.
        /// </summary>
        private void SetAssignmentToPrePasteValue(int rowIndex, int columnIndex)
        {
            // Only acts during a paste, because the temporary names come from the paste state.
            if (_pasteState == null)
            {
                return;
            }

            // Applies only to assignment cells: zone rows, excluding column 0.
            if (rowIndex < _bandUiids.Count() || columnIndex == 0)
            {
                return;
            }

            int recordNumber = GetRecordNumberOfPosition(columnIndex, rowIndex);
            // No assignment exists at this zone and workgroup, so there is nothing to rename.
            if (recordNumber == -1)
            {
                return;
            }

            var name = modProjectGlobals.TransformerInterface.GetValueByUIID("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME", recordNumber).ToString();
            // An assignment with no name is left as it is.
            if (string.IsNullOrEmpty(name))
            {
                return;
            }

            // Within one paste, the same original name always maps to the same temporary name.
            var tempName = _pasteState.GetPrePasteAssignmentName(name);
            modProjectGlobals.TransformerInterface.SetValueByUIID("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME", tempName, recordNumber, displayErrorMessage: true, bNormaliseForEntrySetting: false);
            // Runs form validation after the rename; its result is not checked.
            modProjectGlobals.TransformerInterface.FormValidationByFormName("usrctlAssignmentPopup");
        }

        /// <summary>
        /// Returns the string a paste saves and later restores. It is empty for the dead area, the
        /// band field value for other band cells, and the zone name in column 0 of zone rows. Any
        /// other cell gives the serialised mapping of its assignment, or empty when no assignment
        /// matches.
        /// </summary>
        public string GetCellSerialisedValue(int rowIndex, int columnIndex)
        {
            if (rowIndex < _bandUiids.Count())
            {
                if (columnIndex == 0)
                {
                    return string.Empty;
                }

                return modProjectGlobals.TransformerInterface.GetValueByUIID(_bandUiids[rowIndex], columnIndex).ToString();
            }
            else
            {
                if (columnIndex < 1)
                {
                    return this.GetZoneName(rowIndex);
                }
                int recordNumber = GetRecordNumberOfPosition(columnIndex, rowIndex);
                return GetSerializedValue(recordNumber);
            }
        }

        // Whether the cell lies in the saved region and has not been pasted yet
        public bool IsPastePending(int rowIndex, int columnIndex)
        {
            if (_pasteState != null)
            {
                return _pasteState.IsPastePending(rowIndex, columnIndex);
            }

            return false;
        }

        /// <summary>
        /// Deletes assignment records by number and returns the transformer's result;
        /// SetCellFromSerialisedValue uses it to blank a cell.
        /// </summary>
        public bool ClearValues(IEnumerable<int> recordNumbers)
        {
            return modProjectGlobals.TransformerInterface.DeleteRecordsByUIID("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME", "Matrix.Assignment",
                recordNumbers);
        }

        /// <summary>
        /// Writes one cell from its string form and returns whether the write took. Each branch
        /// mirrors GetCellSerialisedValue, so saved strings can be written back. Text that cannot
        /// be used here is reported with a message box before returning false.
        /// </summary>
        private bool SetCellFromSerialisedValue(int rowIndex, int columnIndex, string value)
        {
            int recordNumber = 0;

            // Case Assignment Name
            if (rowIndex < _bandUiids.Count())
            {
                if (IsCellDeadArea(rowIndex, columnIndex))
                {
                    // Empty columns can be ignored
                    if (string.IsNullOrWhiteSpace(value))
                    {
                        return true;
                    }

                    // Allow nothing to be pasted in the deadarea in both cases when the paste is external to the table or no.
                    modProjectGlobals.TransformerInterface.OnMsgBox(Resources.CannotPasteInvalidData, MsgBoxStyle.Exclamation);
                    return false;
                }

                if (rowIndex == 0)
                {
                    // Workgroup names live in the row-0 field, with the column as the record
                    // number.
                    recordNumber = columnIndex;
                    if (modProjectGlobals.TransformerInterface.SetValueByUIID(_bandUiids[0], value, recordNumber,
                        displayErrorMessage: true,
                        bNormaliseForEntrySetting: false))
                    {
                        // Only the written cell is redrawn.
                        _invalidateGridCell?.Invoke(columnIndex, rowIndex);
                        return true;
                    }

                    return false;
                }

                var result = dsdbm_enable_t.DSDBM_DISABLED;
                // Attribute text must be an enum member name; the case-sensitive TryParse also
                // accepts numeric text, and IsDefined then rejects numbers that match no member.
                if (Enum.TryParse(value, out result) && Enum.IsDefined(typeof(dsdbm_enable_t), result))
                {
                    return this.SetAttributeCellValue(columnIndex, rowIndex, result);
                }

                modProjectGlobals.TransformerInterface.OnMsgBox(Resources.CannotPasteInvalidData, MsgBoxStyle.Exclamation);
                return false;
            }

            // Case Zone name
            if (columnIndex < 1)
            {
                // Zone rows map to zone records through GetZoneRecord.
                recordNumber = this.GetZoneRecord(rowIndex);
                if (modProjectGlobals.TransformerInterface.SetValueByUIID("DSDBM_VIRTUAL_MATRIX_ZONE_NAME", value, recordNumber,
                    displayErrorMessage: true, bNormaliseForEntrySetting: false))
                {
                    _invalidateGridCell?.Invoke(columnIndex, rowIndex);
                    return true;
                }

                return false;
            }

            // Case Assignment data grid
            if (string.IsNullOrWhiteSpace(value))
            {
                // A blank assignment cell deletes the matching record if there is one, and
                // succeeds either way.
                int recordNumberOfPosition = this.GetRecordNumberOfPosition(columnIndex, rowIndex);
                if (recordNumberOfPosition != -1)
                {
                    return this.ClearValues(new[] { recordNumberOfPosition });
                }

                return true;
            }

            // Non-blank text needs a record, which is created here if missing; -1 means none could
            // be found or made.
            recordNumber = CreateAssignmentIfNotCreated(columnIndex, rowIndex);
            if (recordNumber == -1)
            {
                return false;
            }

            return SetAssignmentValuesFromSerialisedData(value, recordNumber);
        }

        /// <summary>
        /// Finds the assignment at this zone and workgroup or adds one. A new record is tagged with
        /// both names so that later lookups by GetRecordNumberOfPosition match it. The results of
        /// those two writes are not checked. If the add fails, the caller gets whatever value the
        /// add left, and -1 is read as failure.
        /// </summary>
        public int CreateAssignmentIfNotCreated(int columnIndex, int rowIndex)
        {
            int recordNumber = GetRecordNumberOfPosition(columnIndex, rowIndex);
            if (recordNumber == -1)
            {
                string currentZone = GetZoneName(rowIndex);
                string currentWorkgroup = GetWorkgroupName(columnIndex);
                if (modProjectGlobals.TransformerInterface.AddRecordByUIID("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME", "Matrix.Assignment",
                    ref recordNumber))
                {
                    modProjectGlobals.TransformerInterface.SetValueByUIID("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME", currentWorkgroup, recordNumber, displayErrorMessage: true, bNormaliseForEntrySetting: false);
                    modProjectGlobals.TransformerInterface.SetValueByUIID("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME", currentZone, recordNumber, displayErrorMessage: true, bNormaliseForEntrySetting: false);
                }
            }

            return recordNumber;
        }

        /// <summary>
        /// Throwaway values written before the real data. Attributes become disabled, and row 0 and
        /// column 0 get $$tmp. plus their index, so column 3 of row 0 gives $$tmp.3. The dead area
        /// stays blank, which SetCellFromSerialisedValue accepts without a message.
        /// </summary>
        private string PrePasteValue(int rowIndex, int columnIndex)
        {
            if (this.IsCellAttribute(columnIndex, rowIndex))
            {
                return dsdbm_enable_t.DSDBM_DISABLED.ToString();
            }

            if (this.IsCellDeadArea(rowIndex, columnIndex))
            {
                return string.Empty;
            }

            if (rowIndex == 0)
            {
                return "$$tmp." + columnIndex;
            }

            if (columnIndex == 0)
            {
                return "$$tmp." + rowIndex;
            }

            return string.Empty;
        }

        /// <summary>
        /// The dead area is column 0 of the band rows, the corner left of the workgroup names and
        /// attributes.
        /// </summary>
        private bool IsCellDeadArea(int rowIndex, int columnIndex)
        {
            if (columnIndex == 0)
            {
                return rowIndex < _bandUiids.Count();
            }

            return false;
        }

        /// <summary>
        /// Attribute cells are band rows 1 onward in columns 1 onward; row 0 and column 0 hold
        /// names.
        /// </summary>
        public bool IsCellAttribute(int columnIndex, int rowIndex)
        {
            // Assignment Row Data
            if (columnIndex <= 0 || rowIndex <= 0)
            {
                return false;
            }

            // If in the data grip of attributes
            return rowIndex < _bandUiids.Count();
        }

        /// <summary>
        /// Turns a grid position into an assignment record using the row's zone name and the
        /// column's workgroup name. This only makes sense for zone rows, since GetZoneRecord gives
        /// 0 or less for band rows.
        /// </summary>
        public int GetRecordNumberOfPosition(int columnIndex, int rowIndex)
        {
            string currentZone = GetZoneName(rowIndex);
            string currentWorkgroup = GetWorkgroupName(columnIndex);

            return GetRecordNumberOfPosition(currentWorkgroup, currentZone);
        }

        private int GetRecordNumberOfPosition(string currentWorkgroup, string currentZone)
        {
            // Records must match on both zone and workgroup name; callers treat -1 as no match.
            var transformer = modProjectGlobals.TransformerInterface;

            return
                transformer.GetRecordNumberByMatch(2005,
                    new[]
                    {
                        "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME",
                        "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME"
                    },
                    new object[] { currentZone, currentWorkgroup });
        }

        /// <summary>
        /// Reads the row-0 band field, with the column as the record number.
        /// </summary>
        public string GetWorkgroupName(int columnIndex)
        {
            return modProjectGlobals.TransformerInterface.GetValueByUIID(_bandUiids[0], columnIndex).ToString();
        }

        public string GetZoneName(int rowIndex)
        {
            return modProjectGlobals.TransformerInterface.GetValueByUIID("DSDBM_VIRTUAL_MATRIX_ZONE_NAME", GetZoneRecord(rowIndex)).ToString();
        }

        public int GetZoneRecord(int rowIndex)
        {
            // Example with 4 band UIIDs: row 4 is zone record 1 and row 6 is record 3.
            return rowIndex - _bandUiids.Count() + 1; // Add one to be 1-index based instead of 0-index based
        }

        /// <summary>
        /// Flips an attribute: a stored 1 becomes disabled and any other value becomes enabled. It
        /// logs the field label, the column and Checked or Unchecked, then writes through
        /// SetAttributeCellValue.
        /// </summary>
        public bool ToggleAttributeSetting(int columnIndex, int rowIndex)
        {
            var currentStatus = Convert.ToInt32(modProjectGlobals.TransformerInterface.GetValueByUIID(_bandUiids[rowIndex], columnIndex));
            var setValue = currentStatus == 1 ? dsdbm_enable_t.DSDBM_DISABLED : dsdbm_enable_t.DSDBM_ENABLED;
            var name = ((ITransMessage)modProjectGlobals.TransformerInterface).GetFieldLabel(_bandUiids[rowIndex]);
            UserLog.LogSetValue(name, columnIndex, setValue == dsdbm_enable_t.DSDBM_ENABLED ? "Checked" : "Unchecked");
            return SetAttributeCellValue(columnIndex, rowIndex, setValue);
        }

        /// <summary>
        /// Writes with normalisation and the side-effect check. On success it redraws rows 1 to the
        /// last band row of the column, not only the edited cell, so the whole attribute block of
        /// that workgroup repaints.
        /// </summary>
        private bool SetAttributeCellValue(int columnIndex, int rowIndex, dsdbm_enable_t value)
        {
            string uiid = _bandUiids[rowIndex];
            if (modProjectGlobals.TransformerInterface.SetValueByUIID(uiid, value, columnIndex, displayErrorMessage: true,
                bNormaliseForEntrySetting: true, checkForSideEffect: true))
            {
                for (int i = 1; i <= _bandUiids.Count() - 1; i++)
                {
                    _invalidateGridCell.Invoke(columnIndex, i);
                }

                return true;
            }

            return false;
        }

        /// <summary>
        /// Builds a typed mapping from an assignment record, or returns null for -1. Name, type and
        /// the replace flag are common to all types, and the type then selects its own fields.
        /// Individual and group both read prefix, ident and MPT1343 number, and group adds the RCGA
        /// flag. Both conventional types read zone and channel-or-group, and network reads the
        /// cross-mapping network, workgroup and zone.
        /// </summary>
        public MatrixAssignmentMapping GetAssignmentMappings(int recordNumber)
        {
            if (recordNumber == -1)
            {
                return null;
            }

            var name = Convert.ToString(modProjectGlobals.TransformerInterface.GetValueByUIID("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME",
                recordNumber));
            var type = (uimpdm_matrixElementType_t)modProjectGlobals.TransformerInterface.GetValueByUIID("DSDBM_MATRIX_ELEMENT_TYPE",
                recordNumber);
            // Only a stored 1 counts as set.
            var replaceWorkgroupName =
                Convert.ToInt32(modProjectGlobals.TransformerInterface.GetValueByUIID(
                    "DSDBM_MATRIX_ELEMENT_REPLACE_WORKGROUP_NAME", recordNumber)) == 1;

            MatrixAssignmentMapping result = null;
            switch (type)
            {
                case uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_INDIVIDUAL:
                    int mpt1343Number =
                       Convert.ToInt32(
                            modProjectGlobals.TransformerInterface.GetValueByUIID("DSDBM_VIRTUAL_MATRIX_MPT1343_NUMBER", recordNumber));
                    int prefix =
                        Convert.ToInt32(modProjectGlobals.TransformerInterface.GetValueByUIID("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_PREFIX",
                            recordNumber));
                    int ident =
                        Convert.ToInt32(modProjectGlobals.TransformerInterface.GetValueByUIID("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_IDENT",
                            recordNumber));
                    result = new IndividualMatrixAssignmentMapping(name, replaceWorkgroupName, prefix, ident,
                        mpt1343Number);
                    break;
                case uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_DIAL_STRING:
                    {
                        string dialString =
                            Convert.ToString(modProjectGlobals.TransformerInterface.GetValueByUIID(
                                "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_DIAL_STRING", recordNumber));
                        result = new DialStringMatrixAssignmentMapping(name, replaceWorkgroupName, dialString);
                        break;
                    }
                case uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_NETWORK:
                    int network =
                        Convert.ToInt32(
                            modProjectGlobals.TransformerInterface.GetValueByUIID(
                                "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_NETWORK",
                                recordNumber));
                    var workgroupName =
                        Convert.ToString(
                            modProjectGlobals.TransformerInterface.GetValueByUIID(
                                "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_WORKGROUP",
                                recordNumber));
                    var zone =
                        Convert.ToString(modProjectGlobals.TransformerInterface.GetValueByUIID(
                            "DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_ZONE",
                            recordNumber));
                    result = new NetworkMatrixAssignmentMapping(name, replaceWorkgroupName, network, workgroupName, zone);
                    break;
                case uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_CONVENTIONAL_CHANNEL:
                    {
                        int zoneRecord =
                            Convert.ToInt32(modProjectGlobals.TransformerInterface.GetValueByUIID("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_ZONE",
                                recordNumber));
                        int group =
                            Convert.ToInt32(modProjectGlobals.TransformerInterface.GetValueByUIID("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_CHANNEL_OR_GROUP", recordNumber));
                        result = new ConventionalChannelMatrixAssignmentMapping(name, replaceWorkgroupName, zoneRecord,
                            group);
                        break;
                    }
                case uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_GROUP:
                    {
                        int prefixGroup =
                            Convert.ToInt32(
                                modProjectGlobals.TransformerInterface.GetValueByUIID("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_PREFIX",
                                    recordNumber));
                        int identGroup =
                            Convert.ToInt32(
                                modProjectGlobals.TransformerInterface.GetValueByUIID("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_IDENT",
                                    recordNumber));
                        int mpt1343NumberGroup =
                            Convert.ToInt32(
                                modProjectGlobals.TransformerInterface.GetValueByUIID("DSDBM_VIRTUAL_MATRIX_MPT1343_NUMBER",
                                    recordNumber));
                        // True only when the stored value equals DSDBM_ENABLED.
                        var rcgaGroup = (dsdbm_enable_t)modProjectGlobals.TransformerInterface.GetValueByUIID("DSDBM_MATRIX_ELEMENT_RCGA", recordNumber) ==
                                        dsdbm_enable_t.DSDBM_ENABLED;
                        result = new GroupMatrixAssignmentMapping(name, replaceWorkgroupName, prefixGroup, identGroup,
                            mpt1343NumberGroup, rcgaGroup);
                        break;
                    }
                case uimpdm_matrixElementType_t.UIMPDM_MATRIX_ELEMENT_CONVENTIONAL_GROUP:
                    {
                        int zoneRecordConventional =
                            Convert.ToInt32(modProjectGlobals.TransformerInterface.GetValueByUIID("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_ZONE",
                                recordNumber));
                        int groupConventional =
                            Convert.ToInt32(modProjectGlobals.TransformerInterface.GetValueByUIID("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_CHANNEL_OR_GROUP", recordNumber));
                        result = new ConventionalGroupMatrixAssignmentMapping(name, replaceWorkgroupName,
                            zoneRecordConventional, groupConventional);
                        break;
                    }
                default:
                    // An unknown type throws instead of returning null, so the exception passes up
                    // through GetSerializedValue, GetCellSerialisedValue and the save step of a
                    // paste.
                    throw new InvalidOperationException("Assignment Type not recognized.");
            }

            return result;
        }

        /// <summary>
        /// Produces the string that SetAssignmentValuesFromSerialisedData deserialises back. It is
        /// empty when there is no record, and a paste treats empty as clearing the cell.
        /// </summary>
        public string GetSerializedValue(int recordNumber)
        {
            var mapping = GetAssignmentMappings(recordNumber);
            if (mapping == null)
            {
                return string.Empty;
            }

            return mapping.Serialise();
        }

        /// <summary>
        /// Same lookup as GetSerializedValue, but returns the brief description, or empty for -1.
        /// </summary>
        public string GetAssignmentDescription(int recordNumber)
        {
            var mapping = GetAssignmentMappings(recordNumber);
            if (mapping == null)
            {
                return string.Empty;
            }

            return mapping.GetBriefDescription();
        }

        /// <summary>
        /// Passes the deserialised mapping on; a null result is reported by
        /// SetAssignmentValuesFromMapping.
        /// </summary>
        public bool SetAssignmentValuesFromSerialisedData(string serialisedData, int recordNumber)
        {
            var mapping = MatrixAssignmentMapping.Deserialise(serialisedData);
            return this.SetAssignmentValuesFromMapping(mapping, recordNumber);
        }

        /// <summary>
        /// Writes every field of the mapping, whatever its type, in the order listed. It stops at
        /// the first rejected write and leaves earlier writes in place. It then stores the record
        /// number in the current workgroup matrix assignment field of record 1 and returns the
        /// result of form validation.
        /// </summary>
        public bool SetAssignmentValuesFromMapping(MatrixAssignmentMapping assignmentMapping, int recordNumber)
        {
            if (assignmentMapping == null)
            {
                modProjectGlobals.TransformerInterface.OnMsgBox(Resources.CannotPasteInvalidData, MsgBoxStyle.Exclamation);
                return false;
            }

            // The flag is stored as the integer value of the enum.
            dsdbm_enable_t replaceWorkgroupName = assignmentMapping.ReplaceWorkgroupName
                ? dsdbm_enable_t.DSDBM_ENABLED
                : dsdbm_enable_t.DSDBM_DISABLED;

            Pair<string, object>[] uimpdmPairs =
            {
                        new Pair<string, object>("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME", assignmentMapping.Name),
                        new Pair<string, object>("DSDBM_MATRIX_ELEMENT_REPLACE_WORKGROUP_NAME",
                            Convert.ToInt32(replaceWorkgroupName)),
                        new Pair<string, object>("DSDBM_MATRIX_ELEMENT_TYPE", assignmentMapping.AssignmentType),
                        new Pair<string, object>("DSDBM_VIRTUAL_MATRIX_MPT1343_NUMBER", assignmentMapping.Num),
                        new Pair<string, object>("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_PREFIX",
                            assignmentMapping.Prefix),
                        new Pair<string, object>("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_IDENT",
                            assignmentMapping.Ident),
                        new Pair<string, object>("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_DIAL_STRING",
                            assignmentMapping.DialString),
                        new Pair<string, object>("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_ZONE",
                            assignmentMapping.ConventionalZone),
                        new Pair<string, object>("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_CHANNEL_OR_GROUP",
                            assignmentMapping.ConventionalChannelOrGroup),
                        new Pair<string, object>("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_NETWORK",
                            assignmentMapping.Network),
                        new Pair<string, object>("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_ZONE",
                            assignmentMapping.MatrixZoneName),
                        new Pair<string, object>("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_WORKGROUP",
                            assignmentMapping.MatrixWorkgroupName),
                        new Pair<string, object>("DSDBM_MATRIX_ELEMENT_RCGA",
                            assignmentMapping.RadioControlledGroupAffliation),
                    };

            foreach (var uimpdm in uimpdmPairs)
            {
                if (!this.SetAssignmentValue(uimpdm.First, recordNumber, uimpdm.Second))
                {
                    return false;
                }
            }

            // The result of this write is not checked.
            modProjectGlobals.TransformerInterface.SetValueByUIID("DSDBM_DMR_CURRENT_WORKGROUP_MATRIX_ASSIGNMENT", recordNumber, 1, displayErrorMessage: true, bNormaliseForEntrySetting: false);
            return modProjectGlobals.TransformerInterface.FormValidationByFormName("usrctlAssignmentPopup");
        }

        /// <summary>
        /// Returns the transformer's result for a single field write with normalisation and the
        /// side-effect check.
        /// </summary>
        public bool SetAssignmentValue(string uiid, int recordNumber, object value)
        {
            if (modProjectGlobals.TransformerInterface.SetValueByUIID(uiid, value, recordNumber,
                displayErrorMessage: true, bNormaliseForEntrySetting: true, checkForSideEffect: true) == false)
            {
                return false;
            }

            return true;
        }

        /// <summary>
        /// This class assists with identifying cell positions that do not contain values that have been pasted because the paste operation moved the data from
        /// the destination. This allows the grid to invalidate the previous cell values that once existed in the destination,
        /// The paste itself is achieved by reading values from the saved data. In the situation where pasted data is destined to overlap, values are lost 
        /// because of sequential updates, this class also identifies the overlapping cells so that the paste operation does not complete. If the operation
        /// does complete source precedence becomes undefined.
        /// </summary>
        class PasteState
        {
            /// <summary>
            /// Top-left of the saved block in grid coordinates, used by the range check and by the
            /// undo.
            /// </summary>
            private int _savedDataRowPosition;
            private int _savedDataColumnPosition;
            private string[,] _savedData;
            /// <summary>
            /// Last cell written successfully; it starts at the saved top-left while _hasPasted is
            /// false.
            /// </summary>
            private int _pastedRowIndex;
            private int _pastedColumnIndex;
            private bool _hasPasted;

            public string[,] SavedData
            {
                get { return _savedData; }
            }

            /// <summary>
            /// Maps each original assignment name to its temporary name, one entry per distinct
            /// name, and lives only as long as this paste.
            /// </summary>
            private Dictionary<string, string> _assignmentNameDictionary = new Dictionary<string, string>();

            /// <summary>
            /// numberOfRows and numberOfColumns size the saved block, which the caller fills in
            /// place through SavedData.
            /// </summary>
            public PasteState(int rowPosition, int columnPosition, int numberOfRows, int numberOfColumns)
            {
                _savedDataRowPosition = rowPosition;
                _savedDataColumnPosition = columnPosition;
                _pastedRowIndex = rowPosition;
                _pastedColumnIndex = columnPosition;
                _hasPasted = false;
                _savedData = new string[numberOfRows, numberOfColumns];
            }

            public int SavedDataRowPosition
            {
                get { return _savedDataRowPosition; }
            }

            public int SavedDataColumnPosition
            {
                get { return _savedDataColumnPosition; }
            }

            /// <summary>
            /// Called after each successful write; because writes go row by row, this position only
            /// moves forward.
            /// </summary>
            public void SetPastedPosition(int rowIndex, int columnIndex)
            {
                _pastedRowIndex = rowIndex;
                _pastedColumnIndex = columnIndex;
                _hasPasted = true;
            }

            /// <summary>
            /// We check if it is out of range, not pasted, or valid and pasted.
            /// </summary>
            public bool IsPastePending(int rowIndex, int columnIndex)
            {
                // Example with a block saved at row 1, column 2, 4 rows by 2 columns, after
                // pasting (3,2). (3,2) is done, while (3,3) and (4,2) are pending. (2,3) is done
                // because its row is above the pasted row, and (5,2) is out of range past row 1 +
                // 3. Before any write, every cell of the block is pending.
                if (rowIndex < _pastedRowIndex || rowIndex > _savedDataRowPosition + _savedData.GetUpperBound(0) ||
                    columnIndex < _savedDataColumnPosition || columnIndex > _savedDataColumnPosition + _savedData.GetUpperBound(1))
                {
                    return false;
                }

                if (_hasPasted && rowIndex == _pastedRowIndex && columnIndex <= _pastedColumnIndex)
                {
                    return false;
                }

                return true;
            }

            public string GetPrePasteAssignmentName(string name)
            {
                if (_assignmentNameDictionary.ContainsKey(name))
                {
                    return _assignmentNameDictionary[name];
                }

                // Temporary names count up per new name: the first is $tmp.A0 and the next
                // distinct name gets $tmp.A1.
                var tempName = "$tmp.A" + _assignmentNameDictionary.Count;
                _assignmentNameDictionary.Add(name, tempName);
                return tempName;
            }
        }
    }
}
