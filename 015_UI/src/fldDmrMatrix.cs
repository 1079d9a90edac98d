/*
 * Edits a zone-by-workgroup assignment matrix in a virtual-mode DataGridView. Column 0 holds zone
 * names, row 0 holds workgroup names, rows 1 to 3 hold per-workgroup switches, and the remaining
 * cells are assignments. All data lives in transformer records reached through
 * modProjectGlobals.TransformerInterface and DmrMatrixPasteSupport: handlers write records first,
 * then add, remove or redraw grid cells, and displayed values are pulled back through
 * CellValueNeeded and GetCellValue. Double-click, Enter, Space and the Edit menu lead to EditCell;
 * clipboard and drag-drop share tab-separated text through SerialiseSelectedCells and
 * PerformPaste; find runs through GridFindHelper with CellsContainingTextQuery. The last
 * right-click is shared state between the mouse-down, menu-opening and menu-click handlers.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Garteno.DataSchema;
using XpaCore;

namespace UI {
	public partial class fldDmrMatrix : fldBaseField {

		/// <summary>
		/// Names the four frozen band rows in grid order, with the array index equal to the grid
		/// row, so row 0 shows workgroup names and rows 1 to 3 hold switches read through
		/// CreateNewColumn. Its length (4) sets where zone rows begin, and many checks below use
		/// BandUiids.Count() - 1 = 3 as the last band row.
		/// </summary>
		public static string[] BandUiids = {
			"DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME",
			"DSDBM_WORKGROUP_BROADCAST",
			"DSDBM_WORKGROUP_RECEIVE_ONLY",
			"DSDBM_WORKGROUP_HIDDEN"
		};
		/// <summary>
		/// Limits on zones and workgroups, counted without the frozen band rows and header column
		/// (see ValidateAddRow and ValidateAddColumn).
		/// </summary>
		public const Int32 MaxRows = 1000;
		public const Int32 MaxColumns = 1000;

		/// <summary>
		/// Reads and writes matrix cell data; the callback it is given redraws one cell, taking
		/// column then row as InvalidateCell does.
		/// </summary>
		private DmrMatrixPasteSupport _dmrPasteSupport;

		/// <summary>
		/// Which name is being edited in place; set by StartEditingCell and read by
		/// _dataGridView_CellValidating to pick the UIID and record.
		/// </summary>
		private Types.MatrixDimension _currentEditingDimension = default;
		private GridFindHelper _findHelper = default;

		/// <summary>
		/// While the assignment popup is open, X holds the row and Y the column of the cell whose
		/// text is held fixed, and _editingCellValue holds that text; _dataGridView_CellValueNeeded
		/// compares in the same X=row, Y=column order. The default (0,0) is the top-left corner
		/// cell, whose value is null anyway, so it shows blank either way.
		/// </summary>
		private Point _editingCellCoordinate = default;
		private String _editingCellValue = String.Empty;
		/// <summary>
		/// Last right mouse-down on the grid; the context menu opens only while this is set, and
		/// each menu item handler clears it after use.
		/// </summary>
		private DataGridViewCellMouseEventArgs _rightMouseDownEventArgs = null;

		/// <summary>
		/// Builds the designer layout, replaces the designer's literal texts with resource strings,
		/// then fills the grid before creating the paste and find helpers.
		/// </summary>
		public fldDmrMatrix() {
			this.InitializeComponent();
			this._resizeButton.Text = TerminalSupportSoftwareResources.Properties.Resources.Resize;
			this._findButton.Text = TerminalSupportSoftwareResources.Properties.Resources.Find;

			this._editToolStripMenuItem.Text = TerminalSupportSoftwareResources.Properties.Resources.Edit;
			this._deleteToolStripMenuItem.Text = TerminalSupportSoftwareResources.Properties.Resources.Delete;
			this._cutToolStripMenuItem.Text = TerminalSupportSoftwareResources.Properties.Resources.Cut;
			this._copyToolStripMenuItem.Text = TerminalSupportSoftwareResources.Properties.Resources.Copy;
			this._pasteToolStripMenuItem.Text = TerminalSupportSoftwareResources.Properties.Resources.Paste;
			this._insertColumnBeforeToolStripMenuItem.Text = TerminalSupportSoftwareResources.Properties.Resources.InsertColumnBefore;
			this._insertColumnAfterToolStripMenuItem.Text = TerminalSupportSoftwareResources.Properties.Resources.InsertColumnAfter;
			this._insertRowAfterToolStripMenuItem.Text = TerminalSupportSoftwareResources.Properties.Resources.InsertRowAfter;
			this._insertRowBeforeToolStripMenuItem.Text = TerminalSupportSoftwareResources.Properties.Resources.InsertRowBefore;
			this._deleteColumnsToolStripMenuItem.Text = TerminalSupportSoftwareResources.Properties.Resources.DeleteSelectedColumns;
			this._deleteRowsToolStripMenuItem.Text = TerminalSupportSoftwareResources.Properties.Resources.DeleteSelectedRows;



			// Attaching the strip makes right-clicks open it, gated by
			// _gridContextMenuStrip_Opening; AllowDrop lets _dataGridView_DragDrop receive drops.
			this._dataGridView.ContextMenuStrip = this._gridContextMenuStrip;
			this._dataGridView.AllowDrop = true;

			InitialiseGridDisplay();
			this._dmrPasteSupport = new DmrMatrixPasteSupport(fldDmrMatrix.BandUiids, (column, row) => this._dataGridView.InvalidateCell(column, row));
			this._findHelper = new GridFindHelper(this._dataGridView, this.CellsContainingTextQuery);
		}

		/// <summary>
		/// Rebuilds the grid shape from record counts: one frozen header column, four frozen band
		/// rows, then one column per workgroup record and one row per zone record. Without a
		/// transformer interface, only the headers are built. Rows and columns carry no data;
		/// values arrive through CellValueNeeded. For example, 3 workgroups and 5 zones give 4
		/// columns and 9 rows.
		/// </summary>
		public void InitialiseGridDisplay() {
			this._dataGridView.Rows.Clear();
			this._dataGridView.Columns.Clear();

			AddFrozenColumn();
			InitialiseBands();

			if (modProjectGlobals.TransformerInterface is null)
				return;

			var workgroupCount = modProjectGlobals.TransformerInterface.GetRecordCountByUIID("DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME");
			for (var i = 1; i <= workgroupCount; i++) {
				_ = this._dataGridView.Columns.Add(this.CreateNewColumn());
			}
			var zoneCount = modProjectGlobals.TransformerInterface.GetRecordCountByUIID("DSDBM_VIRTUAL_MATRIX_ZONE_NAME");
			for (var i = 1; i <= zoneCount; i++) {
				_ = this._dataGridView.Rows.Add();
			}
		}

		/// <summary>
		/// Returns a new light-gray style on every read; used by the frozen header column and the
		/// band rows.
		/// </summary>
		private DataGridViewCellStyle FrozenCellStyle {
			get {
				var cellStyle = new DataGridViewCellStyle();
				cellStyle.BackColor = Color.LightGray;
				return cellStyle;
			}
		}

		/// <summary>
		/// Edits only on a plain double-click on a cell already in the selection; Ctrl or Shift
		/// clicks are left to change the selection, and negative indices mean a header was clicked.
		/// </summary>
		private void DataGridView_CellDoubleClick(object sender, DataGridViewCellEventArgs e) {

			// Bail if some control keys are pressed... 
			var modifierKeys = Control.ModifierKeys;
			if ((modifierKeys & Keys.Control) == Keys.Control || (modifierKeys & Keys.Shift) == Keys.Shift)
				return;

			if (e.RowIndex < 0 || e.ColumnIndex < 0)
				return;

			var doubleClickedCell = this._dataGridView.Rows[e.RowIndex].Cells[e.ColumnIndex];
			if (!this._dataGridView.SelectedCells.Contains(doubleClickedCell))
				return;

			this.EditCell();
		}

		/// <summary>
		/// Edits one assignment in the popup form and, for a multi-cell selection, copies the
		/// result to every other selected cell. Nothing happens when the selection is empty or
		/// touches a header or band cell, and nothing more when CreateAssignmentIfNotCreated
		/// returns -1.
		/// </summary>
		private void OpenEditCellForm() {

			if (this.CurrentSelectionContainsHeaderCells())
				return;

			if (_dataGridView.SelectedCells.Count > 0) {

				// Pending transformer changes are committed before an assignment record may be
				// created for the cell.
				modProjectGlobals.TransformerInterface.Commit("");

				// Creates New Assignment Record and sets record number:
				var recordNumber = 0;

				var currentlySelectedCell = this._dataGridView.SelectedCells[0];
				recordNumber = this._dmrPasteSupport.CreateAssignmentIfNotCreated(currentlySelectedCell.ColumnIndex, currentlySelectedCell.RowIndex);

				if (recordNumber != -1) {

					// Store the value that is being edited for the selected cell(since the data in the table is not changed while editing)
					// Required to display Edit values with an empty string when multiple cells are selected for Edit, but retaining the cell value
					this._editingCellValue = currentlySelectedCell.Value.ToString();
					this._editingCellCoordinate = new Point(currentlySelectedCell.RowIndex, currentlySelectedCell.ColumnIndex);

					string workgroupName = null;
					string zoneName = null;

					// Remember the existing values to restore after a successful edit...
					if (this._dataGridView.SelectedCells.Count > 1) {
						// With several cells selected, the popup shows the MultipleSelect text in
						// place of the first cell's workgroup and zone, so the real names are
						// saved here and written back on OK.
						workgroupName = modProjectGlobals.TransformerInterface.GetValueByUIID("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME", recordNumber).ToString();
						zoneName = modProjectGlobals.TransformerInterface.GetValueByUIID("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME", recordNumber).ToString();

						// Set our masked values for workgroup and zone name...
						modProjectGlobals.TransformerInterface.SetValueByUIID("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME", "(" + TerminalSupportSoftwareResources.Properties.Resources.MultipleSelect + ")", recordNumber, true, false, false);
						modProjectGlobals.TransformerInterface.SetValueByUIID("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME", "(" + TerminalSupportSoftwareResources.Properties.Resources.MultipleSelect + ")", recordNumber, true, false, false);
					}

					// Sets the current-assignment value to this record number before the popup
					// opens on the same record.
					modProjectGlobals.TransformerInterface.SetValueByUIID("DSDBM_DMR_CURRENT_WORKGROUP_MATRIX_ASSIGNMENT", recordNumber, 1, true, false, true);

					// Now open the edit form...

					var result = DialogResult.None;

					using (var editMatrixElementForm = new frmSubForm()) {
						editMatrixElementForm.Text = TerminalSupportSoftwareResources.Properties.Resources.Assignment;
						editMatrixElementForm.Tag = "usrctlAssignmentPopup";
						editMatrixElementForm.ShowDeleteButton = true;
						result = editMatrixElementForm.OpenSubForm(recordNumber, "DSDBM_MATRIX_ELEMENT_TYPE");
					}

					UserLog.LogInfo("Edit result was {0} for cell: {1},{2}", result.ToString(), currentlySelectedCell.ColumnIndex, currentlySelectedCell.RowIndex);

					// No is handled as a delete of all selected cells; OK restores the saved
					// names, spreads the edit and runs form validation; any other result skips
					// both branches.
					switch (result) {
						case DialogResult.No:
							this.Delete();
							break;
						case DialogResult.OK:
							if (!string.IsNullOrEmpty(workgroupName) && !string.IsNullOrEmpty(zoneName)) {
								// Un-mask:
								modProjectGlobals.TransformerInterface.SetValueByUIID("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME", workgroupName, recordNumber, true, false, false);
								modProjectGlobals.TransformerInterface.SetValueByUIID("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME", zoneName, recordNumber, true, false, false);
							}

							if (this._dataGridView.SelectedCells.Count > 1) {
								// Copy the existing cell content to all selected cells:
								// Perform the copy...
								var serializedCell = this._dmrPasteSupport.GetCellSerialisedValue(currentlySelectedCell.RowIndex, currentlySelectedCell.ColumnIndex);

								foreach (DataGridViewCell selectedCell in this._dataGridView.SelectedCells) {
									if (!object.ReferenceEquals(selectedCell, currentlySelectedCell)) {
										UserLog.LogInfo("Copying data to cell: {0},{1}", selectedCell.ColumnIndex, selectedCell.RowIndex);

										this._dmrPasteSupport.InsertDataFromPaste(selectedCell.RowIndex, selectedCell.ColumnIndex, new string[,] { { serializedCell } });
									}
								}

							}
							_ = modProjectGlobals.TransformerInterface.FormValidationByFormName("usrctlAssignmentPopup", string.Empty, true, false);
							break;
					}

					// Clears the held-text state so CellValueNeeded shows live data again, then
					// Refresh redraws every cell.
					this._editingCellCoordinate = default;
					this._editingCellValue = String.Empty;
					this._dataGridView.Refresh();
				}
			}
		}

		/// <summary>
		/// Column 0 is gray and frozen, and shows zone names in zone rows; it uses the same column
		/// type as workgroup columns.
		/// </summary>
		private void AddFrozenColumn() {
			var newColumn = this.CreateNewColumn();
			newColumn.DefaultCellStyle = this.FrozenCellStyle;
			newColumn.Frozen = true;
			_ = this._dataGridView.Columns.Add(newColumn);
		}

		/// <summary>
		/// Adds one frozen row per BandUiids entry, so after InitialiseGridDisplay the bands occupy
		/// rows 0 to 3.
		/// </summary>
		private void InitialiseBands() {
			for (var i = 1; i <= fldDmrMatrix.BandUiids.Count(); i++) {
				AddFrozenRow();
			}
		}

		private void AddFrozenRow() {
			var bandPosition = this._dataGridView.Rows.Add();
			var band = this._dataGridView.Rows[bandPosition];
			band.DefaultCellStyle = this.FrozenCellStyle;
			band.Frozen = true;
		}

		private DataGridViewColumn CreateNewColumn() {
			// The lambda reads the band UIID at the given row for the record equal to the column
			// index and treats DSDBM_ENABLED as checked; the row must lie within 0 to 3 to index
			// BandUiids. FillWeight 50 is half the default weight of 100.
			var newColumn = new MixedGridCheckBoxColumn((row, column) => (dsdbm_enable_t)modProjectGlobals.TransformerInterface.GetValueByUIID(BandUiids[row], column) == dsdbm_enable_t.DSDBM_ENABLED);
			newColumn.FillWeight = 50;
			return newColumn;
		}

		/// <summary>
		/// Appends after the last column; the record number used is the current column count, e.g.
		/// 4 columns (header plus 3 workgroups) inserts workgroup record 4.
		/// </summary>
		public Boolean AddColumn() {
			return this.InsertColumn(this._dataGridView.Columns.Count);
		}

		/// <summary>
		/// Workgroup records map to column indices, so position is also the new record number. The
		/// transformer record is inserted first, and the grid column is added only when that
		/// succeeds. Position 0 (before the header column) inserts nothing but still returns true.
		/// </summary>
		public Boolean InsertColumn(Int32 position) {
			UserLog.LogInfo("Inserting column at position '{0}'.", position);
			if (!this.ValidateAddColumn()) {
				return false;
			} else if (position > 0) {
				// We don't insert a "column" for RWN header, the data is updated and the grid refresh
				var recordNumber = position;
				if (!modProjectGlobals.TransformerInterface.InsertRecordByUIID("DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME", recordNumber, "Matrix.Workgroup"))
					return false;

				this._dataGridView.Columns.Insert(position, this.CreateNewColumn());
				return true;
			}
			return true;
		}

		/// <summary>
		/// Appends after the last row; InsertRow turns the row count into a zone record through
		/// GetZoneRecord.
		/// </summary>
		public Boolean AddRow() {
			return this.InsertRow(this._dataGridView.Rows.Count);
		}

		/// <summary>
		/// Inserts a row at the specified position
		/// </summary>
		/// <param name="position">row position</param>
		/// <returns>false if the row could not be added, otherwise true.</returns>
		public bool InsertRow(Int32 position) {

			UserLog.LogInfo("Inserting row at position '{0}'.", position);
			if (!this.ValidateAddRow()) {
				return false;
			} else if (position > BandUiids.Count() - 1) {

				// We don't insert a "row" for the band headings, the data is updated and grid refreshed
				if (!modProjectGlobals.TransformerInterface.InsertRecordByUIID("DSDBM_VIRTUAL_MATRIX_ZONE_NAME", this._dmrPasteSupport.GetZoneRecord(position), "Matrix.Zone"))
					return false;
				// Positions 0 to 3 are band rows and insert nothing; e.g. Insert Row After on row
				// 3 passes position 4, the first zone slot. The grid row is added only after the
				// record insert succeeds.
				this._dataGridView.Rows.Insert(position, 1);
			}
			return true;
		}

		/// <summary>
		/// Refuses once the zone count (rows minus the four bands) has reached MaxRows, showing the
		/// limit in a message box; e.g. 1004 rows means 1000 zones and fails.
		/// </summary>
		public Boolean ValidateAddRow() {
			if ((this._dataGridView.RowCount - BandUiids.Count()) >= MaxRows) {
				modProjectGlobals.TransformerInterface.OnMsgBox(string.Format(TerminalSupportSoftwareResources.Properties.Resources.NoZonesCanBeAddedAlreadyAtMaximumOf_Tk0_, MaxRows), MsgBoxStyle.Exclamation);
				return false;
			}
			return true;
		}

		/// <summary>
		/// Same rule for workgroups, counted as columns minus the header; e.g. 1001 columns means
		/// 1000 workgroups and fails.
		/// </summary>
		public Boolean ValidateAddColumn() {
			if ((this._dataGridView.ColumnCount - 1) >= MaxColumns) {
				modProjectGlobals.TransformerInterface.OnMsgBox(string.Format(TerminalSupportSoftwareResources.Properties.Resources.NoWorkgroupsCanBeAddedAlreadyAtMaximumOf_Tk0_, MaxColumns), MsgBoxStyle.Exclamation);
				return false;
			}
			return true;
		}

		/// <summary>
		/// True while more than one zone row exists; DeleteRows checks it before each row, so at
		/// least one zone stays.
		/// </summary>
		public Boolean ValidateDeleteRow() {
			return this._dataGridView.RowCount - BandUiids.Count() > 1;
		}
		/// <summary>
		/// True while more than one workgroup column exists; DeleteColumns checks it before each
		/// column.
		/// </summary>
		public Boolean ValidateDeleteColumn() {
			return this._dataGridView.ColumnCount - 1 > 1;
		}

		/// <summary>
		/// Appends workgroups one at a time after the current record count and stops at the first
		/// failed insert, so the grid gains only columns whose records were created.
		/// </summary>
		private void AddColumns(Int32 count) {
			for (var i = 0; i <= count - 1; i++) {
				if (!modProjectGlobals.TransformerInterface.InsertRecordByUIID("DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME", modProjectGlobals.TransformerInterface.GetRecordCountByUIID("DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME") + 1, "Matrix.Workgroup"))
					break;
				this._dataGridView.Columns.Add(this.CreateNewColumn());
			}
		}

		/// <summary>
		/// Inserts zone records at the end while counting successes in i, then grows RowCount by
		/// that count in one step; e.g. asking for 3 when the second insert fails adds 1 row.
		/// </summary>
		private void AddRows(Int32 count) {
			Int32 i;

			for (i = 0; i < count; i++) {
				if (!modProjectGlobals.TransformerInterface.InsertRecordByUIID("DSDBM_VIRTUAL_MATRIX_ZONE_NAME", modProjectGlobals.TransformerInterface.GetRecordCountByUIID("DSDBM_VIRTUAL_MATRIX_ZONE_NAME") + 1, "Matrix.Zone"))
					break;
			}

			this._dataGridView.RowCount += i;
		}

		/// <summary>
		/// Skips the header column, then deletes from the highest index down so removing one column
		/// does not shift indices still to be processed; e.g. {2, 5, 0} is handled as 5 then 2. The
		/// column index is passed as the workgroup record, and the loop stops at the first refused
		/// or failed delete.
		/// </summary>
		private void DeleteColumns(IEnumerable<Int32> columnPositions) {
			var columnsToDelete = columnPositions.Where(columnIndex => columnIndex > 0).OrderByDescending(columnIndex => columnIndex).Distinct();

			foreach (var column in columnsToDelete) {
				if (!this.ValidateDeleteColumn())
					break;

				if (!modProjectGlobals.TransformerInterface.DeleteRecordsByUIID("DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME", "Matrix.Workgroup", new[] { column }))
					break;
				this._dataGridView.Columns.RemoveAt(column);
			}
		}

		/// <summary>
		/// Distinct column indices of the selected cells, in no set order; callers sort when order
		/// matters.
		/// </summary>
		private IEnumerable<Int32> GetSelectedColumns() {
			return this._dataGridView.SelectedCells.Cast<object>().Select(selectedCellObject => new { selectedCellObject, selectedCell = (DataGridViewCell)selectedCellObject }).Select(c => c.selectedCell.ColumnIndex).Distinct();
		}

		/// <summary>
		/// Same pattern as DeleteColumns for zone rows below the bands; each row's zone record is
		/// looked up before that row is removed.
		/// </summary>
		private void DeleteRows(IEnumerable<Int32> rowPositions) {
			var rowsToDelete = rowPositions.Where(rowIndex => rowIndex > BandUiids.Count() - 1).OrderByDescending(rowIndex => rowIndex).Distinct();

			foreach (var row in rowsToDelete) {
				if (!this.ValidateDeleteRow())
					break;

				if (!modProjectGlobals.TransformerInterface.DeleteRecordsByUIID("DSDBM_VIRTUAL_MATRIX_ZONE_NAME", "Matrix.Zone", new[] { this._dmrPasteSupport.GetZoneRecord(row) }))
					break;
				this._dataGridView.Rows.RemoveAt(row);
			}
		}

		private IEnumerable<Int32> GetSelectedRows() {
			return this._dataGridView.SelectedCells.Cast<object>().Select(selectedCellObject => new { selectedCellObject, selectedCell = (DataGridViewCell)selectedCellObject }).Select(c => c.selectedCell.RowIndex).Distinct();
		}

		/// <summary>
		/// Virtual-mode value source: every displayed value comes from GetCellValue, except the
		/// cell held by OpenEditCellForm, which shows the saved text.
		/// </summary>
		private void _dataGridView_CellValueNeeded(object sender, DataGridViewCellValueEventArgs e) {
			if (e.RowIndex == this._editingCellCoordinate.X && e.ColumnIndex == this._editingCellCoordinate.Y)
				e.Value = this._editingCellValue;
			else
				e.Value = this.GetCellValue(e.RowIndex, e.ColumnIndex);
		}

		/// <summary>
		/// Records every right press, including on headers (index -1), for the menu handlers; on a
		/// real cell outside the selection, it clears the selection and makes that cell current so
		/// menu actions apply to what was clicked.
		/// </summary>
		private void _dataGridView_CellMouseDown(object sender, DataGridViewCellMouseEventArgs e) {
			if (e.Button == MouseButtons.Right) {
				this._rightMouseDownEventArgs = e;

				if (e.RowIndex == -1 | e.ColumnIndex == -1)
					return;

				// If the selection doesn't already contain this cell, clear the selection and select this right-click cell.
				var cell = this._dataGridView.Rows[e.RowIndex].Cells[e.ColumnIndex];
				if (!this._dataGridView.SelectedCells.Contains(cell)) {
					this._dataGridView.ClearSelection();
					this._dataGridView.CurrentCell = cell;
				}
			}
		}

		/// <summary>
		/// Sets each item's enabled state from the stored right-click and the current selection,
		/// and cancels the menu when no right-click is stored.
		/// </summary>
		private void _gridContextMenuStrip_Opening(object sender, System.ComponentModel.CancelEventArgs e) {
			if (this._rightMouseDownEventArgs != null) {
				this._insertRowAfterToolStripMenuItem.Enabled = true;
				this._insertRowBeforeToolStripMenuItem.Enabled = true;
				this._insertColumnAfterToolStripMenuItem.Enabled = true;
				this._insertColumnBeforeToolStripMenuItem.Enabled = true;
				// With header or band cells selected, Edit is allowed only for a single zone name,
				// workgroup name or band cell (IsSelectedCellEditableBand).
				this._editToolStripMenuItem.Enabled = this.CurrentSelectionContainsHeaderCells() ? this.IsSelectedCellEditableBand() : true;
				this._deleteToolStripMenuItem.Enabled = !this.CurrentSelectionContainsHeaderCells();
				this._cutToolStripMenuItem.Enabled = Convert.ToBoolean(this.GetEditOperations() & eEditFlags.eCUT);
				this._copyToolStripMenuItem.Enabled = Convert.ToBoolean(this.GetEditOperations() & eEditFlags.eCOPY);
				this._pasteToolStripMenuItem.Enabled = Convert.ToBoolean(this.GetEditOperations() & eEditFlags.ePASTE);
				// Swap With Previous needs one selected cell that is either a zone name after the
				// first zone (row above 4) or a workgroup name after the first (column above 1);
				// row 4, the first zone, has nothing before it.
				this._moveUpToolStripMenuItem.Enabled = this._dataGridView.SelectedCells.Count == 1 && ((this._dataGridView.CurrentCell.ColumnIndex == 0 && this._dataGridView.CurrentCell.RowIndex > BandUiids.Length) || (this._dataGridView.CurrentCell.RowIndex == 0 && this._dataGridView.CurrentCell.ColumnIndex > 1));
				// Swap With Next needs a single zone name row or workgroup name column that is not
				// the last one.
				this._moveDownToolStripMenuItem.Enabled = this._dataGridView.SelectedCells.Count == 1 && ((this._dataGridView.CurrentCell.ColumnIndex == 0 && this._dataGridView.CurrentCell.RowIndex >= BandUiids.Length && this._dataGridView.CurrentCell.RowIndex < this._dataGridView.Rows.Count - 1) || (this._dataGridView.CurrentCell.RowIndex == 0 && this._dataGridView.CurrentCell.ColumnIndex >= 1 && this._dataGridView.CurrentCell.ColumnIndex < this._dataGridView.Columns.Count - 1));

				// Within the band rows, only row 3 may insert a row after it, which places a zone
				// at the top; inserting before a band is never offered.
				if (this._rightMouseDownEventArgs.RowIndex < BandUiids.Count()) {
					this._insertRowAfterToolStripMenuItem.Enabled = this._rightMouseDownEventArgs.RowIndex == BandUiids.Count() - 1;
					this._insertRowBeforeToolStripMenuItem.Enabled = false;
				}

				// In the header column only Insert Column After is offered, adding the first
				// workgroup; index -1 from a header click disables both column inserts.
				if (this._rightMouseDownEventArgs.ColumnIndex < 1) {
					this._insertColumnAfterToolStripMenuItem.Enabled = this._rightMouseDownEventArgs.ColumnIndex == 0;
					this._insertColumnBeforeToolStripMenuItem.Enabled = false;
				}

				// Deletes need at least two workgroups or zones to exist and at least one selected
				// cell outside the headers.
				this._deleteColumnsToolStripMenuItem.Enabled = this.ValidateDeleteColumn() && this.GetSelectedColumns().Any(columnIndex => columnIndex > 0);




				this._deleteRowsToolStripMenuItem.Enabled = this.ValidateDeleteRow() && this.GetSelectedRows().Any(rowIndex => rowIndex > BandUiids.Count() - 1);
			} else {
				e.Cancel = true;
			}
		}

		#region Context Menu Events

		/// <summary>
		/// Inserting before column c passes c, so the new column appears at index c.
		/// </summary>
		private void _insertColumnBeforeToolStripMenuItem_Click(object sender, EventArgs e) {
			this.InsertColumn(this._rightMouseDownEventArgs.ColumnIndex);
			this._rightMouseDownEventArgs = null;
		}

		/// <summary>
		/// Inserting after column c passes c + 1.
		/// </summary>
		private void _insertColumnAfterToolStripMenuItem_Click(object sender, EventArgs e) {
			this.InsertColumn(this._rightMouseDownEventArgs.ColumnIndex + 1);
			this._rightMouseDownEventArgs = null;
		}

		private void _insertRowBeforeToolStripMenuItem_Click(object sender, EventArgs e) {
			this.InsertRow(this._rightMouseDownEventArgs.RowIndex);
			this._rightMouseDownEventArgs = null;
		}

		private void _insertRowAfterToolStripMenuItem_Click(object sender, EventArgs e) {
			this.InsertRow(this._rightMouseDownEventArgs.RowIndex + 1);
			this._rightMouseDownEventArgs = null;
		}

		/// <summary>
		/// Deletes the workgroups of all selected columns; DeleteColumns drops column 0 and keeps
		/// the minimum of one workgroup.
		/// </summary>
		private void _deleteColumnsToolStripMenuItem_Click(object sender, EventArgs e) {
			var columnsToDelete = this.GetSelectedColumns();
			UserLog.LogInfo("Deleting column(s): {0}.", string.Join(", ", columnsToDelete));
			this.DeleteColumns(columnsToDelete);
			this._rightMouseDownEventArgs = null;
		}

		private void _deleteRowsToolStripMenuItem_Click(object sender, EventArgs e) {
			var rowsToDelete = this.GetSelectedRows();
			UserLog.LogInfo("Deleting row(s): {0}.", string.Join(", ", rowsToDelete));
			this.DeleteRows(rowsToDelete);
			this._rightMouseDownEventArgs = null;
		}

		private void _editToolStripMenuItem_Click(object sender, EventArgs e) {
			this.EditCell();
			this._rightMouseDownEventArgs = null;
		}
		private void _cutToolStripMenuItem_Click(object sender, EventArgs e) {
			this.Cut();
			this._rightMouseDownEventArgs = null;
		}
		private void _copyToolStripMenuItem_Click(object sender, EventArgs e) {
			this.Copy();
			this._rightMouseDownEventArgs = null;
		}
		private void _pasteToolStripMenuItem_Click(object sender, EventArgs e) {
			this.Paste();
			this._rightMouseDownEventArgs = null;
		}
		private void _clearToolStripMenuItem_Click(object sender, EventArgs e) {
			this.Delete();
			this._rightMouseDownEventArgs = null;
		}

		/// <summary>
		/// Opens the size dialog with the current workgroup and zone counts, asks before shrinking,
		/// then adds or removes zones and workgroups at the end of the grid.
		/// </summary>
		private void _resizeButton_Click(object sender, EventArgs e) {
			using (var frmResizeMatrix = new frmSetMatrixSize(this._dataGridView.ColumnCount - 1, this._dataGridView.RowCount - BandUiids.Count())) {
				if (frmResizeMatrix.ShowDialog() == DialogResult.OK) {
					UserLog.LogInfo("Resizing matrix to {0} zones and {1} workgroups.", frmResizeMatrix.ZoneCount, frmResizeMatrix.WorkgroupCount);
					// Differences between wanted and current counts; e.g. 10 zones wanted with 9
					// rows (5 zones) gives rowDiff 10 + 4 - 9 = 5.
					var rowDiff = frmResizeMatrix.ZoneCount + BandUiids.Count() - this._dataGridView.RowCount;
					var colDiff = frmResizeMatrix.WorkgroupCount + 1 - this._dataGridView.ColumnCount;

					var msg = string.Empty;

					if (rowDiff < 0 & colDiff < 0) {
						msg = string.Format(TerminalSupportSoftwareResources.Properties.Resources.ActionWillRemove_Tk0_ZonesAnd_Tk1_WorkGroupsQuery, Math.Abs(rowDiff), Math.Abs(colDiff));
					} else if (rowDiff < 0) {
						msg = string.Format(TerminalSupportSoftwareResources.Properties.Resources.ActionWillRemove_Tk0_ZonesQuery, Math.Abs(rowDiff));
					} else if (colDiff < 0) {
						msg = string.Format(TerminalSupportSoftwareResources.Properties.Resources.ActionWillRemove_Tk0_WorkgroupsQuery, Math.Abs(colDiff));
					}

					if (!string.IsNullOrEmpty(msg)) {
						MsgBoxResult result = 0;

						modProjectGlobals.TransformerInterface.OnMsgBox(msg, MsgBoxStyle.YesNo | MsgBoxStyle.Information, ref result);

						if (result == MsgBoxResult.No)
							return;
					}

					this._dataGridView.SuspendLayout();
					// Remove rows...
					if (rowDiff < 0) {
						// Shrinking removes the last |rowDiff| rows; e.g. RowCount 9 with rowDiff
						// -2 passes rows 7 and 8.
						this.DeleteRows(Enumerable.Range(this._dataGridView.RowCount - Math.Abs(rowDiff), Math.Abs(rowDiff)));
					} else if (rowDiff > 0) {
						this.AddRows(rowDiff);
					}


					// Remove columns...
					if (colDiff < 0) {
						this.DeleteColumns(Enumerable.Range(this._dataGridView.ColumnCount - Math.Abs(colDiff), Math.Abs(colDiff)));
					} else if (colDiff > 0) {
						this.AddColumns(colDiff);
					}
					this._dataGridView.ResumeLayout();
				}
			}
		}

		#endregion

		/// <summary>
		/// Delete clears, Return or Space edits, Ctrl+F moves to the find box, and F3 repeats the
		/// search when the find text is not empty; each of these keys is marked Handled.
		/// </summary>
		private void _dataGridView_KeyDown(object sender, KeyEventArgs e) {
			if (e.KeyCode == Keys.Delete) {
				e.Handled = true;
				this.Delete();
			}

			if (e.KeyCode == Keys.Return || e.KeyCode == Keys.Space) {

				e.Handled = true;
				this.EditCell();

			}

			if (e.KeyCode == Keys.F && e.Modifiers == Keys.Control) {
				e.Handled = true;
				_findBox.SelectAll();
				_findBox.Focus();
			}

			if (e.KeyCode == Keys.F3) {
				e.Handled = true;
				if (!String.IsNullOrEmpty(_findBox.Text)) {
					_findBox.SelectAll();
					_findHelper.Find(_findBox.Text);
				}
				_findBox.Focus();
			}
		}

		/// <summary>
		/// WORKGROUP maps to the workgroup name UIID; every other dimension maps to the zone name
		/// UIID.
		/// </summary>
		private String GetUiidForMaxtrixDimension(Types.MatrixDimension dimension) {
			switch (dimension) {
				case Types.MatrixDimension.WORKGROUP:
					return "DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME";
				default:
					return "DSDBM_VIRTUAL_MATRIX_ZONE_NAME";
			}
		}

		/// <summary>
		/// Writes an in-place name edit to the transformer as the cell is validated in edit mode.
		/// Workgroup names use the column as the record, zone names use the record from
		/// GetZoneRecord. Unchanged or empty text writes nothing; the comparison uses the untrimmed
		/// text, while the stored and logged value is trimmed.
		/// </summary>
		private void _dataGridView_CellValidating(object sender, DataGridViewCellValidatingEventArgs e) {
			if (!this._dataGridView.IsCurrentCellInEditMode)
				return;

			var uiid = this.GetUiidForMaxtrixDimension(this._currentEditingDimension);

			var record = this._currentEditingDimension == Types.MatrixDimension.WORKGROUP ?
							_dataGridView.CurrentCell.ColumnIndex :
							this._dmrPasteSupport.GetZoneRecord(_dataGridView.CurrentCell.RowIndex);

			var currentValue = Convert.ToString(modProjectGlobals.TransformerInterface.GetValueByUIID(uiid, record));

			var proposedValue = e.FormattedValue.ToString();
			if (currentValue == proposedValue)
				return;

			if (string.IsNullOrEmpty(proposedValue))
				return;

			var value = modProjectGlobals.TransformerInterface.GetFieldLabel(uiid);
			UserLog.LogSetValue(value, record, proposedValue.Trim());
			modProjectGlobals.TransformerInterface.SetValueByUIID(uiid, proposedValue.Trim(), record, true, false, true);
		}

		/// <summary>
		/// Restores the read-only state that StartEditingCell lifted, so the grid's own editor is
		/// used only for in-place name edits.
		/// </summary>
		private void _dataGridView_CellEndEdit(object sender, DataGridViewCellEventArgs e) {
			this._dataGridView.ReadOnly = true;
		}

		/// <summary>
		/// Unlocks the grid and starts editing the current cell with its text selected, then limits
		/// the text length to the maximum range of the name UIID. The cast throws if the editing
		/// control is not a TextBox.
		/// </summary>
		private void StartEditingCell(Types.MatrixDimension dimension) {
			this._currentEditingDimension = dimension;

			this._dataGridView.ReadOnly = false;
			this._dataGridView.BeginEdit(true);
			var control = (TextBox)(this._dataGridView.EditingControl);
			var uiid = this.GetUiidForMaxtrixDimension(dimension);
			control.MaxLength = Convert.ToInt32(modProjectGlobals.TransformerInterface.GetMaxRangeByUIID(uiid));
		}

		/// <summary>
		/// Chooses the edit from the first selected cell: an assignment cell opens the popup, a
		/// band cell in rows 1 to 3 toggles every selected band setting, and a single zone or
		/// workgroup name cell starts an in-place edit. Toggling runs only if every selected cell
		/// is an attribute cell; otherwise the method returns early.
		/// </summary>
		private void EditCell() {
			if (this._dataGridView.SelectedCells.Count > 0) {
				var column = this._dataGridView.SelectedCells[0].ColumnIndex;
				var row = this._dataGridView.SelectedCells[0].RowIndex;

				UserLog.LogSelectedCells("Editing", this._dataGridView.SelectedCells);

				if (column != 0 && row > BandUiids.Count() - 1) {
					this.OpenEditCellForm();
				} else if (column != 0 && row > 0) {
					// Row 0 is excluded from this branch, so a workgroup name cell falls through
					// to the in-place edit below.
					for (var i = 0; i <= this._dataGridView.SelectedCells.Count - 1; i++) {
						var relevantCell = this._dataGridView.SelectedCells[i];
						if (!this._dmrPasteSupport.IsCellAttribute(relevantCell.ColumnIndex, relevantCell.RowIndex))
							return;
					}

					for (var i = 0; i <= this._dataGridView.SelectedCells.Count - 1; i++) {
						var selectedCell = this._dataGridView.SelectedCells[i];
						this._dmrPasteSupport.ToggleAttributeSetting(selectedCell.ColumnIndex, selectedCell.RowIndex);
					}

					this._dataGridView.Refresh();

				}



				// Initiate edit textboxes (Single selection only)...
				if (this._dataGridView.SelectedCells.Count == 1) {
					if (column == 0 && row > BandUiids.Count() - 1) {
						this.StartEditingCell(Types.MatrixDimension.ZONE);
					}
					if (column > 0 && row == 0) {
						this.StartEditingCell(Types.MatrixDimension.WORKGROUP);
					}
				}
				// Redraws the first selected cell so its value is fetched again.
				this._dataGridView.InvalidateCell(this._dataGridView.SelectedCells[0]);
			}
		}

		#region Copy/Cut/Paste/Delete Handlers

		/// <summary>
		/// Reports the workgroup assignments UIID as this field's UIID.
		/// </summary>
		public override String GetUIID() {
			return "DSDBM_WORKGROUP_ASSIGNMENTS";
		}

		/// <summary>
		/// Clipboard commands go to the find box when it has focus, and otherwise to the grid.
		/// </summary>
		public override void Paste() {
			if (object.ReferenceEquals(this.ActiveControl, this._findBox)) {
				this._findBox.Paste();
			} else {
				this.DataGridViewPaste();
			}
		}

		/// <summary>
		/// Pastes clipboard text at the top-left of the selection. The selection must fill its
		/// bounding rectangle: e.g. cells (4,1) and (5,2) alone span rows 4-5 and columns 1-2, and
		/// the unselected (4,2) stops the paste with a message. The paste also needs the ePASTE
		/// flag from GetEditOperations.
		/// </summary>
		private void DataGridViewPaste() {

			var selectedRows = this.GetSelectedRows().OrderBy(row => row).ToArray();
			var selectedColumns = this.GetSelectedColumns().OrderBy(col => col).ToArray();

			if (!selectedColumns.Any())
				return;

			for (var row = selectedRows.First(); row <= selectedRows.Last(); row++) {
				for (var col = selectedColumns.First(); col <= selectedColumns.Last(); col++) {
					if (!this._dataGridView.Rows[row].Cells[col].Selected) {
						modProjectGlobals.TransformerInterface.OnMsgBox(TerminalSupportSoftwareResources.Properties.Resources.CommandCannotBeUsedOnMultipleSelections, MsgBoxStyle.Exclamation);
						return;
					}
				}
			}

			if ((this.GetEditOperations() & eEditFlags.ePASTE) == 0)
				return;

			this.PerformPaste(selectedRows[0], selectedColumns[0], Clipboard.GetText());
		}

		private void PerformPaste(int row, int column, string serialisedData) {
			// Performs a paste with "smart" handling. I.e. it splits longer strings of data into lines, parses 'em
			// and inserts them based on existing content, cell editors etc etc etc.

			if (String.IsNullOrEmpty(serialisedData))
				return;

			// Trailing CR and LF characters are removed so the final line break written by
			// SerialiseSelectedCells does not create an empty last row.
			var tempText = serialisedData.TrimEnd(Environment.NewLine.ToCharArray());

			UserLog.LogInfo("Pasting data into matrix cell {0},{1}: {2}", column, row, tempText);

			// The clipboard text is expected as a tab-separated string, one line per row

			var serializedRows = tempText.Split(new[] { Environment.NewLine }, StringSplitOptions.None);

			var clipboardData = new List<string[]>();
			var maxCellCount = 0;

			foreach (var serializedRow in serializedRows) {
				var lineTrimmedOfEol = serializedRow.Trim(Environment.NewLine.ToCharArray());
				// Each line is split on tabs; maxCellCount tracks the widest line so the block can
				// be made rectangular.
				var serialisedCells = lineTrimmedOfEol.Split(new char[] { '\t' }, StringSplitOptions.None);
				maxCellCount = Math.Max(maxCellCount, serialisedCells.Count());
				clipboardData.Add(serialisedCells);
			}

			// Single cell paste...
			if (maxCellCount == 1 && clipboardData.Count == 1 && this._dataGridView.IsCurrentCellInEditMode) {
				// A single value pasted while a name cell is being edited goes into the edit box
				// instead of the data.
				System.Windows.Forms.DataGridViewTextBoxEditingControl editTextBox = (System.Windows.Forms.DataGridViewTextBoxEditingControl)(this._dataGridView.EditingControl);
				if (editTextBox != null) {
					editTextBox.Paste();
					return;
				}
			}

			// Short lines are padded with empty strings; e.g. lines "a\tb" and "c" become a 2x2
			// block with an empty lower-right cell.
			var cells = new string[clipboardData.Count, maxCellCount];
			for (var currentRow = 0; currentRow <= clipboardData.Count - 1; currentRow++) {
				for (var currentCell = 0; currentCell <= maxCellCount - 1; currentCell++) {
					var dataValue = (string)null;
					if (currentCell < clipboardData[currentRow].Count()) {
						dataValue = clipboardData[currentRow][currentCell];
					} else {
						dataValue = string.Empty;
					}

					cells[currentRow, currentCell] = dataValue;
				}
			}

			// Check whether any part of the paste data will end up outside of the grid...
			if (row + cells.GetLength(0) > this._dataGridView.RowCount || column + cells.GetLength(1) > this._dataGridView.ColumnCount) {
				// The block must fit entirely: e.g. pasting 3 lines at row 10 of a 12-row grid
				// needs rows 10 to 12, and 10 + 3 > 12 rejects it.
				modProjectGlobals.TransformerInterface.OnMsgBox(TerminalSupportSoftwareResources.Properties.Resources.CannotPasteDataWillNotFitInMatrix, MsgBoxStyle.Exclamation);

				return;
			}

			// Inserts the data and redraws; on success, selects the pasted block with its top-left
			// cell current.
			var success = this._dmrPasteSupport.InsertDataFromPaste(row, column, cells);

			this._dataGridView.Refresh();

			if (success) {
				// Indicate new cells have been inserted (select 'em)...
				this._dataGridView.ClearSelection();
				this._dataGridView.CurrentCell = this._dataGridView.Rows[row].Cells[column];
				for (var currentRow = 0; currentRow <= cells.GetLength(0) - 1; currentRow++) {
					for (var currentColumn = 0; currentColumn <= cells.GetLength(1) - 1; currentColumn++) {
						this._dataGridView.Rows[row + currentRow].Cells[column + currentColumn].Selected = true;
					}
				}
			}
		}

		public override void Copy() {
			if (object.ReferenceEquals(this.ActiveControl, this._findBox)) {
				this._findBox.Copy();
			} else {
				this.DataGridViewCopy();
			}
		}

		/// <summary>
		/// Returns false when nothing was serialised, which includes a selection with gaps and an
		/// edit box with no selected text; Cut relies on this to skip the delete.
		/// </summary>
		private Boolean DataGridViewCopy() {
			var serialisedData = this.SerialiseSelectedCells();

			if (String.IsNullOrEmpty(serialisedData))
				return false;

			SmartClipboard.SetText(serialisedData);
			return true;
		}

		/// <summary>
		/// Builds the text used for copy and drag: one line per row of the selection's bounding
		/// box, cells joined by tabs, each line ending with a newline. A gap in the selection shows
		/// a message and yields an empty string.
		/// </summary>
		private string SerialiseSelectedCells() {
			// If the current cell is in edit mode, then we copy the editing control's selected text...

			var selectedRows = GetSelectedRows().OrderBy(row => row).ToArray();
			var selectedColumns = GetSelectedColumns().OrderBy(col => col).ToArray();

			if (selectedColumns.Count() == 1 && selectedRows.Count() == 1 && this._dataGridView.IsCurrentCellInEditMode) {
				System.Windows.Forms.DataGridViewTextBoxEditingControl editTextBox = (System.Windows.Forms.DataGridViewTextBoxEditingControl)(this._dataGridView.EditingControl);
				if (editTextBox != null) {
					if (editTextBox.SelectedText.Length > 0) {
						return editTextBox.SelectedText;
					} else {
						return string.Empty;
					}
				}
			}

			var sb = new StringBuilder();

			// first marks the start of each line so a tab is written only between cells.
			var first = false;
			for (var row = selectedRows.First(); row <= selectedRows.Last(); row++) {
				first = true;
				for (var col = selectedColumns.First(); col <= selectedColumns.Last(); col++) {
					if (!this._dataGridView.Rows[row].Cells[col].Selected) {
						modProjectGlobals.TransformerInterface.OnMsgBox(TerminalSupportSoftwareResources.Properties.Resources.CommandCannotBeUsedOnMultipleSelections, MsgBoxStyle.Exclamation);
						return string.Empty;
					}

					var cellSerialisedValue = this._dmrPasteSupport.GetCellSerialisedValue(row, col);
					if (first) {
						sb.AppendFormat("{0}", cellSerialisedValue);
					} else {
						sb.AppendFormat("{0}{1}", "\t", cellSerialisedValue);
					}
					first = false;
				}
				sb.AppendLine();
			}
			return sb.ToString();
		}

		/// <summary>
		/// Cut copies first and clears the selected cells only when the copy produced text; in the
		/// find box it cuts text there.
		/// </summary>
		public override void Cut() {

			if (object.ReferenceEquals(this.ActiveControl, this._findBox)) {
				this._findBox.Cut();
			}
			else if (this.DataGridViewCopy()) {
				this.Delete();
			}
		}

		/// <summary>
		/// Clears assignment data behind the selected cells and redraws only when ClearValues
		/// reports success.
		/// </summary>
		public override void Delete() {
			UserLog.LogSelectedCells("Clearing", this._dataGridView.SelectedCells);

			var cells = this._dataGridView.SelectedCells.Cast<DataGridViewCell>()
				.Select(cell => new { cell = cell, recordNumber = this._dmrPasteSupport.GetRecordNumberOfPosition(cell.ColumnIndex, cell.RowIndex) })
				.Where(c => c.recordNumber > 0). // ignore rows that are bands
				Select(c => c.recordNumber).ToArray(); // we want an array so the assignment delete doesn't invalidate the list halfway through

			if (cells.Any()) {
				if (this._dmrPasteSupport.ClearValues(cells)) {
					this._dataGridView.Refresh();
				}
			}
		}

		/// <summary>
		/// Cut and copy are offered by default, reduced to copy when the selection touches a header
		/// or band. Paste is offered when CanPaste accepts the first tab- or line-separated piece
		/// of clipboard text at the smallest selected row and smallest selected column, which need
		/// not be one selected cell.
		/// </summary>
		public override eEditFlags GetEditOperations() {
			var flags = eEditFlags.eCUT | eEditFlags.eCOPY;

			if (this.CurrentSelectionContainsHeaderCells()) {
				flags = eEditFlags.eCOPY;
			}

			var selectedRows = this.GetSelectedRows().OrderBy(k => k).ToArray();
			var selectedColumns = this.GetSelectedColumns().OrderBy(k => k).ToArray();

			var line = Clipboard.GetText();
			var separatedCells = line.Split(new string[] { Environment.NewLine, Strings.Chr(9).ToString() }, StringSplitOptions.None);
			if (this.CanPaste(separatedCells.First(), selectedRows.First(), selectedColumns.First()))
				flags |= eEditFlags.ePASTE;
			return flags;
		}

		public override bool GetEnabled() {
			return _dataGridView.SelectedCells.Count > 0;
		}

		/// <summary>
		/// True when the smallest selected row is a band row or the smallest selected column is the
		/// header column; e.g. a selection of (5,0) and (6,2) counts as containing headers because
		/// column 0 is included.
		/// </summary>
		private Boolean CurrentSelectionContainsHeaderCells() {
			if (this._dataGridView.SelectedCells.Count < 1)
				return false;

			var selectedRows = this.GetSelectedRows().OrderBy(k => k).ToArray();
			var selectedColumns = this.GetSelectedColumns().OrderBy(k => k).ToArray();

			return !(selectedRows[0] >= BandUiids.Count() && selectedColumns[0] >= 1);
		}

		/// <summary>
		/// True for one selected zone name cell (column 0, zone row) or one cell in a band row
		/// outside the header column.
		/// </summary>
		private Boolean IsSelectedCellEditableBand() {
			if (this._dataGridView.SelectedCells.Count == 1) {
				return (this._dataGridView.SelectedCells[0].ColumnIndex == 0 && this._dataGridView.SelectedCells[0].RowIndex >= BandUiids.Count()) || this._dataGridView.SelectedCells[0].ColumnIndex > 0 && this._dataGridView.SelectedCells[0].RowIndex < BandUiids.Count();
			}

			return false;
		}

		/// <summary>
		/// Display value per cell: blank while a paste into it is pending, null for the header
		/// column in band rows, workgroup names in row 0, the band's field label in rows 1 to 3,
		/// zone names in column 0 below the bands, and otherwise the description of the assignment
		/// at that position.
		/// </summary>
		private object GetCellValue(Int32 rowIndex, Int32 columnIndex) {
			if (this._dmrPasteSupport.IsPastePending(rowIndex, columnIndex))
				return string.Empty;

			// Is position in band rows?
			if (rowIndex < BandUiids.Count()) {
				// Workgroup header column
				if (columnIndex == 0)
					return null;
				// Workgroup header row (with workgroup values)
				if (rowIndex == 0)
					return this._dmrPasteSupport.GetWorkgroupName(columnIndex);

				return modProjectGlobals.TransformerInterface.GetFieldLabel(BandUiids[rowIndex]);
			} else {
				if (columnIndex < 1) // Zone headers
					return this._dmrPasteSupport.GetZoneName(rowIndex);

				return this._dmrPasteSupport.GetAssignmentDescription(this._dmrPasteSupport.GetRecordNumberOfPosition(columnIndex, rowIndex));
			}
		}

		#endregion

		/// <summary>
		/// Maps find text to grid cells: builds name-to-column and name-to-row lookups, filters
		/// assignment descriptions case-insensitively, and returns matching cells ordered by row,
		/// then column. Workgroup records equal column indices, and zone record n sits on row n +
		/// 3, e.g. zone 1 on row 4. Dictionary.Add throws if two workgroups or two zones share a
		/// name. The query is lazy, so descriptions are read only when the result is enumerated.
		/// </summary>
		private IEnumerable<DataGridViewCell> CellsContainingTextQuery(String text) {
			var workgroupLookup = new Dictionary<string, int>();

			foreach (var workgroupRecord in Enumerable.Range(1, modProjectGlobals.TransformerInterface.GetRecordCountByUIID("DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME"))) {
				var workgroupName = Convert.ToString(modProjectGlobals.TransformerInterface.GetValueByUIID("DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME", workgroupRecord));
				workgroupLookup.Add(workgroupName, workgroupRecord);
			}

			var zoneLookup = new Dictionary<string, int>();
			foreach (var zoneRecord in Enumerable.Range(1, modProjectGlobals.TransformerInterface.GetRecordCountByUIID("DSDBM_VIRTUAL_MATRIX_ZONE_NAME"))) {
				var zoneName = Convert.ToString(modProjectGlobals.TransformerInterface.GetValueByUIID("DSDBM_VIRTUAL_MATRIX_ZONE_NAME", zoneRecord));
				zoneLookup.Add(zoneName, zoneRecord + BandUiids.Count() - 1);
			}

			return from record in Enumerable.Range(1, modProjectGlobals.TransformerInterface.GetRecordCountByUIID("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME"))
					 select new { assignmentRecord = record, description = this._dmrPasteSupport.GetAssignmentDescription(record) }
					 into c
					 where CommonGlobals.ContainsIgnoreCase(c.description, text)
					 select new { c, zoneName = Convert.ToString(modProjectGlobals.TransformerInterface.GetValueByUIID("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME", c.assignmentRecord)) }
					 into c
					 select new { c, workgroupName = Convert.ToString(modProjectGlobals.TransformerInterface.GetValueByUIID("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME", c.c.assignmentRecord)) }
					 into c
					 select new { c, column = workgroupLookup[c.workgroupName] }
					 into c
					 select new { c, row = zoneLookup[c.c.c.zoneName] }
					 into c
					 orderby c.row, c.c.column
					 select _dataGridView[c.c.column, c.row];
		}

		/// <summary>
		/// Each find entry point passes the find box text to GridFindHelper; the F3 paths also
		/// select the box text first.
		/// </summary>
		private void FindButton_Click(object sender, EventArgs e) {

			this._findHelper.Find(this._findBox.Text);
		}

		private void _findButton_KeyDown(object sender, KeyEventArgs e) {

			if (e.KeyCode == Keys.F3) {
				this._findBox.SelectAll();
				this._findHelper.Find(this._findBox.Text);
			}
		}

		private void FindBox_KeyDown(object sender, KeyEventArgs e) {
			if (e.KeyCode == Keys.Return) {
				this._findHelper.Find(this._findBox.Text);
			}

			if (e.KeyCode == Keys.F3) {
				this._findBox.SelectAll();
				this._findHelper.Find(this._findBox.Text);
			}
		}

		#region Drag & Drop Handlers

		/// <summary>
		/// A drop is valid exactly when a paste of the dragged text would be allowed at the target
		/// cell.
		/// </summary>
		private void _dataGridView_ValidateDropEvent(object sender, UI.XpaGrid.IsValidDropEventArgs e) {


			e.IsValidDrop = this.CanPaste(e.DropData, e.DropCell.RowIndex, e.DropCell.ColumnIndex);
		}

		/// <summary>
		/// Decides whether text may land on a cell; the literal 4 matches the four band rows. The
		/// header column in rows 0 to 3 accepts only empty data. A workgroup or zone name cell
		/// accepts non-empty text that lacks a line feed followed by RWN. A band switch cell
		/// accepts only 1 or 0, alone or followed by a newline. An assignment cell accepts only
		/// text containing a line feed followed by RWN.
		/// </summary>
		private Boolean CanPaste(string pasteData, Int32 rowIndex, Int32 columnIndex) {
			// Is it a drop inside (or next to) matrix header
			if (rowIndex < 4 && columnIndex == 0) {
				if (String.IsNullOrEmpty(pasteData))
					return true;
				return false;
			}

			// Is it a column header row
			if (rowIndex == 0 && columnIndex > 0) {
				if (string.IsNullOrEmpty(pasteData))
					return false;

				// Check for a dragged row header or cell
				if (pasteData.Contains(Strings.Chr(10) + "RWN"))
					return false;

				return true;
			}

			// Is it a row header column
			if (columnIndex == 0 && rowIndex > 0) {
				// For zone rows, we can drop a row header (or cell) on it
				if (String.IsNullOrEmpty(pasteData))
					return false;

				// a row header
				if (pasteData.Contains(Strings.Chr(10) + "RWN"))
					return false;

				return true;
			}

			if (columnIndex > 0 && rowIndex > 0 && rowIndex < 4) {
				// Band cell

				// Only one or zero allowed (one symbolising chck, zero unchck)
				if (pasteData == "1" + Environment.NewLine || pasteData == "0" + Environment.NewLine)
					return true;
				if (pasteData == "1" || pasteData == "0")
					return true;
				return false;
			}

			// Are we dragging a zone (i.e. row)
			if (pasteData.Contains(Strings.Chr(10) + "RWN"))
				return true;

			return false;
		}

		/// <summary>
		/// Drag data is the same text a copy would place on the clipboard.
		/// </summary>
		private void _dataGridView_RequestDragData(object sender, UI.XpaGrid.RequestDragDataEventArgs e) {
			e.DragValue = this.SerialiseSelectedCells();
		}

		/// <summary>
		/// Pastes dropped string data at the cell under the drop point, with the same fit checks as
		/// a clipboard paste.
		/// </summary>
		private void _dataGridView_DragDrop(object sender, DragEventArgs e) {
			var cell = _dataGridView.GetCellFromScreenCoords(e.X, e.Y);
			if (e.Data.GetDataPresent("System.String")) {
				this.PerformPaste(cell.RowIndex, cell.ColumnIndex, e.Data.GetData("System.String").ToString());
			}
		}

		#endregion
		#region Dimensional Member Order Swap (move up / move down)

		/// <summary>
		/// Shared by both swap menu items; the sender picks the direction. For a zone name, the
		/// record is row - 3, e.g. row 6 is zone 3 and swaps with zone 2 (up) or zone 4 (down). For
		/// a workgroup name, the record is the column, swapped with its neighbour.
		/// </summary>
		private void DimensionalMemberSwapTriggered(object sender, EventArgs e) {
			if (this._dataGridView.CurrentCell.ColumnIndex == 0) {
				if (object.ReferenceEquals(sender, this._moveUpToolStripMenuItem)) {
					this.SwapDimensionalMember(Types.MatrixDimension.ZONE, this._dataGridView.CurrentCell.RowIndex - BandUiids.Count() + 1, this._dataGridView.CurrentCell.RowIndex - BandUiids.Count());
				} else {
					this.SwapDimensionalMember(Types.MatrixDimension.ZONE, this._dataGridView.CurrentCell.RowIndex - BandUiids.Count() + 1, this._dataGridView.CurrentCell.RowIndex - BandUiids.Count() + 2);
				}
			}

			if (this._dataGridView.CurrentCell.RowIndex == 0) {
				if (object.ReferenceEquals(sender, this._moveUpToolStripMenuItem)) {
					this.SwapDimensionalMember(Types.MatrixDimension.WORKGROUP, this._dataGridView.CurrentCell.ColumnIndex, this._dataGridView.CurrentCell.ColumnIndex - 1);
				} else {
					this.SwapDimensionalMember(Types.MatrixDimension.WORKGROUP, this._dataGridView.CurrentCell.ColumnIndex, this._dataGridView.CurrentCell.ColumnIndex + 1);
				}
			}
		}

		/// <summary>
		/// Swaps the two records through the transformer, passing one of two fixed numbers chosen
		/// by dimension, then redraws so the virtual grid reads the new order.
		/// </summary>
		private void SwapDimensionalMember(Types.MatrixDimension dimension, Int32 position1, Int32 position2) {
			modProjectGlobals.TransformerInterface.SwapRecords(dimension == Types.MatrixDimension.WORKGROUP ? 2007 : 2006, position1, position2);
			this._dataGridView.Refresh();
		}
		#endregion
	}
}
