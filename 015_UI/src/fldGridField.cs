namespace UI
{
    using System;
    using System.Collections.Generic;
    using System.Collections.ObjectModel;
    using System.Collections.Specialized;
    using System.ComponentModel;
    using System.Data;
    using System.Diagnostics;
    using System.Drawing;
    using System.Linq;
    using System.Text;
    using System.Windows.Forms;
    using System.Xml;
    using Microsoft.VisualBasic;
    using Microsoft.VisualBasic.CompilerServices;
    using TerminalSupportSoftwareResources.Properties;
    using Garteno.Utilities;

    using UI.XpaGrid;

    using XpaCore;

    [DesignerGenerated()]
    [ToolboxItem(true)]
    public partial class fldGridField : fldFleetProBaseField, Igrid, Ifield, IXMLReportable
    {
        /// <summary>
        /// Occurs when [selected row changed].
        /// </summary>
        public event EventHandler<EventArgs<int>> SelectedRowChanged;

        /// <summary>
        /// Occurs when [add record].
        /// </summary>
        public event EventHandler<EventArgs > AddRecord;

        /// <summary>
        /// Occurs when [delete record].
        /// </summary>
        public event EventHandler<RecordEventArgs> DeleteRecord;

        /// <summary>
        /// Occurs when [insert record].
        /// </summary>
        public event EventHandler<RecordEventArgs> InsertRecord;

        /// <summary>
        /// Occurs when [repeat record].
        /// </summary>
        public event EventHandler<RecordEventArgs> RepeatRecord;

        /// <summary>
        /// Occurs when [sort column by uiid].
        /// </summary>
        public event EventHandler<EventArgs<string>> SortColumnByUIID;

        /// <summary>
        /// Occurs when [get cell enabled disabled states].
        /// </summary>
        public event EventHandler<GetCellEnabledDisabledEventArgs> GetCellEnabledDisabledStates;

        /// <summary>
        /// Gets or sets a value indicating whether [add delete via page navigator].
        /// </summary>
        /// <value><c>true</c> if [add delete via page navigator]; otherwise, <c>false</c>.</value>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Browsable(false)]
        [DefaultValue(false)]
        public bool AddDeleteViaPageNavigator
        {
            // When true, adding counts as available even with the Add button hidden: AllowPaste
            // then accepts multi-row pastes and grid_KeyDown honours the Alt accelerator for Add.
            get; set;
        }

        /// <summary>
        /// Gets or sets a value indicating whether [repeat via page navigator].
        /// </summary>
        /// <value><c>true</c> if [repeat via page navigator]; otherwise, <c>false</c>.</value>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Browsable(false)]
        [DefaultValue(false)]
        public bool RepeatViaPageNavigator
        {
            // When true, grid_KeyDown honours the Alt accelerator for Repeat even when the Repeat
            // button is hidden.
            get; set;
        }

        /// <summary>
        /// Gets or sets a value indicating whether this instance can reorder rows.
        /// </summary>
        /// <value>
        /// 	<c>true</c> if this instance can reorder rows; otherwise, <c>false</c>.
        /// </value>
        [DefaultValue(false)]
        public bool CanReorderRows
        {
            // There is no backing field: the value is the reordering panel's Visible, and the
            // WinForms Visible getter also reports false while any parent is hidden, so reading
            // this before the control is shown can give false after setting true.
            get
            {
                return this.ReorderingButtonsPanel.Visible;
            }
            set
            {
                this.ReorderingButtonsPanel.Visible = value;
            }
        }

        /// <summary>
        /// Gets or sets a value indicating whether [show find].
        /// </summary>
        /// <value><c>true</c> if [show find]; otherwise, <c>false</c>.</value>
        [DefaultValue(false)]
        public bool ShowFind
        {
            // Backed directly by the find panel's visibility; the Ctrl+F and F3 handlers in
            // grid_KeyDown still move focus to the find text box whether or not the panel is
            // shown.
            get
            {
                return this._panelFind.Visible;
            }

            set
            {
                this._panelFind.Visible = value;
            }
        }

        /// <summary>
        /// Event handlers are attached before InitializeComponent creates the child controls, and
        /// the grid is switched to virtual mode afterwards so its cells are served by
        /// grid_CellValueNeeded and grid_CellValuePushed from _tableCache rather than by data
        /// binding.
        /// </summary>
        public fldGridField()
        {
            // Starts empty so the enabled-state matrix exists before any rows arrive; AppendRow,
            // InsertRow and SetEnabledDisabledState grow or replace it.
            this.EnabledStates = new List<List<bool>>();
            this._sortable = true;
            this._fields = string.Empty;
            this._formatEdit = new clsFormatEdit();
            // Layout shares fldGridField_Resize, so the command buttons are repositioned both on
            // size changes and on layout passes.
            this.Layout += this.fldGridField_Layout;
            this.Resize += this.fldGridField_Resize;
            this.Load += this.fldGridField_Load;
            this.LostFocus += this.UserControl_ExitFocus;
            this.InitializeComponent();
            this._buttonState = eButtonState.eNoRecordOperations;
            // Insert button visibility starts out equal to DesignMode as it reads during
            // construction.
            this.ButtonInsert = DesignMode;
            // With VirtualMode on and AutoGenerateColumns off, the grid holds no data itself;
            // RowCount is set by Rebind/AppendRow/InsertRow and each visible cell asks for its
            // value through CellValueNeeded.
            this.grid.VirtualMode = true;
            this.grid.AutoGenerateColumns = false;
            // The find helper receives a delegate that, given the search text, yields the matching
            // cells; CellsContainingTextQuery supplies that list on each search.
            this._findHelper = new GridFindHelper(this.grid, text => this.CellsContainingTextQuery(text));
            this.FieldList = new ObservableCollection<GridField>();
            // FieldList is created before the subscription so UpdateFieldList has a collection to
            // watch; the subscription itself is made only in design mode.
            this.EnableFieldListUpdates(true);
        }

        /// <summary>
        /// Subscribes or unsubscribes UpdateFieldList on FieldList changes, but only in design
        /// mode; at run time it does nothing, so editing FieldList then does not rewrite _fields.
        /// PopulateGridDetailsFromFieldString wraps its Clear/Add sequence in false/true calls so
        /// parsing does not rewrite the string being parsed, and Dispose calls it with false.
        /// </summary>
        private void EnableFieldListUpdates(bool value)
        {
            if (FieldExtensions.IsInDesignMode(this) || DesignMode)
            {
                if (value)
                {
                    this.FieldList.CollectionChanged += this.UpdateFieldList;
                }
                else
                {
                    this.FieldList.CollectionChanged -= this.UpdateFieldList;
                }
            }
        }

        /// <summary>
        /// Rebuilds the raw Fields text from the list, one ToFieldString line per field joined with
        /// the platform newline, which is the same line-per-field shape
        /// PopulateGridDetailsFromFieldString splits apart.
        /// </summary>
        private void UpdateFieldList(object sender, NotifyCollectionChangedEventArgs e)
        {
            this._fields = string.Join(System.Environment.NewLine, this.FieldList.Select(l => l.ToFieldString()));
        }

        /// <summary>
        /// Supplies each painted cell from _tableCache, clamping the row index into the table. For
        /// example, with 3 cached rows a request for row 5 returns row 2's value, and a negative
        /// index returns row 0's.
        /// </summary>
        private void grid_CellValueNeeded(object sender, DataGridViewCellValueEventArgs eventArgs)
        {
            // If there is nothing to get value from, just return empty string.
            if (this._tableCache.Rows.Count == 0)
            {
                eventArgs.Value = string.Empty;
                return;
            }

            // Otherwise, get the value of the cell.
            int rowIndex = eventArgs.RowIndex;
            
            // Make sure we don't access value outside of the bounds of the datatable.
            if (rowIndex > this._tableCache.Rows.Count - 1)
            {
                rowIndex = this._tableCache.Rows.Count - 1;
            }

            // Make sure we don't access value outside of the bounds of the datatable.
            // This was required because somehow we would Edit a grid in such a way as
            // to break the bounds of the datatable but of course the value was still
            // being redrawn as it changed it's position.
            if (rowIndex < 0)
            {
                rowIndex = 0;
            }

            // The grid column index is used directly as the DataTable column index, so the table's
            // columns must be in the same order as the grid's columns.
            eventArgs.Value = this._tableCache.Rows[rowIndex][eventArgs.ColumnIndex];
        }

        /// <summary>
        /// Stores a committed edit into the cached table; unlike the read path, the row index is
        /// used as given, without clamping.
        /// </summary>
        private void grid_CellValuePushed(object sender, DataGridViewCellValueEventArgs eventArgs)
        {
            // If there isn't anything to set the value on, just move on.
            if (this._tableCache.Rows.Count == 0)
            {
                return;
            }

            // Otherwise, set the value.
            this._tableCache.Rows[eventArgs.RowIndex][eventArgs.ColumnIndex] = eventArgs.Value;
        }

        /// <summary>
        /// Raised by the grid when it needs a new row; the host receives the same AddRecord event
        /// as the Add button, but without the validation, enabled check or _buttonState guard that
        /// cmdAdd_Click applies.
        /// </summary>
        private void grid_NewRowNeeded(object sender, DataGridViewRowEventArgs eventArgs)
        {
            EventFiringProxy.Fire(this.AddRecord, this, EventArgs.Empty);
        }

        private void grid_CancelRowEdit(object sender, QuestionEventArgs eventArgs)
        {
            // The purpose of this method is to suppress the dialog box which asks you
            // whether you want to cancel the edit.
            eventArgs.Response = false;
        }

        /// <summary>
        /// The grid's own removal is cancelled so that rows leave only through DeleteSelectedRows,
        /// which asks the host via DeleteRecord and then keeps the grid, _tableCache and
        /// EnabledStates removed at the same index.
        /// </summary>
        private void grid_UserDeletingRow(object sender, DataGridViewRowCancelEventArgs eventArgs)
        {
            eventArgs.Cancel = true;
            DeleteSelectedRows(sender);
        }

        /// <summary>
        /// Context menu contents depend on where the last mouse-down landed: on a cell, the base
        /// class builds the menu for that cell's column UIID and record; otherwise a menu carrying
        /// an "Add" item gets Add and Remove greyed out; any other menu gives null.
        /// </summary>
        protected override ContextMenu UpdateFleetProContextMenuItems(ContextMenu menu)
        {
            if (this._cellClick)
            {
                var wrapper = this.WrapperCtrlItem;

                // _hitRow is zero-based while record numbers are one-based, so a click on the
                // first row reports record 1.
                var recordNumber = this._hitRow + 1;

                var uiid = ((IXpaDataGridViewColumn)this.grid.Columns[this._hitColumn]).UIID;

                return this.UpdateFleetProContextMenuItems(menu, wrapper, uiid, recordNumber);
            }
            else if (menu.MenuItems.ContainsKey("Add"))
            {
                // FlipChart menu.
                menu.MenuItems["Add"].Enabled = false;
                menu.MenuItems["Remove"].Enabled = false;

                return menu;
            }

            return null;
        }

        /// <summary>
        /// Cut, Copy and Paste items are looked up by Name and created only when missing, so
        /// reopening the same menu neither duplicates items nor attaches their click handlers
        /// twice; their Enabled states are recomputed on each call.
        /// </summary>
        protected override ContextMenu UpdateClipboardMenuItems(ContextMenu menu)
        {
            var copyMenu = menu;

            if (this.grid != null)
            {
                if (menu.MenuItems["Cut"] == null)
                {
                    menu.MenuItems.Add(Resources.Cut).Name = "Cut";
                    menu.MenuItems["Cut"].Click += this.CutHandler;
                }

                if (menu.MenuItems["Copy"] == null)
                {
                    menu.MenuItems.Add(Resources.Copy).Name = "Copy";
                    menu.MenuItems["Copy"].Click += this.CopyHandler;
                }

                if (menu.MenuItems["Paste"] == null)
                {
                    menu.MenuItems.Add(Resources.Paste).Name = "Paste";
                    menu.MenuItems["Paste"].Click += this.PasteHandler;
                }

                // AllowPaste reads the clipboard and, with a pending multi-row paste, may validate
                // and commit the current cell's edit, so opening the menu can push a value to the
                // transformer.
                menu.MenuItems["Cut"].Enabled = this.AllowCut();
                menu.MenuItems["Copy"].Enabled = this.AllowCopy();
                menu.MenuItems["Paste"].Enabled = this.AllowPaste();
            }

            return copyMenu;
        }

        /// <summary>
        /// Cut applies only to text inside one cell being edited: no whole rows selected, exactly
        /// one selected cell, that cell the current one in edit mode, not a combo cell, and a
        /// non-empty text selection as reported by _selectedText.
        /// </summary>
        private bool AllowCut()
        {
            if (this.grid.SelectedRows.Count == 0 && this.grid.SelectedCells.Count == 1)
            {
                if (this.grid.CurrentCell != null)
                {
                    if (this.grid.CurrentCell.IsInEditMode)
                    {
                        if (!(this.grid.CurrentCell is DataGridViewComboBoxCell))
                        {
                            // _selectedText returns the editing TextBox's selected text here, so a
                            // cell in edit mode with nothing highlighted does not allow cut.
                            if (!string.IsNullOrEmpty(this._selectedText))
                            {
                                return true;
                            }
                        }
                    }
                }
            }

            return false;
        }

        /// <summary>
        /// Copy needs at least one selected cell; the content copied is worked out in Copy.
        /// </summary>
        private bool AllowCopy()
        {
            if (this.grid.SelectedCells.Count > 0)
            {
                return true;
            }

            return false;
        }

        /// <summary>
        /// Clipboard text with a line break or a tab means rows. A single cell takes a paste only while in
        /// edit mode, and rows are accepted only when the grid can add records and any pending cell
        /// edit validates.
        /// </summary>
        private bool AllowPaste()
        {
            // A grid disabled through SetDisabled refuses every paste, whatever the clipboard
            // holds.
            if (this._wholeGridDisabled)
            {
                // Whole grid disabled.
                return false;
            }

            var canpaste = false;
            var clipboardText = Clipboard.GetText();
            // Text with a line break or a tab is treated as rows, so "a\tb" on one line still
            // counts as a multi-row paste; an empty clipboard gives an empty string and so counts
            // as a single-cell paste.
            var canpaterows = clipboardText.Contains(System.Environment.NewLine) || clipboardText.Contains("\t");

            // With one selected cell and single-line text, the paste goes into that cell's editor,
            // which must already be in edit mode.
            if (this.grid.SelectedCells.Count == 1 && !canpaterows)
            {
                // Copy/paste within the same grid, one cell.
                canpaste = this.grid.SelectedCells[0].IsInEditMode;
            }
            else if (this.ButtonAdd || this.AddDeleteViaPageNavigator)
            {
                // Want to copy multiple rows to the current grid.
                if (canpaterows)
                {
                    // Validating the pending edit first means the value being typed is checked
                    // and, when changed and allowed, sent to the transformer before rows are
                    // imported over it.
                    if (this.grid.CurrentCell != null && this.grid.CurrentCell.IsInEditMode)
                    {
                        canpaste = this.ValidateFieldChange(this.grid.CurrentCell.ColumnIndex, this.grid.CurrentCell.RowIndex);
                    }
                    else
                    {
                        canpaste = true;
                    }
                }
            }

            return canpaste;
        }

        /// <summary>
        /// Control (with no other modifier) plus a left click on the layout panel raises the
        /// display-UIID event with this control's Name and ID.
        /// </summary>
        private void LayoutPanel_MouseClick(object sender, MouseEventArgs e)
        {
            if (e.Button == MouseButtons.Left && ModifierKeys == Keys.Control)
            {
                // Just display the field info on the field itself, don't display on parent fields.
                this.RaiseDisplayUiidEvent(this, new EventArgs<string[]>(new string[] { this.Name, this.ID }));
            }
        }

        /// <summary>
        /// Header clicks do nothing while the whole grid is disabled or when the column does not
        /// implement IXpaDataGridViewColumn.
        /// </summary>
        private void grid_MouseHeaderClick(object sender, DataGridViewCellMouseEventArgs e)
        {
            if (this._wholeGridDisabled)
            {
                return;
            }

            if (this.grid.Columns[e.ColumnIndex] is IXpaDataGridViewColumn)
            {
                var column = (IXpaDataGridViewColumn)this.grid.Columns[e.ColumnIndex];

                // ModifierKeys must equal Keys.Control exactly, so Ctrl+Shift+click neither shows
                // the UIID nor sorts; a plain left click sorts only when Sortable is true.
                if (e.Button == MouseButtons.Left && ModifierKeys == Keys.Control)
                {
                    this.RaiseDisplayUiidEvent(this, new EventArgs<string[]>(new[] { this.grid.Columns[e.ColumnIndex].HeaderText, column.UIID }));
                }
                else if (e.Button == MouseButtons.Left && this.Sortable)
                {
                    this.SortColumn(e.ColumnIndex);
                }
            }
        }

        /// <summary>
        /// No sorting happens here: the grid columns are NotSortable, and the host receives
        /// SortColumnByUIID with the column's UIID to reorder the data. Nothing is raised when
        /// there is no current cell or when its pending edit fails validation.
        /// </summary>
        private void SortColumn(int ColIndex)
        {
            var column = (IXpaDataGridViewColumn)this.grid.Columns[ColIndex];

            // If the current grid row has valid changes, go ahead and fire the
            // SortColumnByUIID event.
            if (this.grid.CurrentCell != null && this.ValidateFieldChange(this.grid.CurrentCell.ColumnIndex, this.grid.CurrentCell.RowIndex))
            {
                UserLog.LogInfo("Sorting by '{0}'.", this.grid.Columns[ColIndex].HeaderText);

                // Validation has already committed any allowed pending edit, so the host sorts
                // data that includes it.
                EventFiringProxy.Fire(this.SortColumnByUIID, this, new EventArgs<string>(column.UIID));
            }
        }

        /// <summary>
        /// Raised whenever we want to populate a column header.
        /// </summary>
        public event EventHandler<GetLabelEventArgs> GetLabel;

        /// <summary>
        /// Raised to query validation string.
        /// </summary>
        public event EventHandler<GetStringEventArgs> GetValidationString;

        /// <summary>
        /// Raised by ImportRecords with the visible UIIDs, the UIIDs of read-only fields and the
        /// one-based numbers of rows the user agreed to overwrite, which may be an empty list.
        /// </summary>
        public event EventHandler<ImportRecordsByPasteEventArgs> ImportRecordByPaste;

        /// <summary>
        /// Matrix indexed [row][column] in grid order; grid_CellFormatting turns each entry into
        /// the cell's ReadOnly flag and background colour. AppendRow, InsertRow and
        /// DeleteSelectedRows keep its rows in step with the grid rows, and the setter stores the
        /// caller's list itself.
        /// </summary>
        private List<List<bool>> EnabledStates
        {
            get { return this._arrEnabledDisabledState; }
            set { this._arrEnabledDisabledState = value; }
        }

        /// <summary>
        /// Gets the name of the field.
        /// </summary>
        /// <returns></returns>
        public override string GetName()
        {
            // Reports the current cell's column header, or the first column's header while there
            // is no current cell.
            if (this.grid.CurrentCell == null && this.grid.ColumnCount > 0)
            {
                return this.grid.Columns[0].HeaderText;
            }

            return this.grid.Columns[this.grid.CurrentCell.ColumnIndex].HeaderText;
        }

        /// <summary>
        /// Gets the value of the field.
        /// </summary>
        /// <returns></returns>
        public override object GetValue()
        {
            // While a cell is being edited the live, uncommitted content is returned: the TextBox
            // text, or for a combo its SelectedValue (the item key). Otherwise the committed cell
            // value is returned, or null when there is no current cell.
            object returnValue = null;
            var gridCell = this.grid.CurrentCell;

            if (gridCell != null)
            {
                // Any other editing control type throws, so new column types need a branch here.
                if ((this.grid.EditingControl != null))
                {
                    if (this.grid.EditingControl is DataGridViewTextBoxEditingControl)
                    {
                        return this.grid.EditingControl.Text;
                    }
                    else if (this.grid.EditingControl is DataGridViewComboBoxEditingControl)
                    {
                        // Value for Combo boxes will be stored as KeyValuePairs.
                        return ((DataGridViewComboBoxEditingControl)this.grid.EditingControl).SelectedValue;
                    }
                    else
                    {
                        // This should never happen
                        throw new ApplicationException(string.Format("Unhandled grid editing control of type {0}", this.grid.EditingControl.GetType()));
                    }
                }
                else
                {
                    returnValue = gridCell.Value;
                }
            }

            return returnValue;
        }

        /// <summary>
        /// Sets the value of the field.
        /// </summary>
        /// <param name="newValue">New value.</param>
        /// <returns></returns>
        public override void SetValue(object newValue)
        {
            // The value is stored in string form (Convert.ToString turns null into an empty
            // string), and in virtual mode the assignment reaches _tableCache through
            // grid_CellValuePushed.
            this.InvokeIfRequired<object>(() =>
            {
                string val = Convert.ToString(newValue);
                this.grid.CurrentCell.Value = val;
                return val;
            });
        }

        /// <summary>
        /// Sets the name of the field.
        /// </summary>
        /// <param name="newName">New name.</param>
        /// <returns></returns>
        public override void SetName(string newName)
        {
        }

        /// <summary>
        /// Same column choice as GetName, returning the column's UIID instead of its header.
        /// </summary>
        public override string GetUIID()
        {
            if (this.grid.CurrentCell == null && this.grid.ColumnCount > 0)
            {
                return ((IXpaDataGridViewColumn)this.grid.Columns[0]).UIID;
            }

            return ((IXpaDataGridViewColumn)this.grid.Columns[this.grid.CurrentCell.ColumnIndex]).UIID;
        }

        /// <summary>
        /// Replaces the whole enabled-state matrix and repaints every cell so grid_CellFormatting
        /// applies it; ignored while the whole grid is disabled, so a matrix delivered in that
        /// state is dropped.
        /// </summary>
        public void SetEnabledDisabledState(List<List<bool>> arrEnabledDisabledState)
        {
            if (this._wholeGridDisabled)
            {
                return;
            }

            // The list itself is kept, not a copy, so later changes the caller makes to it show on
            // the next repaint.
            this.EnabledStates = arrEnabledDisabledState;
            this.grid.Refresh();
        }

        /// <summary>
        /// Sets the enabled disabled state.
        /// </summary>
        /// <param name="arrEnabledDisabledState">State of the arr enabled disabled.</param>
        /// <param name="recordNumber">The record number.</param>
        public void SetEnabledDisabledState(List<List<bool>> arrEnabledDisabledState, int recordNumber)
        {
            if (this._wholeGridDisabled)
            {
                return;
            }

            this.EnabledStates = arrEnabledDisabledState;

            // Force a refresh.
            if (recordNumber > 0)
            {
                // InvalidateRow takes a zero-based index, so record 3 repaints grid row 2.
                this.grid.InvalidateRow(recordNumber - 1);
            }
        }

        /// <summary>
        /// Makes the one-based rowNumber the current, selected row. The current cell moves to the
        /// first column whose EnabledStates entry is true; when no column is enabled the current
        /// cell stays where it was and the row is still selected. For example, rowNumber 3 with
        /// EnabledStates[2] = [false, true] makes cell (row 2, column 1) current.
        /// </summary>
        public void SetSelectedRow(int rowNumber)
        {
            if (this.grid.CurrentRow != null)
            {
                // Nothing to do if the requested row is already the current row.
                if (rowNumber - 1 == this.grid.CurrentRow.Index)
                {
                    return;
                }
            }

            // Numbers outside 1..Rows.Count are ignored, so 0 selects nothing.
            if (this.grid.Rows.Count >= rowNumber && rowNumber > 0)
            {
                // EnabledStates must hold at least rowNumber rows with one entry per column,
                // otherwise the lookup below throws.
                if (this.grid.CurrentCell == null || this.grid.CurrentCell.RowIndex != rowNumber - 1)
                {
                    // Make the first enabled cell of the row the current cell.
                    for (var ix = 0; ix <= this.grid.ColumnCount - 1; ix++)
                    {
                        // Disabled cells are skipped so the current cell never starts on a cell
                        // the user cannot edit.
                        if (this.EnabledStates[rowNumber - 1][ix])
                        {
                            this.grid.CurrentCell = this.grid.Rows[rowNumber - 1].Cells[ix];
                            break;
                        }
                    }
                }

                // Selection is set after the current cell moves, because moving the current cell
                // can change the selection.
                this.grid.Rows[rowNumber - 1].Selected = true;
            }
        }

        /// <summary>
        /// Sets the value.
        /// </summary>
        /// <param name="uiid">The uiid.</param>
        /// <param name="recordNumber">The record number.</param>
        /// <param name="value">The value.</param>
        public void SetValue(string uiid, int recordNumber, object value)
        {
            // recordNumber is one-based. Record 0 fails this range check and is ignored.
            if (recordNumber > 0 && recordNumber <= this.grid.Rows.Count)
            {
                // Each grid column is cast to IXpaDataGridViewColumn; NewColumn creates only such
                // columns.
                foreach (IXpaDataGridViewColumn col in this.grid.Columns)
                {
                    if (col.UIID == uiid)
                    {
                        // An id-tracker column first gets this record's combo data source filled
                        // with the value, so the combo has a matching item to show.
                        var idTrackerColumn = col as XpaDataGridViewIdTrackerColumn;
                        if (idTrackerColumn != null)
                        {
                            // Populate the rhs of the combo box with the correct value.
                            idTrackerColumn.PopulateCellDatasource(recordNumber, Convert.ToString(value));
                        }

                        // A value read again unchanged (a tier's read can write it back) leaves a pick
                        // in the cell's editing control that is not yet committed as it is.
                        bool changed = Convert.ToString(this.grid.Rows[recordNumber - 1].Cells[col.Index].Value) != Convert.ToString(value);

                        // Set row and col values
                        this.grid.Rows[recordNumber - 1].Cells[col.Index].Value = value;

                        // Refresh the cell too.
                        if (recordNumber > 0)
                        {
                            this.grid.InvalidateRow(recordNumber - 1);
                        }

                        // Trap to commit pending edit changes.
                        // Without this the invalidate call does not take effect.
                        if (changed)
                        {
                            // RefreshEdit reloads the editing control from the cell and drops
                            // whatever was typed, so it runs only when the value actually changed;
                            // an unchanged read-back leaves the user's pending pick alone.
                            this.grid.RefreshEdit();
                            // Mono's RefreshEdit shows a combo's first option: the edited cell's list shows its new value.
                            var combo = this.grid.EditingControl as ComboBox;
                            if (combo != null && this.grid.CurrentCell == this.grid.Rows[recordNumber - 1].Cells[col.Index])
                            {
                                combo.SelectedValue = Convert.ToString(value);
                            }
                        }
                        // Only the first column with a matching UIID is updated.
                        break;
                    }
                }
            }
        }

        public override int GetRecordNr()
        {
            // Note: grid.CurrentRow.Index can be out of range because CurrentRow does not get updated
            // until you try to do an edit in a cell.    I.e. highlighting a bunch of rows and pressing
            // remove will not be handled correctly unless we touch a grid cell or in some other way
            // modify CurrentRow.
            if (this.grid.Rows.Count == 0 || this.grid.CurrentRow == null)
            {
                return 0;
            }

            // CurrentRow.Index is zero-based; the reported record number is one-based, e.g. index
            // 0 gives record 1.
            return this.grid.CurrentRow.Index + 1;
        }

        /// <summary>
        /// Reports true whatever the control's actual Visible state.
        /// </summary>
        public override bool GetVisible()
        {
            return true;
        }

        /// <summary>
        /// fldGridField.SelectAll version
        /// </summary>
        public override void SelectAll()
        {
            // In a text cell being edited this selects the text in its editor (the control
            // captured by EditingControlShowing); otherwise every cell of the grid is selected.
            if (this.grid.SelectedCells.Count > 0)
            {
                var cell = this.grid.SelectedCells[0];
                // EditType is compared to the TextBox editing type, so combo cells fall through to
                // selecting the whole grid.
                if (cell.IsInEditMode && cell.EditType == typeof(DataGridViewTextBoxEditingControl))
                {
                    var txtBox = (TextBox)(DataGridViewTextBoxEditingControl)this._curEditControl;
                    txtBox.SelectAll();
                    return;
                }
            }

            // Otherwise just usual behavior for a grid.
            this.grid.SelectAll();
        }

        public override void SetDisabled()
        {
            this.SetEnabledState(false);
        }

        /// <summary>
        /// Enabling does not restore per-cell states, because disabling overwrote them with false;
        /// a fresh matrix is therefore fetched from the host (keyed by the grid ID) before the
        /// columns are switched back on.
        /// </summary>
        public override void SetEnabled()
        {
            // First retrieve the standard enabled disabled collection
            var e = new GetCellEnabledDisabledEventArgs(this.GetGridID());
            // The host fills e.EnabledStates in its handler; that result replaces the current
            // matrix.
            EventFiringProxy.Fire(this.GetCellEnabledDisabledStates, this, e);
            this.EnabledStates = e.EnabledStates;
            // SetEnabledState(true) only recolours headers and re-enables buttons; the fetched
            // matrix decides which cells are editable.
            this.SetEnabledState(true);
        }

        /// <summary>
        /// Applies the state to each column and to the Add, Repeat, Delete and move buttons.
        /// Disabling writes false into every row's entry for every column of EnabledStates.
        /// </summary>
        private void SetEnabledState(bool enabled)
        {
            // Set all the columns readonly.
            for (int i = 1; i <= this.grid.Columns.Count; i++)
            {
                this.SetColumnEnabled(this.grid.Columns[i - 1], enabled);
            }

            // Other methods test this flag to ignore header clicks, pastes and enabled-state
            // updates while the grid is disabled.
            this._wholeGridDisabled = !enabled;

            this.cmdAdd.Enabled = enabled;
            this.cmdRepeat.Enabled = enabled;
            this.cmdDelete.Enabled = enabled;
            this.MoveUpButton.Enabled = enabled;
            this.MoveDownButton.Enabled = enabled;
        }

        /// <summary>
        /// Reflects only the whole-grid switch set by SetEnabled/SetDisabled, not individual cells
        /// or columns.
        /// </summary>
        public override bool GetEnabled()
        {
            return !this._wholeGridDisabled;
        }

        /// <summary>
        /// SetFocus, SetHelpID, SetInvisible, SetRecordNumber and SetUIWidth have empty bodies, so
        /// calls made through the base field interface leave this grid unchanged.
        /// </summary>
        public override void SetFocus()
        {
        }

        public override void SetHelpID(int HelpID)
        {
        }

        public override void SetInvisible()
        {
        }

        public override void SetRecordNumber(int newRecordNumber)
        {
            // This method has no implementation.
        }

        public override void SetUIWidth(int uiWidth)
        {
        }

        /// <summary>
        /// Adds one record at the end. Only the first row of enabledDisabledStates is used, copied
        /// entry by entry as the new row's states. newRow should come from NewRow so it belongs to
        /// _tableCache; DataRowCollection.Add rejects a row that belongs to another table.
        /// </summary>
        public void AppendRow(System.Data.DataRow newRow, List<List<bool>> enabledDisabledStates)
        {
            int ix = 0;
            int iy = 0;

            // Add a new element for the appended row.
            this.EnabledStates.Add(new List<bool>());

            // Index of the row just added, which equals the new record's zero-based position.
            iy = this.EnabledStates.Count - 1;

            // Now populate this element with the correct values.
            for (ix = 0; ix <= enabledDisabledStates[0].Count - 1; ix++)
            {
                this.EnabledStates[iy].Add(enabledDisabledStates[0][ix]);
            }

            // States and cached data are added before RowCount grows, so when the grid asks for
            // the new row's values and formatting they already exist.
            this._tableCache.Rows.Add(newRow);
            // In virtual mode raising RowCount by one creates the display row; the new last row is
            // then selected by its one-based number, which equals the new RowCount.
            this.grid.RowCount = this.grid.RowCount + 1;

            // The trap for set selected row stops us from double firing rowchanged
            this.SetSelectedRow(this.grid.RowCount);
        }

        /// <summary>
        /// Gets the grid ID.
        /// </summary>
        /// <returns></returns>
        public string GetGridID()
        {
            return this.ID;
        }

        /// <summary>
        /// Pipe-separated UIIDs of the visible fields in column order; fields A and B give "A|B".
        /// Populate passes it to GetArrayValues, and ImportRecords splits it on '|' again.
        /// </summary>
        public string GetUIIDList()
        {
            const string VbFs = "|";
            return string.Join(VbFs, this.VisibleFields.Select(f => f.Uiid));
        }

        /// <summary>
        /// Inserts a record at the zero-based position recordNumber, unlike the one-based numbers
        /// used elsewhere: recordNumber 2 puts the row third, then SetSelectedRow(3) selects it. As
        /// in AppendRow, only the first row of enabledDisabledStates is used.
        /// </summary>
        public void InsertRow(DataRow newRow, List<List<bool>> enabledDisabledStates, int recordNumber)
        {
            int ix = 0;

            // The states row, the cached data row and the display row are inserted at the same
            // index so [row][column] lookups stay aligned.
            this.EnabledStates.Insert(recordNumber, new List<bool>());

            for (ix = 0; ix <= enabledDisabledStates[0].Count - 1; ix++)
            {
                this.EnabledStates[recordNumber].Add(enabledDisabledStates[0][ix]);
            }

            this._tableCache.Rows.InsertAt(newRow, recordNumber);

            // This grid.Inserting flag and sequence of statements here is very important.
            this.grid.Inserting = true; 
            // AddedRowIndex tells the grid where the row went before RowCount grows; the Inserting
            // flag is set around that growth only.
            this.grid.AddedRowIndex = recordNumber;

            this.grid.RowCount = this.grid.RowCount + 1;

            // Only used to block the selection row change from working
            // when we move a record up and down the list.
            this.grid.Inserting = false;

            // The trap for set selected row stops us from double firing rowchanged
            this.SetSelectedRow(recordNumber + 1);

            // Insert reads this flag after raising InsertRecord to learn that the host actually
            // inserted a row.
            this._newRowAddedOK = true;
        }

        /// <summary>
        /// Disables the first column whose visible field has this UIID, clearing its entry in every
        /// row of EnabledStates; ignored while the whole grid is disabled.
        /// </summary>
        public void SetColumnDisabled(string uiid)
        {
            if (this._wholeGridDisabled)
            {
                return;
            }

            for (int ix = 1; ix <= this.grid.Columns.Count; ix++)
            {
                // Grid column ix-1 is matched through VisibleFields[ix-1], which relies on the
                // grid's columns being in VisibleFields order.
                if (this.VisibleFields[ix - 1].Uiid == uiid)
                {
                    this.SetColumnEnabled(this.grid.Columns[ix - 1], false);
                    return;
                }
            }
        }

        /// <summary>
        /// Only restores the header colour and repaints; entries that were cleared in EnabledStates
        /// stay false until a new matrix arrives through SetEnabledDisabledState.
        /// </summary>
        public void SetColumnEnabled(string uiid)
        {
            if (this._wholeGridDisabled)
            {
                return;
            }

            for (int ix = 1; ix <= this.grid.Columns.Count; ix++)
            {
                if (this.VisibleFields[ix - 1].Uiid == uiid)
                {
                    this.SetColumnEnabled(this.grid.Columns[ix - 1], true);
                    return;
                }
            }
        }

        /// <summary>
        /// Sets the columns in the grid.
        /// </summary>
        public void SetColumns()
        {
            // Adds one column per visible field to the grid without clearing the existing columns,
            // so it is meant to follow PopulateGridDetailsFromFieldString, which clears them.
            foreach(var field in this.VisibleFields)
            {
                string uiid = field.Uiid;

                var args = new GetLabelEventArgs(uiid);
                // The host supplies the header text for the UIID through GetLabel; no answer or an
                // empty one gives "Undefined".
                EventFiringProxy.Fire(this.GetLabel, this, args);
                string fieldLabel  = args.FieldLabel;
                
                fieldLabel = string.IsNullOrEmpty(fieldLabel) ? "Undefined" : fieldLabel;

                if (fieldLabel == "Unbadged" && !CommonGlobals.IsExecutingFromIDE())
                {
                    // We dont want unbadged columns to show up anywhere but in the tslconfig.
                    continue;
                }

                // NewColumn treats a converted width of 0 as "fill the remaining space".
                int width = CommonGlobals.ConvertTwipsToPixels(field.Width);

                string editMask = field.Mask;
                // InStr is one-based and returns 0 when absent. For "###.## log" the space is at
                // position 7, so Left keeps 6 characters: "###.##".
                if (Strings.InStr(1, editMask, " ", CompareMethod.Binary) > 0)
                {
                    // Logfile messages will cause trouble.  Let's get rid of them.
                    editMask = Strings.Left(editMask, Strings.InStr(1, editMask, " ", CompareMethod.Binary) - 1);
                }

                // Localisation is applied after the cut, so only the mask part is translated.
                editMask = CommonGlobals.LocalizeString(editMask);

                this.NewColumn(field.FieldType, uiid, fieldLabel, width, editMask, field.ReadOnly);
            }
        }

        /// <summary>
        /// Creates a text, id-tracker or combo column for the field, marks it with UIID, type and
        /// mask, and adds it to the grid. Combo and id-tracker columns ask for their items through
        /// GetComboItemsHandler, and text columns take their input length limit from the
        /// transformer.
        /// </summary>
        private void NewColumn(GridFieldType columnType, string uiid, string caption, int width, string editMask, bool readOnly)
        {
            DataGridViewColumn newCol = null;
            // Six pixels are added to every explicit width; a field converted to 100 pixels gets a
            // 106-pixel column.
            var resizingFlag = 6;
            int uiWidth = 0;

            switch (columnType)
            {
                case GridFieldType.Text:
                    {
                        newCol = new XpaDataGridViewTextBoxColumn();
                        var newTextCol = (DataGridViewTextBoxColumn)newCol;

                        // A positive UI width becomes the most characters the text cell accepts; 0
                        // or less leaves the grid's default limit.
                        uiWidth = modProjectGlobals.TransformerInterface.GetUIWidthByUIID(uiid);
                        if (uiWidth > 0)
                        {
                            newTextCol.MaxInputLength = uiWidth;
                        }
                        break;
                    }

                case GridFieldType.IdTracker:
                    {
                        newCol = new XpaDataGridViewIdTrackerColumn();
                        var newIdTrackerCol = (XpaDataGridViewComboBoxColumn)newCol;
                        // The id-tracker column is cast to the combo column type, so it gets its
                        // items through the same handler as plain combos.
                        newIdTrackerCol.GetComboItemsEvent += this.GetComboItemsHandler;
                        break;
                    }

                case GridFieldType.Combo:
                    {
                        newCol = new XpaDataGridViewComboBoxColumn();
                        var newComboCol = (XpaDataGridViewComboBoxColumn)newCol;
                        newComboCol.GetComboItemsEvent += this.GetComboItemsHandler;
                        break;
                    }
            }

            // A unique name for the column is required if you want to be able to use the Grids Columns(NAME) object.
            var newExtendedCol = (IXpaDataGridViewColumn)newCol;
            // The UIID recorded here is how GetUIID, SetValue, sorting, validation and
            // drag-and-drop map a grid column back to a transformer field.
            newExtendedCol.UIID = uiid;
            newExtendedCol.FieldType = columnType;
            newExtendedCol.EditMask = editMask;

            newCol.HeaderText = caption;
            newCol.Visible = true;
            newCol.DefaultCellStyle.Font = new Font("Arial", 8.0f);
            newCol.ReadOnly = readOnly;
            newCol.DataPropertyName = uiid;
            newCol.Name = uiid;

            // The grid's own sorting is off; header clicks go through grid_MouseHeaderClick and
            // the host sorts via SortColumnByUIID.
            newCol.SortMode = DataGridViewColumnSortMode.NotSortable;

            if (width == 0)
            {
                newCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
            }
            else
            {
                // Only a width of exactly 0 selects Fill mode; any other width is fixed.
                newCol.Width = width + resizingFlag;
            }

            // Columns are appended in call order, which fixes the column indexes used against
            // _tableCache and EnabledStates.
            this.grid.Columns.Add(newCol);
        }

        /// <summary>
        /// Populates this grid.
        /// </summary>
        private void Populate()
        {
            // This duplicates the heart of the Rebind function but is an abridged version
            // made to suit the demands of complex filter relationships.
            var theGrid = (Igrid)this;
            // The transformer fills a fresh table and state matrix for the visible UIIDs and
            // per-field enable-by-cell flags; when it reports failure the grid keeps its old data.
            var arrStateCollection = new List<List<bool>>();
            var theTable = new DataTable();

            if (modProjectGlobals.TransformerInterface.GetArrayValues(theGrid.GetUIIDList(), theTable, ref arrStateCollection, theGrid.GetEnableByCellCollection(), 0))
            {
                // Rebind swaps in the new table and row count before the states arrive;
                // grid_CellFormatting's bounds check covers any repaint in between.
                this.Rebind(theTable);

                // Refresh column.
                this.grid.RefreshColumnDataSources();
                // The call is made through Igrid, and SetEnabledDisabledState drops the matrix
                // while the whole grid is disabled.
                theGrid.SetEnabledDisabledState(arrStateCollection);
            }
        }

        /// <summary>
        /// Rebinds the specified table.
        /// </summary>
        /// <param name="table">The table.</param>
        private void Rebind(DataTable table)
        {
            // The inner grid takes the control's Name, and the data cache is replaced by the given
            // table itself, not a copy.
            this.grid.Name = this.Name;

            this._tableCache = table;

            // Setting RowCount in virtual mode makes the grid ask for each visible cell's value
            // from the new cache.
            this.grid.RowCount = table.Rows.Count;

            // Change row height to fit grid cell contents if there are rows.
            if (this.grid.RowCount > 0)
            {
                // Recomputes row heights from row 0 through the last row so they fit the new
                // contents.
                this.grid.UpdateRowHeightInfo(0, true);

                // Mono keeps the first shown row of a longer table that was scrolled, past the
                // rows of this one, and then draws none above it.
                if (this.grid.FirstDisplayedScrollingRowIndex >= this.grid.RowCount)
                {
                    this.grid.FirstDisplayedScrollingRowIndex = 0;
                }
            }

            // DeleteSelectedRows clears this before raising DeleteRecord; finding it set
            // afterwards means the host reloaded the grid, so the deleted row is already gone.
            this._rebindOccured = true;
        }

        /// <summary>
        /// Rebind for FleetPro apps.
        /// </summary>
        /// <returns></returns>
        public bool Rebind()
        {
            // Rebind must masquerade as an ordinary Populate function.
            modProjectGlobals.TransformerInterface.RaiseMouseHourglass();
            // The hourglass cursor is shown while Populate fetches data; the method returns true
            // even when the transformer fetch fails.
            this.Populate();
            modProjectGlobals.TransformerInterface.RaiseMouseDefault();
            return true;
        }

        private void CopyHandler(object sender, EventArgs args)
        {
            this.Copy();
        }

        public override void Copy()
        {
            // Copy runs only with at least one selected cell; with several, whole rows are copied,
            // with one, just that cell's text.
            if (this.AllowCopy())
            {
                var getString = string.Empty;

                // Selecting the owning rows makes SelectedRows non-empty, so a multi-cell
                // selection is copied through GetStringFromSelectedRows.
                if (this.grid.SelectedCells.Count > 1)
                {
                    // Guarantee that if a single selected cell is part of a selection, 
                    // its entire row gets copied.  Required especially for ALL the content of multiple rows
                    // to get copied when using KEYBOARD COPY CMnD as opposed to the copy menu command.
                    foreach (DataGridViewCell cell in this.grid.SelectedCells)
                    {
                        cell.OwningRow.Selected = true;
                    }
                }

                if (this.grid.SelectedRows.Count > 0)
                {
                    getString = this.GetStringFromSelectedRows();
                }
                else if (this.grid.SelectedCells.Count == 1)
                {
                    // A single cell copies its editor's selected text while editing a text cell,
                    // otherwise its formatted value.
                    getString = this._selectedText;
                }

                if (!string.IsNullOrEmpty(getString))
                {
                    // An empty result leaves the clipboard unchanged.
                    SmartClipboard.SetText(getString);
                }
            }
        }

        private void CutHandler(object sender, EventArgs args)
        {
            this.Cut();
        }

        /// <summary>
        /// AllowCut guarantees a single text cell in edit mode with no rows selected, so
        /// Delete(null, false) removes the selected text from the editor instead of deleting rows.
        /// </summary>
        public override void Cut()
        {
            if (this.AllowCut())
            {
                this.Copy();

                // Delete works as it always does.
                this.Delete(null,false);
            }
        }

        private void DataGridView1_EditingControlShowing(object sender, DataGridViewEditingControlShowingEventArgs e)
        {
            // Kept so SelectAll, _selectedText and DeleteSelectedText can reach the editing
            // TextBox; it holds the last control the grid showed, which may be a combo editor.
            this._curEditControl = e.Control;
        }

        private void PasteHandler(object sender, EventArgs args)
        {
            this.Paste();
        }

        /// <summary>
        /// Multi-line or tabbed text is handed to the host as records via ImportRecords;
        /// single-line text replaces the selection in the cell's editor.
        /// </summary>
        public override void Paste()
        {
            if (this.AllowPaste())
            {
                string getClip = Clipboard.GetText();

                // This test matches AllowPaste, so text accepted there as rows is imported here.
                if (getClip.Contains(System.Environment.NewLine) || getClip.Contains("\t"))
                {
                    // In the original method (used in the Add button) we required that the cursor was in a grid cell before we would 
                    // attempt the paste.  However, we now make an attempt to paste if this is a multi-row operation.
                    UserLog.LogInfo("Pasting data:{0}{1}", System.Environment.NewLine, getClip);

                    this.ImportRecords();
                }
                else
                {
                    if (this.grid.SelectedCells.Count == 1)
                    {
                        DataGridViewCell selectedCell = null;
                        selectedCell = this.grid.SelectedCells[0];
                        if (selectedCell.IsInEditMode)
                        {
                            // Workaround that solves the pasting problem when we are in an edit state.
                            this._selectedText = getClip;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Reads or replaces text in the first selected cell. Reading gives the editor's selected
        /// text for a text cell in edit mode, otherwise the cell's formatted value; writing does
        /// anything only in a text cell in edit mode.
        /// </summary>
        private string _selectedText
        {
            get
            {
                // If we are within a grid cell, return the selection.
                if (this.grid.SelectedCells.Count > 0)
                {
                    DataGridViewCell selectedCell = null;
                    selectedCell = this.grid.SelectedCells[0];

                    // Can only select text if we are in edit mode in a text box cell.
                    if (selectedCell.IsInEditMode && selectedCell.EditType == typeof(DataGridViewTextBoxEditingControl))
                    {
                        var txtBox = (TextBox)(DataGridViewTextBoxEditingControl)this._curEditControl;
                        return txtBox.SelectedText;
                    }

                    // Outside text editing the whole formatted value stands in for the selection,
                    // which is what a one-cell Copy places on the clipboard.
                    return selectedCell.FormattedValue.ToString();
                }

                // Otherwise return empty string.
                return string.Empty;
            }

            set
            {
                // If we are within a grid cell, set the selection.
                if (this.grid.SelectedCells.Count > 0)
                {
                    DataGridViewCell selectedCell = null;
                    selectedCell = this.grid.SelectedCells[0];
                    if (selectedCell.IsInEditMode)
                    {
                        // Can only select text if we are in edit mode in a text box cell.
                        if (selectedCell.EditType == typeof(DataGridViewTextBoxEditingControl))
                        {
                            var txtBox = (TextBox)(DataGridViewTextBoxEditingControl)this._curEditControl;
                            // Setting TextBox.SelectedText replaces the highlighted text, or
                            // inserts at the caret when nothing is highlighted.
                            txtBox.SelectedText = value;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// With wholeRow false, rows are deleted only when whole rows are selected; otherwise the
        /// selected text in the cell being edited is removed.
        /// </summary>
        public override void Delete()
        {
            this.Delete(null,false);
        }

        /// <summary>
        /// Builds tab-separated text: a header line, then one line per selected row in grid order.
        /// Cells not selected leave their slot empty, so columns A,B,C with row values x,y,z give
        /// "A\tB\tC", newline, "x\ty\tz", newline.
        /// </summary>
        private string GetStringFromSelectedRows()
        {
            var sb = new StringBuilder();
            int ix = 0;
            // True only until the first header is written, so tabs go between headers and not
            // before the first.
            var writtenColumnHeader = true;

            foreach (DataGridViewColumn column in this.grid.Columns)
            {
                if (writtenColumnHeader)
                {
                    writtenColumnHeader = false;
                }
                else
                {
                    sb.Append("\t");
                }

                sb.Append(column.HeaderText);
            }

            // Need to flush with a line before adding rows.
            sb.Append(System.Environment.NewLine);

            // Rows are visited in grid order, not selection order.
            foreach (DataGridViewRow row in this.grid.Rows)
            {
                if (row.Selected)
                {
                    for (ix = 0; ix <= this.grid.ColumnCount - 1; ix++)
                    {
                        // We need one less tab than the number of colums (any more and there would
                        // be whitespace at the rhs of the xl spreadsheet.
                        if (ix > 0)
                        {
                            sb.Append("\t");
                        }

                        // An unselected cell in a selected row still gets its tab, keeping the
                        // remaining values under their headers.
                        if (row.Cells[ix].Selected)
                        {
                            sb.Append(row.Cells[ix].FormattedValue.ToString());
                        }
                    }

                    sb.Append(System.Environment.NewLine);
                }
            }

            return sb.ToString();
        }

        /// <summary>
        /// Gets the edit operations currently available.
        /// </summary>
        /// <returns></returns>
        public override eEditFlags GetEditOperations()
        {
            eEditFlags returnFlags = eEditFlags.eNONE;
            if (this.AllowCut())
            {
                returnFlags = returnFlags | eEditFlags.eCUT;
            }

            if (this.AllowCopy())
            {
                returnFlags = returnFlags | eEditFlags.eCOPY;
            }

            // AllowPaste reads the clipboard and may validate and commit the current cell's edit
            // as a side effect.
            if (this.AllowPaste())
            {
                returnFlags = returnFlags | eEditFlags.ePASTE;
            }

            return returnFlags;
        }

        /// <summary>
        /// Returns 0 here; the overload taking a FormToXml reports the stream of the navigator
        /// attached to this grid.
        /// </summary>
        public override int GetNavigatorStream()
        {
            return 0;
        }

        /// <summary>
        /// One EnableByCell flag per visible field, in column order, passed to the transformer with
        /// the UIID list in Populate.
        /// </summary>
        public bool[] GetEnableByCellCollection()
        {
            return this.VisibleFields.Select(f => f.EnableByCell).ToArray();
        }

        /// <summary>
        /// True when the first column's values, read as integers, never decrease from row to row;
        /// 1,3,3,7 passes, while 1,5,2 fails at 2. An empty grid counts as sorted.
        /// </summary>
        private bool FirstColumnIsSorted()
        {
            // int.MinValue marks "no previous row", so the first row is never compared;
            // Convert.ToInt32 of a null cell value gives 0.
            var lastValue = int.MinValue;
            var value = 0;
            var returnVal = true;

            if (this.grid.Rows.Count < 1)
            {
                // Nothing to do.  No errors.
                return true;
            }

            foreach (DataGridViewRow row in this.grid.Rows)
            {
                // Convert the first column of the rows to int and check they are sorted into ascending order.
                value = Convert.ToInt32(row.Cells[0].Value);
                // Equal neighbours are allowed; only a strictly smaller value ends the scan.
                if (lastValue != int.MinValue && value < lastValue)
                {
                    returnVal = false;
                    break;
                }

                lastValue = value;
            }

            return returnVal;
        }

        /// <summary>
        /// Returns true when there is no current cell or its pending edit validates; validation may
        /// push the edited value to the transformer.
        /// </summary>
        private bool ValidateCurrentCell()
        {
            var cell = this.grid.CurrentCell;

            if (cell == null)
            {
                return true;
            }

            // Stop if we can't save the current cell if validation fails.
            if (!this.ValidateFieldChange(cell.ColumnIndex, cell.RowIndex))
            {
                // Focus goes back to the grid so the user stays on the rejected cell.
                this.grid.Focus();
                return false;
            }

            return true;
        }

        /// <summary>
        /// Asks the transformer whether the grid is enabled; when it is not, the whole grid is
        /// disabled here as well and the record operation is refused.
        /// </summary>
        private bool CheckGridEnabled()
        {
            // Don't allow add/remove when the grid is disabled.
            if (!modProjectGlobals.TransformerInterface.GetEnabledDisabledByGridId(this.ID))
            {
                // SetDisabled clears every entry in EnabledStates, and SetEnabled later has to
                // fetch a new matrix.
                this.SetDisabled();
                return false;
            }

            return true;
        }

        /// <summary>
        /// Order matters: the pending edit is validated and the grid's enabled state checked before
        /// anything is forwarded or added.
        /// </summary>
        private void cmdAdd_Click(object sender, EventArgs e)
        {
            if (!this.ValidateCurrentCell() || !this.CheckGridEnabled())
            {
                return;
            }

            // A child grid hands the add to ParentGrid unless it came from an Alt accelerator in
            // this grid (_hasFiredKey) or from a focused button. Add() passes a null sender, so a
            // programmatic add on a child always moves up to the parent.
            if (this.ParentGrid != null && !this._hasFiredKey) 
            {
                // A button click leaves that button focused, so clicking this grid's own Add
                // button is handled here.
                if ((sender == null || !((Control)sender).Focused))
                {
                    this.ParentGrid.Add();
                    return;
                }
            }

            // Buttons are disabled during the add so the host's work is not started a second time
            // by another click.
            this.Cursor = Cursors.WaitCursor;
            this.SetButtonEnabledState(false);

            // An unsorted first column stops the add whatever the answer; choosing Yes only
            // requests the sort, and the user presses Add again afterwards.
            if (this.RequiresSortBeforeAdd && !this.FirstColumnIsSorted())
            {
                var queryText = Resources.TheDataMustBeSortedByTheFirstColumnBeforeYouCanAddInsertOrRepeatARecordDoYouWantToSortTheDataNow;
                if (modMsgbox.MsgBoxEx(queryText, MsgBoxStyle.YesNo | MsgBoxStyle.Critical | MsgBoxStyle.Question) == MsgBoxResult.Yes)
                {
                    this.SortColumn(0);
                }

                this.Cursor = Cursors.Default;
                this.SetButtonEnabledState(true);
                return;
            }

            // A non-zero _buttonState means another record operation is still marked as running,
            // so this add is skipped.
            if (this._buttonState != eButtonState.eNoRecordOperations)
            {
                return;
            }

            // Being the aggregate operation
            this._buttonState = this._buttonState | eButtonState.eAddingRecord;

            // The host performs the add while eAddingRecord is set; the XOR that follows clears
            // that bit again (0x1 ^ 0x1 = 0), returning the state to eNoRecordOperations.
            EventFiringProxy.Fire(this.AddRecord, this, EventArgs.Empty);

            // End this aggregate operation
            this._buttonState = this._buttonState ^ eButtonState.eAddingRecord;

            this.SetButtonEnabledState(true);
            this.Cursor = Cursors.Default;
        }

        /// <summary>
        /// Follows the same sequence as cmdAdd_Click, but inside try/finally, so the cursor and
        /// buttons are restored on every exit, including the forwarding to ParentGrid.
        /// </summary>
        private void cmdRepeat_Click(object sender, EventArgs e)
        {
            if (!this.ValidateCurrentCell() || !this.CheckGridEnabled())
            {
                return;
            }

            try
            {
                this.Cursor = Cursors.WaitCursor;

                if (this.ParentGrid != null && !this._hasFiredKey) 
                {
                    if ((sender == null || !((Control)sender).Focused))
                    {
                        this.ParentGrid.Repeat();
                        return;
                    }
                }

                this.SetButtonEnabledState(false);

                if (this.RequiresSortBeforeAdd && !this.FirstColumnIsSorted())
                {
                    var queryText = Resources.TheDataMustBeSortedByTheFirstColumnBeforeYouCanAddInsertOrRepeatARecordDoYouWantToSortTheDataNow;
                    if (modMsgbox.MsgBoxEx(queryText, MsgBoxStyle.YesNo | MsgBoxStyle.Critical | MsgBoxStyle.Question) == MsgBoxResult.Yes)
                    {
                        this.SortColumn(0);
                    }

                    this.Cursor = Cursors.Default;
                    this.SetButtonEnabledState(true);
                    return;
                }

                if (this._buttonState != eButtonState.eNoRecordOperations)
                {
                    return;
                }

                // Being the aggregate operation.
                this._buttonState = this._buttonState | eButtonState.eRepeatingRecord;

                var recordNumber = 0;
                if (this.grid.CurrentRow != null)
                {
                    // The host receives the one-based current record to repeat; without a current
                    // row nothing is raised.
                    recordNumber = this.grid.CurrentRow.Index + 1;

                    this._newRowAddedOK = false;
                    EventFiringProxy.Fire(this.RepeatRecord, this, new RecordEventArgs(recordNumber));
                }

                // End this aggregate operation.
                this._buttonState = this._buttonState ^ eButtonState.eRepeatingRecord;
            }
            finally
            {
                this.SetButtonEnabledState(true);
                this.Cursor = Cursors.Default;
            }
        }

        /// <summary>
        /// Hands pasted rows to the host. When rows are selected, the user is asked whether to
        /// overwrite them; a Yes collects their one-based numbers, a No leaves the list empty.
        /// </summary>
        private void ImportRecords()
        {
            var ix = 0;
            var selectedRows = new List<int>();

            // Users were overwriting records they were not intending to in the first list factor.
            if (this.grid.SelectedRows.Count > 0 && modMsgbox.MsgBoxEx(Resources.DoYouWantToOverwriteTheSelectedRecords, MsgBoxStyle.YesNo | MsgBoxStyle.Critical | MsgBoxStyle.Question) == MsgBoxResult.Yes)
            {
                // Loop counter is one-based, so selected grid rows 1 and 3 are reported as records
                // 2 and 4.
                for (ix = 1; ix <= this.grid.Rows.Count; ix++)
                {
                    if (this.grid.Rows[ix - 1].Selected)
                    {
                        selectedRows.Add(ix);
                    }
                }
            }

            if (selectedRows.Any())
            {
                UserLog.LogInfo("Overwriting records: {0}", string.Join(", ", selectedRows));
            }

            // Needed when the paste behaviour is triggered via a menu.
            this.grid.Focus();

            // Call the client to insert the new records on the specified rows.
            if (this.ImportRecordByPaste != null)
            {
                // Raised directly and only when something is subscribed; the host reads the
                // clipboard and writes the records.
                this.ImportRecordByPaste(this, new ImportRecordsByPasteEventArgs(this.GetUIIDList().Split('|'), this.GetDisabledColumns(), selectedRows));
            }
        }

        /// <summary>
        /// Disabling writes false into this column's entry for every row of EnabledStates; enabling
        /// changes only the header colour. Both repaint the column so grid_CellFormatting applies
        /// the states.
        /// </summary>
        private void SetColumnEnabled(DataGridViewColumn colCurrentColumn, bool enabled)
        {
            if (!enabled)
            {
                // Set all enabled states in column to disabled when we happen to disable same.
                for (int ix = 0; ix <= this.EnabledStates.Count - 1; ix++)
                {
                    // Each row's inner list needs an entry at this column index.
                    this.EnabledStates[ix][colCurrentColumn.Index] = enabled;
                }
            }

            // The actual enabled & Disabled will stem mostly from the enabled/disabled state collection.
            colCurrentColumn.HeaderCell.Style.ForeColor = enabled ? Color.Black : SystemColors.GrayText;
            // Repainting the column re-runs cell formatting, which is where cells actually become
            // read-only.
            this.grid.InvalidateColumn(colCurrentColumn.Index);
        }

        private void GetComboItemsHandler(object sender, GetComboItemsEventArgs e)
        {
            // Handles the event when the column wants to retrieve the combo items to display.
            var comboVals = e.Items;
            var comboType = e.ComboType;
            // Items and combo type are passed by reference to the transformer; only the items are
            // copied back into the event args.
            modProjectGlobals.TransformerInterface.GetComboItemsByUIID(e.UIID, e.RecordNumber, ref comboVals, ref comboType);
            e.Items = comboVals;
        }

        /// <summary>
        /// RefreshEdit reloads the editor from the cell's committed value, throwing away what was
        /// typed; the revert is logged against the current column's header.
        /// </summary>
        public void RevertCurrentCell()
        {
            if (this.grid.CurrentCell != null)
            {
                UserLog.LogRevert(this.grid.Columns[this.grid.CurrentCell.ColumnIndex].HeaderText);
            }

            grid.RefreshEdit();
        }

        /// <summary>
        /// On entering a cell, the formatter's mask comes from the host via GetValidationString,
        /// and the transformer is told about the focus change and asked for the column's help id.
        /// </summary>
        private void grid_CellEnter(object sender, DataGridViewCellEventArgs e)
        {
            var args = new GetStringEventArgs();
            EventFiringProxy.Fire(this.GetValidationString, this, args);

            // A mask that is not null, empty or undefined is applied with upper case forced;
            // otherwise the mask is cleared and the UpperCase setting is left as it was.
            var mask = args.Value;

            if (!CommonGlobals.IsNullOrEmptyOrUndefined(mask))
            {
                this._formatEdit.FormatMask = mask;
                this._formatEdit.UpperCase = true;
            }
            else
            {
                this._formatEdit.FormatMask = null;
            }

            // Focus and help id are passed on only while the grid itself has focus, so
            // programmatic current-cell changes do not move the transformer's focus.
            if (!(modProjectGlobals.TransformerInterface == null) && this.grid.Focused)
            {
                modProjectGlobals.TransformerInterface.GotFocus(this.GetUIID());
                base.SetHelpID(modProjectGlobals.TransformerInterface.GetHelpIdByUIID(((IXpaDataGridViewColumn)this.grid.Columns[e.ColumnIndex]).UIID));
            }
        }

        /// <summary>
        /// Validates a combo pick when the list closes; on failure PreviousKey carries the cell's
        /// committed value as a string so the combo can go back to the previous item.
        /// </summary>
        private void grid_ComboBoxClosed(object sender, ComboBoxItemSelectedEventArgs e)
        {
            object prevVal = null;
            e.IsValid = this.ValidateFieldChange(this.grid.CurrentCell.ColumnIndex, this.grid.CurrentCell.RowIndex, ref prevVal);
            if (!e.IsValid)
            {
                // Convert.ToString turns a null previous value into an empty string.
                e.PreviousKey = Convert.ToString(prevVal);
            }
        }

        /// <summary>
        /// Cancelling keeps the user on the cell, so a value the transformer refuses cannot be
        /// left; on success the grid commits it, which in virtual mode reaches
        /// grid_CellValuePushed.
        /// </summary>
        private void grid_CellValidating(object sender, DataGridViewCellValidatingEventArgs e)
        {
            e.Cancel = !this.ValidateFieldChange(e.ColumnIndex, e.RowIndex);
        }
        
        /// <summary>
        /// Validates the field change.
        /// </summary>
        /// <param name="columnIndex">Index of the column.</param>
        /// <param name="rowIndex">Index of the row.</param>
        /// <returns></returns>
        private bool ValidateFieldChange(int columnIndex, int rowIndex)
        {
            object value = null;
            return this.ValidateFieldChange(columnIndex, rowIndex, ref value);
        }

        /// <summary>
        /// Decides whether the cell's pending edit may stand. Outside edit mode it returns true. A
        /// changed value on a locked cell or grid is reverted and refused; otherwise it is sent to
        /// the transformer when that value differs from the transformer's, and refused if
        /// SetValueByUIID returns false.
        /// </summary>
        private bool ValidateFieldChange(int columnIndex, int rowIndex, ref object valueOnCancel)
        {
            var column = ((IXpaDataGridViewColumn)this.grid.Columns[columnIndex]);
            var cell = this.grid.Rows[rowIndex].Cells[columnIndex];

            string newValue = null;
            string logValue = null;

            // Revert only makes sense when we have started edit mode, hence think we can do this here.
            var oldValue = Convert.ToString(cell.Value);
            // valueOnCancel carries the committed value as it was before any revert, for
            // grid_ComboBoxClosed.
            valueOnCancel = cell.Value;

            // Outside edit mode nothing is pending, so there is nothing to check.
            if (cell.IsInEditMode)
            {
                if (this.grid.EditingControl is DataGridViewComboBoxEditingControl)
                {
                    // Need to check the actual value of the combo box when the user
                    // has selected an item as opposed to pressing enter on the cell.
                    // The value of the selected combo item is stored in the "left hand side"
                    // of the Combo items so we retrieve that here.
                    var comboControl = (DataGridViewComboBoxEditingControl)this.grid.EditingControl;
                    // The combo's SelectedValue is the item key, which is what the transformer
                    // stores.
                    newValue = Convert.ToString(comboControl.SelectedValue);
                    // Combo items must be KeyValuePair<string, string>; the display text (Value)
                    // is what gets logged.
                    var comboItem = (KeyValuePair<string, string>)comboControl.SelectedItem;
                    logValue = comboItem.Value;
                }
                else
                {
                    // Used to extract the value from the currenteditcontrol but that was very slow as it invokes
                    // text box repaint.  Commit any changes to the cell value and validate the cell.
                    newValue = Convert.ToString(cell.GetEditedFormattedValue(rowIndex, DataGridViewDataErrorContexts.Formatting));
                    logValue = newValue;
                }

                // Trim the value for get going to see if it changed.
                newValue = newValue.Trim();

                // Values are compared after trimming the new one, so typing " 10 " into a cell
                // holding "10" counts as no change.
                if (oldValue != newValue)
                {
                    // The cell is locked when the transformer disables this UIID for the one-based
                    // record or disables the whole grid.
                    if (!modProjectGlobals.TransformerInterface.GetEnabledDisabledByUIID(column.UIID, rowIndex + 1) || !modProjectGlobals.TransformerInterface.GetEnabledDisabledByGridId(this.ID))
                    {
                        // Revert on locked columns.
                        this.grid.EndEdit();
                        this.RevertCurrentCell();

                        // Change the value back
                        this.grid.CurrentCell.Value = oldValue;
                        this.OnChange();
                        return false;
                    }
                    else
                    {
                        // Set only when the transformer's stored value differs, avoiding a
                        // redundant write and log entry. For example, cell "10", typed "12",
                        // transformer "10": the change is logged and "12" is set for record
                        // rowIndex+1.
                        if (modProjectGlobals.TransformerInterface.GetValueByUIID(column.UIID, rowIndex + 1).ToString() != newValue)
                        {
                            UserLog.LogSetValue(this.grid.Columns[columnIndex].HeaderText, rowIndex + 1, logValue);
                            if (modProjectGlobals.TransformerInterface.SetValueByUIID(column.UIID, newValue, rowIndex + 1, true, false, true)) {
                                this.OnChange();
                            }
                            else
                            {
                                // A refused set fails validation, so the cell keeps its edit and
                                // the user stays on it.
                                return false;
                            }
                        }
                    }
                }
            }

            // Reached for unchanged values and for accepted changes.
            return true;
        }

        /// <summary>
        /// Relays the grid's row change as SelectedRowChanged with a one-based number; skipped
        /// while the main form is switching forms and while DeleteSelectedRows removes a row, which
        /// raises it itself afterwards.
        /// </summary>
        private void RowChange(object sender, EventArgs e)
        {
            if (modProjectGlobals.frmMain.ChangingForms || this._removingRow)
            {
                return;
            }

            if (this.grid.CurrentRow != null)
            {
                EventFiringProxy.Fire(this.SelectedRowChanged, this, new EventArgs<int>(this.grid.CurrentRow.Index + 1));
            }
        }

        /// <summary>
        /// Losing focus with an unsorted first column, on a visible grid that requires sorting,
        /// asks the host to sort by column 0 (only when a current cell exists and validates).
        /// </summary>
        private void UserControl_ExitFocus(object sender, EventArgs e)
        {
            if (this.RequiresSortBeforeAdd && !this.FirstColumnIsSorted() && this.grid.Visible)
            {
                this.SortColumn(0);
            }
        }

        [Description("Is the Insert button visible?")]
        [DefaultValue(false)]
        public bool ButtonInsert
        {
            get
            {
                return this._buttonInsertVisible;
            }

            set
            {
                this._buttonInsertVisible = value;
                this.cmdInsert.Visible = value;
            }
        }

        [Description("Is the Add button visible?")]
        public bool ButtonAdd
        {
            get
            {
                return this._buttonAddVisible;
            }

            set
            {
                this._buttonAddVisible = value;
                this.cmdAdd.Visible = value;
            }
        }

        [Description("Is the Repeat button visible?")]
        public bool ButtonRepeat
        {
            get
            {
                return this._buttonRepeatVisible;
            }

            set
            {
                this._buttonRepeatVisible = value;
                this.cmdRepeat.Visible = value;
            }
        }

        [Description("Is the Delete button visible?")]
        public bool ButtonDelete
        {
            get
            {
                return this._buttonDeleteVisible;
            }

            set
            {
                this._buttonDeleteVisible = value;
                this.cmdDelete.Visible = value;

                // Both flags seem to required to pull off this behaviour.
                if (value)
                {
                    // Turning the Delete button on also lets the grid's Delete key start removals,
                    // which grid_UserDeletingRow routes to DeleteSelectedRows; turning it off
                    // leaves that setting as it was.
                    this.AllowUserToDeleteRows = true;
                }
            }
        }

        /// <summary>
        /// Passes straight through to the inner grid; grid_KeyDown also accepts Alt+D when this is
        /// true, even with the Delete button hidden.
        /// </summary>
        public bool AllowUserToDeleteRows
        {
            get { return this.grid.AllowUserToDeleteRows; }
            set { this.grid.AllowUserToDeleteRows = value; }
        }

        /// <summary>
        /// Button texts are localised at load; the Alt accelerators in grid_KeyDown are taken from
        /// the '&amp;' in these texts, falling back to fixed letters when a text has none.
        /// </summary>
        private void fldGridField_Load(object sender, EventArgs e)
        {
            this.cmdAdd.Text = Resources.Navigation_Add;
            this.cmdDelete.Text = Resources.Navigation_Delete;
            this.cmdRepeat.Text = Resources.Navigation_Repeat;
            this.cmdInsert.Text = Resources.Navigation_Insert;

            this._buttonFind.Text = Resources.Find;
            this.MoveUpButton.Text = Resources.MoveUp;
            this.MoveDownButton.Text = Resources.MoveDown;
        }

        /// <summary>
        /// Right-aligns visible buttons against the grid's right edge, from Repeat leftwards to
        /// Add, 10 pixels apart. With grid.Right 650 and 75-pixel buttons: Repeat at 575, Delete at
        /// 490, Add at 405. Hidden buttons take no space.
        /// </summary>
        private void fldGridField_Resize(object sender, EventArgs e)
        {
            int iButtonRight = this.grid.Right;
            foreach (var bu in new[] { this.cmdRepeat, this.cmdDelete, this.cmdAdd })
            {
                if (bu.Visible)
                {
                    // Each placed button moves the right edge to its own left side minus the gap.
                    bu.Left = iButtonRight - bu.Width;
                    iButtonRight = bu.Left - 10;
                }
            }
        }

        [Editor(typeof(System.ComponentModel.Design.MultilineStringEditor), typeof(System.Drawing.Design.UITypeEditor))]
        [Browsable(false)]
        [Localizable(false)]
        public string Fields
        {
            get { return this._fields; }

            // Setting the text reparses it straight away, which clears the grid's columns;
            // SetColumns has to be called again to rebuild them.
            set
            {
                this._fields = value;
                try
                {
                    this.PopulateGridDetailsFromFieldString();
                }
                catch (Exception exc)
                {
                    // A malformed field string is reported in an error box rather than thrown, and
                    // the new text stays stored.
                    GartenoMessageBox.ShowError(exc.ToString());
                }
            }
        }

        /// <summary>
        /// Gets of sets the field list.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Localizable(false)]
        public ObservableCollection<GridField> FieldList { get; set; }

        /// <summary>
        /// Gets or sets the visible fields.
        /// </summary>
        /// <value>The visible fields.</value>
        private GridField[] VisibleFields { get; set; }

        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public bool ReadOnly
        {
            get { return this._readOnly; }
            set { this._readOnly = value; }
        }

        /// <summary>
        /// Gets or sets a value indicating whether this <see cref="fldGridField"/> requires sort before add.
        /// </summary>
        /// <value><c>true</c> if requires sort before add; otherwise, <c>false</c>.</value>
        [DefaultValue(false)]
        public bool RequiresSortBeforeAdd
        {
            get
            {
                return this._requiresSortBeforeAdd;
            }

            set
            {
                this._requiresSortBeforeAdd = value;
            }
        }

        [DefaultValue(true)]
        public bool Sortable { get { return this._sortable; } set { this._sortable = value; } }

        /// <summary>
        /// Gets or sets the parent grid.
        /// </summary>
        /// <value>The parent grid.</value>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
        [DefaultValue(null)]
        [Browsable(false)]
        public fldGridField ParentGrid { get; set; }

        /// <summary>
        /// Only visible buttons change, so a hidden button keeps its Enabled state.
        /// </summary>
        private void SetButtonEnabledState(bool blnState)
        {
            if (this.cmdAdd.Visible)
            {
                this.cmdAdd.Enabled = blnState;
            }

            if (this.cmdInsert.Visible)
            {
                this.cmdInsert.Enabled = blnState;
            }

            if (this.cmdRepeat.Visible)
            {
                this.cmdRepeat.Enabled = blnState;
            }

            if (this.cmdDelete.Visible)
            {
                this.cmdDelete.Enabled = blnState;
            }
        }

        /// <summary>
        /// The null sender means a child grid forwards this add to ParentGrid unless an Alt
        /// accelerator in this grid triggered it.
        /// </summary>
        public void Add()
        {
            this.cmdAdd_Click(null, EventArgs.Empty);
        }

        /// <summary>
        /// wholeRow defaults to true, so the Delete button, Alt+D and ParentGrid forwarding remove
        /// the rows of the selected cells; with false, rows go only when whole rows are selected,
        /// otherwise the edited text shrinks.
        /// </summary>
        public void Delete(object sender, bool wholeRow = true)
        {
            // The non-short-circuit | evaluates both sides, giving the same result as ||.
            if (wholeRow | this.grid.SelectedRows.Count >= 1)
            {
                // This allows you to select an entire row of grid cells for deletion.
                this.DeleteSelectedRows(sender);
            }
            else if (this.grid.CurrentCell != null && this.grid.CurrentCell.IsInEditMode)
            {
                this.DeleteSelectedText();
            }
        }

        /// <summary>
        /// Asks the host to insert at the current record and, when it reports a new row through
        /// InsertRow, reloads the whole grid and reselects the same record number. The sort and
        /// _buttonState checks match Add, and try/finally restores the buttons and cursor on every
        /// exit.
        /// </summary>
        public void Insert()
        {
            // A pending edit that fails validation stops the insert before anything else changes.
            if (!this.ValidateCurrentCell())
            {
                return;
            }

            try
            {
                var recordNumber = 0;

                this.Cursor = Cursors.WaitCursor;
                this.SetButtonEnabledState(false);

                // Doesnt matter whether we are going to add or insert - the thing
                // has to be sorted.
                if (this.RequiresSortBeforeAdd && !this.FirstColumnIsSorted())
                {
                    var queryText = Resources.TheDataMustBeSortedByTheFirstColumnBeforeYouCanAddInsertOrRepeatARecordDoYouWantToSortTheDataNow;
                    if (modMsgbox.MsgBoxEx(queryText, MsgBoxStyle.YesNo | MsgBoxStyle.Critical | MsgBoxStyle.Question) == MsgBoxResult.Yes)
                    {
                        this.SortColumn(0);
                    }

                    this.Cursor = Cursors.Default;
                    this.SetButtonEnabledState(true);
                    return;
                }

                if (this._buttonState != eButtonState.eNoRecordOperations)
                {
                    return;
                }

                // Being the aggregate operation.
                this._buttonState = this._buttonState | eButtonState.eInsertingRecord;

                // Without a current row no record number exists, so nothing is raised.
                if (this.grid.CurrentRow != null)
                {
                    recordNumber = this.grid.CurrentRow.Index + 1;

                    this._newRowAddedOK = false;
                    EventFiringProxy.Fire(this.InsertRecord, this, new RecordEventArgs(recordNumber));
                    // InsertRow sets _newRowAddedOK; it stays false when the host did not insert
                    // during the event.
                    if (this._newRowAddedOK)
                    {
                        // The full reload replaces the cache, row count and states with the
                        // transformer's data.
                        this.Rebind();
                        this.SetSelectedRow(recordNumber);
                    }
                }

                // End this aggregate operation.
                this._buttonState = this._buttonState ^ eButtonState.eInsertingRecord;
            }
            finally
            {
                this.SetButtonEnabledState(true);
                this.Cursor = Cursors.Default;
            }
        }

        public void Repeat()
        {
            this.cmdRepeat_Click(null, EventArgs.Empty);
        }

        /// <summary>
        /// Works like the Delete key in the editing TextBox: it removes the selected text, or one
        /// character after the caret when nothing is selected. "abcd" with caret 1 and no selection
        /// becomes "acd"; a selection from 1 of length 2 leaves "ad".
        /// </summary>
        private void DeleteSelectedText()
        {
            DataGridViewCell currentCell = null;
            currentCell = this.grid.CurrentCell;

            if (currentCell.IsInEditMode && currentCell.EditType == typeof(DataGridViewTextBoxEditingControl))
            {
                var txtBox = (TextBox)(DataGridViewTextBoxEditingControl)this._curEditControl;
                var start = txtBox.SelectionStart;
                // A caret at the end of the text deletes nothing.
                if (start < txtBox.Text.Length)
                {
                    var len = txtBox.SelectionLength;
                    if (len == 0)
                    {
                        len = 1;
                    }

                    // The caret is put back where the deletion started, with nothing selected.
                    txtBox.Text = txtBox.Text.Substring(0, start) + txtBox.Text.Substring(start + len);
                    txtBox.SelectionStart = start;
                    txtBox.SelectionLength = 0;
                }
            }
        }

        /// <summary>
        /// Deletes the rows of all selected cells, last row first, asking the host to approve each.
        /// Nothing happens without a current row, when the pending edit fails validation, or when
        /// the transformer reports the grid disabled.
        /// </summary>
        private void DeleteSelectedRows(object sender)
        {
            if (this.grid.CurrentRow != null)
            {
                if (!this.ValidateCurrentCell() || !this.CheckGridEnabled())
                {
                    return;
                }

                try
                {
                    modProjectGlobals.TransformerInterface.RaiseMouseHourglass();

                    // A child grid forwards to ParentGrid unless an Alt accelerator or a focused
                    // button started this; the finally block still runs on that early return.
                    if (this.ParentGrid != null && !this._hasFiredKey) 
                    {
                        if ((sender == null || !((Control)sender).Focused))
                        {
                            this.ParentGrid.Delete(null);
                            return;
                        }
                    }

                    this.SetButtonEnabledState(false);

                    // Another record operation is marked as running, so this delete is skipped.
                    if (this._buttonState != eButtonState.eNoRecordOperations)
                    {
                        return;
                    }

                    // Being the aggregate operation
                    this._buttonState = this._buttonState | eButtonState.eDeletingRecord;

                    // Build the row index, eliminate duplicate rows - multiple cell selection
                    // requires this to keep count the rows selected right.
                    List<int> getRows = (from DataGridViewCell c in this.grid.SelectedCells select c).OrderByDescending(cell => cell.RowIndex).Select(cell => cell.RowIndex).Distinct().ToList();

                    // Row indexes are distinct and highest first, so removing a row does not shift
                    // the indexes still waiting; selected cells in rows 1, 4, 4 and 2 give 4, 2,
                    // 1.
                    if (getRows.Count > 0)
                    {
                        foreach (var row in getRows)
                        {
                            // The host receives the one-based record and sets Result to approve
                            // the removal.
                            var recordNumber = (RecordEventArgs)new RecordEventArgs(row + 1);
                            this._rebindOccured = false;
                            EventFiringProxy.Fire(this.DeleteRecord, this, recordNumber);
                            // When the host rebinds inside DeleteRecord, the grid and cache
                            // already hold the new data, so removing the row here would remove a
                            // second one.
                            if (recordNumber.Result && !this._rebindOccured)
                            {
                                // The current row is told once the row is gone: Mono moves the current
                                // cell off a removed row before removing it, to an index one past its record.
                                this._removingRow = true;
                                this.grid.Rows.RemoveAt(row);
                                this._removingRow = false;

                                // Cache and states are removed at the same zero-based index as the
                                // grid row, keeping the three aligned.
                                this._tableCache.Rows.RemoveAt(row);

                                // Keep the enabled states in step with the rows.
                                this.EnabledStates.RemoveAt(row);
                                // _removingRow suppressed the grid's own row-change during
                                // RemoveAt, so the change is reported once the row is gone.
                                this.RowChange(this, EventArgs.Empty);
                            }
                        }

                        // selectRow is the smallest deleted zero-based index. With 5 rows and
                        // index 2 deleted, 4 remain and 2 differs from 4, so SetSelectedRow(3)
                        // picks the row that followed; deleting index 4 leaves 4 rows, equal, so
                        // SetSelectedRow(4) picks the new last row.
                        var selectRow = getRows.Min();
                        if (selectRow >= 1)
                        {
                            // Attempt to select whatever the current row is.
                            int currentRow;

                            if (selectRow != this.grid.Rows.Count)
                            {
                                currentRow = selectRow + 1;
                            }
                            else
                            {
                                currentRow = selectRow;
                            }

                            this.SetSelectedRow(currentRow);
                        }
                        else
                        {
                            // If we removed the first rows, leave row 0 selected
                            // instead of clearing the selection.
                            if (this.grid.Rows.Count > 0 && this.grid.Columns.Count > 0)
                            {
                                // After deleting from the top, the first remaining row is selected
                                // when rows and columns remain.
                                this.SetSelectedRow(1);
                            }
                        }
                    }
                }
                finally
                {
                    // End this aggregate operation.
                    this._buttonState = this._buttonState & ~eButtonState.eDeletingRecord;

                    this.SetButtonEnabledState(true);
                    modProjectGlobals.TransformerInterface.RaiseMouseDefault();
                }
            }
        }

        /// <summary>
        /// Reports the UIIDs of visible fields defined as read-only; per-cell states in
        /// EnabledStates are not considered.
        /// </summary>
        private IEnumerable<string> GetDisabledColumns()
        {
            var disabledList = new List<string>();

            foreach (var col in this.VisibleFields)
            {
                if (col.ReadOnly)
                {
                    disabledList.Add(col.Uiid);
                }
            }

            return disabledList;
        }

        /// <summary>
        /// Stores the UIIDs to hide and reparses Fields, which clears the grid's columns;
        /// SetColumns must run again to show the change. Calling it with no arguments unhides
        /// everything.
        /// </summary>
        public void HideColumns(params string[] fields)
        {
            this._fieldsToHide = fields;
            this.PopulateGridDetailsFromFieldString();
        }

        /// <summary>
        /// Fields holds one line per field with up to six "|"-separated values; each line becomes a
        /// GridField of FieldList, and those that HideColumns does not name are the visible ones.
        /// </summary>
        public void PopulateGridDetailsFromFieldString()
        {
            // Works on the raw Fields text; the reshaping below changes only this local copy.
            string fieldString = this._fields;

            // A single-line value is reshaped into lines before the split. The loop needs the
            // piece count minus one to be a non-zero multiple of 5. For example, with 11 pieces,
            // "0" and a newline are appended to piece 5, and "0" is appended to piece 10.
            // Lines end in CR LF in the pages' strings; a lone LF ends one too.
            if (Strings.InStr(1, fieldString, "\n") == 0)
            {
                // SplitString is applied with "|" on the whole single-line value, so each field's
                // values are pieces in sequence.
                string[] pieces = CommonGlobals.SplitString(fieldString, "|");

                int i = 5;
                // Starting at piece 5 and stepping by 5, each step closes a field line; the last
                // piece gets its "0" without a newline.
                while (i != pieces.Length - 1)
                {
                    pieces[i] = string.Concat(pieces[i], "0", "\n");
                    i += 5;
                }
                pieces[i] = string.Concat(pieces[i], "0");
                fieldString = string.Join("|", pieces);
            }

            // Updates are paused so UpdateFieldList does not rewrite _fields from a half-built
            // list while Clear and Add run.
            this.EnableFieldListUpdates(false);
            this.FieldList.Clear();
            foreach (var line in CommonGlobals.SplitString(fieldString, "\n"))
            {
                // Splitting on "\n" and trimming a trailing "\r" accepts both CR LF and LF line
                // ends.
                var field = new GridField(line.TrimEnd('\r'));
                // A field is hidden when its UIID exactly matches one of the names given to
                // HideColumns.
                field.Hidden = this._fieldsToHide != null && this._fieldsToHide.Contains(field.Uiid);
                this.FieldList.Add(field);
            }
            this.EnableFieldListUpdates(true);

            // Visible fields keep FieldList order; column indexes, the UIID list and the
            // enable-by-cell flags all follow this array.
            this.VisibleFields = this.FieldList.Where(f => !f.Hidden).ToArray();

            // Old columns would not match the new field list, so they are removed here and rebuilt
            // by SetColumns.
            this.grid.Columns.Clear();
        }

        /// <summary>
        /// Runs for every painted cell: applies a numeric display format when the column has one,
        /// then makes the cell editable or read-only from EnabledStates and colours it; any
        /// exception marks the formatting as not applied.
        /// </summary>
        [DebuggerStepThrough()]
        private void grid_CellFormatting(object sender, DataGridViewCellFormattingEventArgs e)
        {
            try
            {
                // With a format such as "0.00", a value "3.5" shows as "3.50"; decimal.Parse uses
                // the current culture, and a value that does not parse throws, skipping the
                // enabled-state step for this paint.
                string cellFormat = this.grid.Columns[e.ColumnIndex].DefaultCellStyle.Format;
                if (!string.IsNullOrEmpty(cellFormat))
                {
                    e.Value = decimal.Parse(Convert.ToString(e.Value)).ToString(cellFormat);
                }

                // Columns defined as read-only skip the matrix entirely; only editable columns
                // take per-cell states.
                if (!this.grid.Columns[e.ColumnIndex].ReadOnly)
                {
                    // Enable / Disable the reach ability of the grid / cell
                    if ((e.RowIndex >= this.EnabledStates.Count) ||
                        (e.ColumnIndex >= this.EnabledStates[e.RowIndex].Count))
                    {
                        // Nothing to apply - do nothing in this loop.
                        e.FormattingApplied = false;
                        return;
                    }

                    // Cell ReadOnly is set here as the cell is painted, so the matrix affects
                    // editability as cells are drawn. Enabled cells get the window colour,
                    // disabled ones the button-face colour.
                    if (this.EnabledStates[e.RowIndex][e.ColumnIndex])
                    {
                        this.grid.Rows[e.RowIndex].Cells[e.ColumnIndex].ReadOnly = false;
                        e.CellStyle.BackColor = SystemColors.Window;
                    }
                    else
                    {
                        this.grid.Rows[e.RowIndex].Cells[e.ColumnIndex].ReadOnly = true;
                        // A disabled cell cannot be edited even though its column is editable.
                        e.CellStyle.BackColor = SystemColors.ButtonFace;
                    }
                }
                else
                {
                    // Presentation only. The formatting is to make the rows appear as non-editable because
                    // they have no button to advance the combo list.
                    var comboCell = this.grid.Rows[e.RowIndex].Cells[e.ColumnIndex] as DataGridViewComboBoxCell;
                    if (comboCell != null)
                    {
                        comboCell.DisplayStyle = DataGridViewComboBoxDisplayStyle.Nothing;
                    }
                }

                e.FormattingApplied = true;
            }
            catch
            {
                // Formatting problems never reach the grid; the raw value is drawn instead.
                e.FormattingApplied = false;
            }
        }

        /// <summary>
        /// With Control held and key character 26 the cell reverts; any other character goes
        /// through the mask formatter, which may replace it by reference before the grid sees it.
        /// </summary>
        private void grid_CellKeyPress(object sender, KeyPressEventArgs e)
        {
            // The non-short-circuit & evaluates both comparisons; ModifierKeys must equal Control
            // exactly.
            if (ModifierKeys == Keys.Control & e.KeyChar == (char)26)
            {
                this.RevertCurrentCell();
                return;
            }

            // Do all other edits based on format masks.
            var passed = e.KeyChar;
            // Uses the mask set in grid_CellEnter for the current cell.
            this._formatEdit.NoTextBoxKeypress(ref passed);
            e.KeyChar = passed;
        }

        /// <summary>
        /// Ctrl+F moves to the find box, F3 searches again with its text, and Alt with a letter
        /// runs Add, Repeat, Insert or Delete when their accelerator letters match and the
        /// operation is allowed.
        /// </summary>
        private void grid_KeyDown(object sender, KeyEventArgs e)
        {
            // The find shortcuts move focus to the find box whether or not the find panel is
            // visible.
            if (e.KeyCode == Keys.F && e.Modifiers == Keys.Control)
            {
                e.Handled = true;
                this._textBoxFind.SelectAll();
                this._textBoxFind.Focus();
            }

            // F3 with an empty find box only moves focus there.
            if (e.KeyCode == Keys.F3)
            {
                e.Handled = true;
                if (!string.IsNullOrEmpty(this._textBoxFind.Text))
                {
                    this._textBoxFind.SelectAll();
                    this._findHelper.Find(this._textBoxFind.Text);
                }

                this._textBoxFind.Focus();
            }

            // Every Alt combination except the Alt key alone has its key press suppressed, even
            // when no accelerator matches.
            if (e.Modifiers == Keys.Alt && e.KeyCode != Keys.Menu)
            {
                // Letter key codes equal the upper-case character codes, so Keys.A gives 'A',
                // which is why the accelerator is upper-cased before comparing.
                var ch = Strings.ChrW((int)e.KeyCode);

                e.SuppressKeyPress = true;
                // Marks the operation as started from this grid's keyboard, so a child grid
                // handles it itself instead of forwarding to ParentGrid.
                this._hasFiredKey = true;
                if (ch == char.ToUpperInvariant(this.GetAcceleratorKeyFromText(this.cmdAdd.Text, 'a')) && (this.ButtonAdd || this.AddDeleteViaPageNavigator))
                {
                    // Add button [ALT + A]
                    this.Add();
                }
                else if (ch == char.ToUpperInvariant(this.GetAcceleratorKeyFromText(this.cmdRepeat.Text, 'r')) && (this.ButtonRepeat || this.RepeatViaPageNavigator))
                {
                    // Repeat button [ALT + R]
                    this.Repeat();
                }
                else if (ch == char.ToUpperInvariant(this.GetAcceleratorKeyFromText(this.cmdInsert.Text, 'i')) && this.ButtonInsert)
                {
                    // Insert button [ALT + I]
                    this.Insert();
                }
                else if (ch == char.ToUpperInvariant(this.GetAcceleratorKeyFromText(this.cmdDelete.Text, 'd')))
                {
                    // Delete button [ALT + D]
                    if (this.ButtonDelete || this.AllowUserToDeleteRows)
                    {
                        this.Delete(null);
                    }
                }

                // Cleared after the operation so later button clicks and calls forward as usual.
                this._hasFiredKey = false;
            }
        }

        /// <summary>
        /// Returns the character after the first ampersand, or defaultKey when there is none or it
        /// is last. For "&amp;Add" the key is 'A'.
        /// </summary>
        private char GetAcceleratorKeyFromText(string text, char defaultKey)
        {
            var loc = text.IndexOf('&');
            if (loc == -1 || loc >= text.Length - 1)
            {
                return defaultKey;
            }

            return text[loc + 1];
        }

        /// <summary>
        /// Layout passes reposition the buttons the same way resizing does.
        /// </summary>
        private void fldGridField_Layout(object sender, LayoutEventArgs e)
        {
            this.fldGridField_Resize(null, null);
        }

        /// <summary>
        /// The new row has _tableCache's columns but is not added; pass it to AppendRow or
        /// InsertRow, whose DataRowCollection calls need a row from this table.
        /// </summary>
        public DataRow NewRow()
        {
            return this._tableCache.NewRow();
        }

        /// <summary>
        /// Returns false for this control; its rows and child grids are written by ToXml.
        /// </summary>
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public bool ProcessChildren
        {
            get { return false; }
        }

        /// <summary>
        /// Uses the stream of the serializer's navigator bound to this exact instance, otherwise 0.
        /// </summary>
        internal int GetNavigatorStream(FormToXml serializer)
        {
            var navigatorStream = this.GetNavigatorStream();

            foreach (var navigator in serializer.Navigators)
            {
                if (ReferenceEquals(navigator.GridControl, this))
                {
                    navigatorStream = navigator.NavigatorStream;
                    break;
                }
            }

            return navigatorStream;
        }

        /// <summary>
        /// True when the serializer lists a navigator whose GridControl is this instance.
        /// </summary>
        internal bool HasNavigator(FormToXml serializer)
        {
            return !(this.Navigator(serializer) == null);
        }

        /// <summary>
        /// Matches by reference, so another grid with the same name or ID is not taken for this
        /// one.
        /// </summary>
        internal fldPageNavigator Navigator(FormToXml serializer)
        {
            foreach (var navigator in serializer.Navigators)
            {
                if (ReferenceEquals(navigator.GridControl, this))
                {
                    return navigator;
                }
            }

            return null;
        }

        /// <summary>
        /// Writes a grid element with a columns list of headers and a row element per grid row
        /// holding each cell's formatted text, with child grids nested inside each row. Returns the
        /// new element, or parentNode unchanged when this grid is not printed.
        /// </summary>
        public XmlNode ToXml(FormToXml serializer, XmlNode parentNode, int currentNavigatorStream, bool forcePrint)
        {
            var canPrintNode = forcePrint;

            // Only top level grids are printable.
            if (!forcePrint && this.ParentGrid == null)
            {
                // An unforced top-level grid prints only when the current stream is 0 and no
                // navigator drives it; an unforced child grid, whose ParentGrid is set, is not
                // printed here.
                canPrintNode = currentNavigatorStream == 0 & !serializer.GridHasNavigator(this);
            }

            // Child grids come here with forcePrint true from their parent's row loop.
            if (canPrintNode)
            {
                // Create the output xml node for this grid.
                XmlNode returnNode = parentNode.OwnerDocument.CreateNode(XmlNodeType.Element, "grid", string.Empty);
                this.AddTabIndexAttribute(returnNode);
                this.AddEnabledAttribute(returnNode);

                // Create the columns section of grid.
                XmlNode columnsNode = parentNode.OwnerDocument.CreateNode(XmlNodeType.Element, "columns", string.Empty);
                returnNode.AppendChild(columnsNode);

                // Retrieve the grid columns
                foreach (DataGridViewColumn column in this.grid.Columns)
                {
                    // Every grid column is written, in grid order, by header text.
                    XmlNode columnNode = parentNode.OwnerDocument.CreateNode(XmlNodeType.Element, "column", string.Empty);
                    columnNode.InnerText = column.HeaderText;

                    // Add it to the xml.
                    columnsNode.AppendChild(columnNode);
                }

                // Create the rows section of grid.
                XmlNode rowsNode = parentNode.OwnerDocument.CreateNode(XmlNodeType.Element, "rows", string.Empty);
                returnNode.AppendChild(rowsNode);

                // Retrieve the grid rows
                for (int rowIx = 0; rowIx <= this.grid.Rows.Count - 1; rowIx++)
                {
                    // Rows are written in grid order, and each cell's formatted value is its
                    // displayed text.
                    DataGridViewRow row = this.grid.Rows[rowIx];

                    // Add the grid row to the xml.
                    XmlNode rowNode = parentNode.OwnerDocument.CreateNode(XmlNodeType.Element, "row", string.Empty);
                    rowsNode.AppendChild(rowNode);

                    // Add the row cells to the grid row node.
                    foreach (DataGridViewCell cell in row.Cells)
                    {
                        // Add the cell to the xmlrow node.
                        XmlNode cellNode = parentNode.OwnerDocument.CreateNode(XmlNodeType.Element, "cell", string.Empty);
                        cellNode.InnerText = Convert.ToString(cell.FormattedValue);
                        rowNode.AppendChild(cellNode);
                    }

                    // Add any child grids
                    if (serializer.GridChildren(this).Count > 0)
                    {
                        // Moving this grid's navigator to the one-based row before writing the
                        // children makes them show that row's records.
                        if (this.Navigator(serializer) != null)
                        {
                            ((Inavigator)this.Navigator(serializer)).Position = rowIx + 1;
                        }

                        // Children get this grid's navigator stream and forcePrint true, so they
                        // always print inside the row node.
                        foreach (fldGridField grid in serializer.GridChildren(this))
                        {
                            grid.ToXml(serializer, rowNode, this.GetNavigatorStream(serializer), true);
                        }
                    }
                }

                parentNode.AppendChild(returnNode);

                return returnNode;
            }

            // Nothing was added, so the caller keeps appending to its own node.
            return parentNode;
        }

        /// <summary>
        /// The button always deletes whole rows of the selected cells.
        /// </summary>
        private void cmdDelete_Click(object sender, EventArgs e)
        {
            this.Delete(sender,true);
        }

        [Description("Rebind the whole grid on add?"), DefaultValue(false)]
        public bool RebindOnAdd
        {
            get
            {
                return this._rebindOnAdd;
            }

            set
            {
                this._rebindOnAdd = value;
            }
        }

        /// <summary>
        /// Drawing is off on the grid while operation runs, then turned on and the grid repainted
        /// once, so several changes appear together.
        /// </summary>
        public void PerformAtomicOperation(Action operation)
        {
            this.grid.PerformDraw = false;
            operation();
            this.grid.PerformDraw = true;
            this.grid.Refresh();
        }

        private void cmdInsert_Click(object sender, EventArgs e)
        {
            this.Insert();
        }

        /// <summary>
        /// Records the cell under any mouse button press; pressing outside a cell clears _cellClick
        /// but keeps the old row and column values.
        /// </summary>
        private void GridMouseDownHandler(object sender, MouseEventArgs eventArgs)
        {
            // Remember the cell under the mouse for the context menu.
            var hitInfo = this.grid.HitTest(eventArgs.X, eventArgs.Y);
            // The context menu and spreadsheet handlers use these to know which cell the menu was
            // opened on.
            this._cellClick = hitInfo.Type == DataGridViewHitTestType.Cell;
            if (this._cellClick)
            {
                this._hitColumn = hitInfo.ColumnIndex;
                this._hitRow = hitInfo.RowIndex;
            }
        }

        protected override void AddToSpreadSheetMenuItemClickEventHandler(object sender, EventArgs e)
        {
            // Uses the cell found by the last mouse-down; the zero-based _hitRow becomes a
            // one-based record.
            var uiid = ((IXpaDataGridViewColumn)this.grid.Columns[this._hitColumn]).UIID;
            this.AddToSpreadsheet(uiid, this._hitRow + 1);
        }

        protected override void RemoveFromSpreadSheetMenuItemClickEventHandler(object sender, EventArgs e)
        {
            // Same cell lookup as the add handler above.
            var uiid = ((IXpaDataGridViewColumn)this.grid.Columns[this._hitColumn]).UIID;
            this.RemoveFromSpreadsheet(uiid, this._hitRow + 1);
        }

        /// <summary>
        /// Accepts dropped text onto a cell and writes it through the transformer, not into the
        /// cell directly. Combo columns accept only text equal to an item's display value and store
        /// that item's key; text columns store the text as-is; other columns ignore the drop.
        /// </summary>
        private void grid_DragDrop(object sender, DragEventArgs e)
        {
            if (!e.Data.GetDataPresent("System.String"))
            {
                return;
            }

            var data = e.Data.GetData("System.String").ToString();
            // The drop position is in screen coordinates; a drop outside any cell does nothing.
            var cell = this.grid.GetCellFromScreenCoords(e.X, e.Y);
            if (cell == null)
            {
                return;
            }

            UserLog.LogInfo("Dropped data into cell: {0},{1}", cell.ColumnIndex, cell.RowIndex);

            var column = this.grid.Columns[cell.ColumnIndex] as IXpaDataGridViewColumn;
            if (column == null)
            {
                return;
            }

            var comboColumn = column as XpaDataGridViewComboBoxColumn;
            if (comboColumn != null)
            {
                // Only accept values that are in the combo list; store the key of the matching item.
                var comboItems = comboColumn.GetComboItems(cell.RowIndex + 1);
                // Text that matches no display value in this record's list is ignored.
                if (!comboItems.ContainsValue(data))
                {
                    return;
                }

                var comboItem = comboItems.Find(item => item.Value == data);
                UserLog.LogSetValue(this.grid.Columns[cell.ColumnIndex].HeaderText, cell.RowIndex + 1, data);
                // The item key is stored, matching what ValidateFieldChange stores for a combo
                // pick; the log shows the dropped display text.
                modProjectGlobals.TransformerInterface.SetValueByUIID(column.UIID, comboItem.Key, cell.RowIndex + 1, true, false, true);
                this.grid.ClearSelection();
                this.grid.CurrentCell = cell;
                return;
            }

            if (this.grid.Columns[cell.ColumnIndex] is XpaDataGridViewTextBoxColumn)
            {
                UserLog.LogSetValue(this.grid.Columns[cell.ColumnIndex].HeaderText, cell.RowIndex + 1, data);
                // After the write, selection is cleared and the target cell becomes current.
                modProjectGlobals.TransformerInterface.SetValueByUIID(column.UIID, data, cell.RowIndex + 1, true, false, true);
                this.grid.ClearSelection();
                this.grid.CurrentCell = cell;
            }
        }

        /// <summary>
        /// The transformer moves the current record up. When the Add button is on, the current
        /// zero-based index is passed as the one-based row to select: record 4 at index 3 gives
        /// SetSelectedRow(3), the row above.
        /// </summary>
        private void MoveUpButton_Click(object sender, EventArgs e)
        {
            if (this.grid.CurrentRow == null)
            {
                return;
            }

            UserLog.LogInfo("Moving record {0} up.", this.grid.CurrentRow.Index + 1);
            modProjectGlobals.TransformerInterface.MoveRecordUpByGridId(this.ID, this.grid.CurrentRow.Index + 1);
            if (this.ButtonAdd)
            {
                // CurrentRow is read after the move.
                this.SetSelectedRow(this.grid.CurrentRow.Index);
            }
        }

        private void MoveDownButton_Click(object sender, EventArgs e)
        {
            if (this.grid.CurrentRow == null)
            {
                return;
            }

            UserLog.LogInfo("Moving record {0} down.", this.grid.CurrentRow.Index + 1);
            modProjectGlobals.TransformerInterface.MoveRecordDownByGridId(this.ID, this.grid.CurrentRow.Index + 1);
            if (this.ButtonAdd)
            {
                // Index 3 gives SetSelectedRow(5), i.e. zero-based row 4, the row below the old
                // position.
                this.SetSelectedRow(this.grid.CurrentRow.Index + 2);
            }
        }

        /// <summary>
        /// Searches with the find box's current text.
        /// </summary>
        private void _buttonFind_Click(object sender, EventArgs e)
        {
            this._findHelper.Find(this._textBoxFind.Text);
        }

        /// <summary>
        /// F3 on the Find button highlights the search text so the next typing replaces it, then
        /// searches again.
        /// </summary>
        private void _buttonFind_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.KeyCode == Keys.F3)
            {
                this._textBoxFind.SelectAll();
                this._findHelper.Find(this._textBoxFind.Text);
            }
        }

        /// <summary>
        /// Enter searches; F3 highlights the text and searches again.
        /// </summary>
        private void _textBoxFind_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.KeyCode == Keys.Return)
            {
                this._findHelper.Find(this._textBoxFind.Text);
            }

            if (e.KeyCode == Keys.F3)
            {
                this._textBoxFind.SelectAll();
                this._findHelper.Find(this._textBoxFind.Text);
            }
        }

        /// <summary>
        /// Disposes designer components and detaches UpdateFieldList from FieldList before the base
        /// disposal, which runs even if those steps throw.
        /// </summary>
        [DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            try
            {
                if (disposing)
                {
                    if (this.components != null)
                    {
                        this.components.Dispose();
                    }

                    // Matches the subscription made in the constructor; at run time it does
                    // nothing.
                    this.EnableFieldListUpdates(false);
                }
            }
            finally
            {
                base.Dispose(disposing);
            }
        }

        private bool _rebindOnAdd;
        /// <summary>
        /// Values shown by the grid, indexed [row][column] in grid order; replaced by Rebind and
        /// kept in step by append, insert and delete.
        /// </summary>
        private DataTable _tableCache;
        private clsFormatEdit _formatEdit;
        /// <summary>
        /// True only while grid_KeyDown runs an Alt accelerator; it stops child-grid forwarding to
        /// ParentGrid.
        /// </summary>
        private bool _hasFiredKey;
        private GridFindHelper _findHelper;

        /// <summary>
        /// Set by SetEnabledState; while true, header clicks, pastes and enabled-state updates are
        /// ignored.
        /// </summary>
        private bool _wholeGridDisabled;
        /// <summary>
        /// Set by Rebind and cleared by DeleteSelectedRows before each DeleteRecord event, to
        /// detect that the host reloaded the grid.
        /// </summary>
        private bool _rebindOccured;
        /// <summary>
        /// True only around Rows.RemoveAt in DeleteSelectedRows, so RowChange stays silent there.
        /// </summary>
        private bool _removingRow;
        /// <summary>
        /// Set by InsertRow and read by Insert after raising InsertRecord; Insert and Repeat clear
        /// it first.
        /// </summary>
        private bool _newRowAddedOK;
        private bool _requiresSortBeforeAdd;
        private bool _sortable;
        /// <summary>
        /// Backing store of EnabledStates.
        /// </summary>
        private List<List<bool>> _arrEnabledDisabledState;

        private bool _readOnly;
        /// <summary>
        /// Raw field definition text behind Fields, one field per line.
        /// </summary>
        private string _fields;

        /// <summary>
        /// UIIDs from HideColumns; null means no field is hidden.
        /// </summary>
        private string[] _fieldsToHide;

        /// <summary>
        /// Bit flags of the record operation in progress; an operation starts only when the value
        /// is zero.
        /// </summary>
        private eButtonState _buttonState;

        /// <summary>
        /// Last editing control shown by the grid, cast to TextBox where a text cell is known to be
        /// in edit mode.
        /// </summary>
        private Control _curEditControl;

        /// <summary>
        /// The four flags store what the Button properties were set to, separate from the buttons'
        /// own Visible.
        /// </summary>
        private bool _buttonAddVisible;
        private bool _buttonRepeatVisible;
        private bool _buttonDeleteVisible;
        private bool _buttonInsertVisible;

        // Hit testing for menu popups.
        private bool _cellClick;
        private int _hitRow;
        private int _hitColumn;

        /// <summary>
        /// Defining states of X button state to ensure that a single grid where,
        /// adding and deleting and repeating will not allow overlapping of state.
        /// </summary>
        private enum eButtonState
        {
            /// <summary>
            /// Zero means no record operation is running; add, repeat, insert and delete each set
            /// their own bit while they run.
            /// </summary>
            eNoRecordOperations = 0,
            eAddingRecord = 0x1,
            eDeletingRecord = 0x2,
            eRepeatingRecord = 0x4,
            eInsertingRecord = 0x8
        }

        internal enum eDetails
        {
            eMask = 0,
            eUIID = 1,
            eWidth = 2,
            eType = 3,
            eReadOnly = 4,
            eEnableByCell = 5,
            eEndOfDetails = 6
        }

        private System.ComponentModel.IContainer components;

        // NOTE: DO NOT change the name of this control or modify it using the IDE.
        private XpaDataGridView grid;
        internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel1;
        internal System.Windows.Forms.FlowLayoutPanel FlowLayoutPanel1;
        private System.Windows.Forms.Button cmdDelete;
        private System.Windows.Forms.Button cmdRepeat;
        internal System.Windows.Forms.Button cmdInsert;
        private System.Windows.Forms.Button cmdAdd;
        internal System.Windows.Forms.Panel ReorderingButtonsPanel;
        internal System.Windows.Forms.Button MoveDownButton;
        internal System.Windows.Forms.Button MoveUpButton;
        internal System.Windows.Forms.FlowLayoutPanel _panelFind;
        internal System.Windows.Forms.Button _buttonFind;
        internal System.Windows.Forms.TextBox _textBoxFind;

        /// <summary>
        /// Builds a three-row table: the hidden find panel in row 0, the grid with the hidden
        /// reordering panel to its right in row 1, and the right-aligned command buttons in row 2.
        /// The grid starts with adding and deleting rows off and edits on keystroke; its event
        /// handlers are attached here.
        /// </summary>
        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            this.grid = new UI.XpaGrid.XpaDataGridView();
            this.TableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
            this.FlowLayoutPanel1 = new System.Windows.Forms.FlowLayoutPanel();
            this.cmdDelete = new System.Windows.Forms.Button();
            this.cmdRepeat = new System.Windows.Forms.Button();
            this.cmdInsert = new System.Windows.Forms.Button();
            this.cmdAdd = new System.Windows.Forms.Button();
            this.ReorderingButtonsPanel = new System.Windows.Forms.Panel();
            this.MoveDownButton = new System.Windows.Forms.Button();
            this.MoveUpButton = new System.Windows.Forms.Button();
            this._panelFind = new System.Windows.Forms.FlowLayoutPanel();
            this._buttonFind = new System.Windows.Forms.Button();
            this._textBoxFind = new System.Windows.Forms.TextBox();
            ((System.ComponentModel.ISupportInitialize)(this.grid)).BeginInit();
            this.TableLayoutPanel1.SuspendLayout();
            this.FlowLayoutPanel1.SuspendLayout();
            this.ReorderingButtonsPanel.SuspendLayout();
            this._panelFind.SuspendLayout();
            this.SuspendLayout();
            // The grid
            this.grid.AllowDrop = true;
            this.grid.AllowUserToAddRows = false;
            this.grid.AllowUserToDeleteRows = false;
            this.grid.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.grid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.grid.Dock = System.Windows.Forms.DockStyle.Fill;
            this.grid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnKeystroke;
            this.grid.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.0F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.grid.Location = new System.Drawing.Point(3, 38);
            this.grid.Name = "grid";
            this.grid.PerformDraw = true;
            this.grid.RowHeadersWidth = 25;
            this.grid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing;
            this.grid.ShowCellToolTips = false;
            this.grid.Size = new System.Drawing.Size(650, 312);
            this.grid.TabIndex = 0;
            this.grid.CellKeyPress += new System.Windows.Forms.KeyPressEventHandler(this.grid_CellKeyPress);
            this.grid.ComboBoxClosed += new System.EventHandler<UI.XpaGrid.ComboBoxItemSelectedEventArgs>(this.grid_ComboBoxClosed);
            this.grid.RowChanged += new System.EventHandler<System.EventArgs>(this.RowChange);
            this.grid.CancelRowEdit += new System.Windows.Forms.QuestionEventHandler(this.grid_CancelRowEdit);
            this.grid.CellEnter += new System.Windows.Forms.DataGridViewCellEventHandler(this.grid_CellEnter);
            this.grid.CellFormatting += new System.Windows.Forms.DataGridViewCellFormattingEventHandler(this.grid_CellFormatting);
            this.grid.CellValidating += new System.Windows.Forms.DataGridViewCellValidatingEventHandler(this.grid_CellValidating);
            this.grid.CellValueNeeded += new System.Windows.Forms.DataGridViewCellValueEventHandler(this.grid_CellValueNeeded);
            this.grid.CellValuePushed += new System.Windows.Forms.DataGridViewCellValueEventHandler(this.grid_CellValuePushed);
            this.grid.ColumnHeaderMouseClick += new System.Windows.Forms.DataGridViewCellMouseEventHandler(this.grid_MouseHeaderClick);
            this.grid.EditingControlShowing += new System.Windows.Forms.DataGridViewEditingControlShowingEventHandler(this.DataGridView1_EditingControlShowing);
            this.grid.NewRowNeeded += new System.Windows.Forms.DataGridViewRowEventHandler(this.grid_NewRowNeeded);
            this.grid.UserDeletingRow += new System.Windows.Forms.DataGridViewRowCancelEventHandler(this.grid_UserDeletingRow);
            this.grid.DragDrop += new System.Windows.Forms.DragEventHandler(this.grid_DragDrop);
            this.grid.KeyDown += new System.Windows.Forms.KeyEventHandler(this.grid_KeyDown);
            this.grid.MouseDown += new System.Windows.Forms.MouseEventHandler(this.GridMouseDownHandler);
            // TableLayoutPanel1
            this.TableLayoutPanel1.ColumnCount = 2;
            this.TableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0F));
            this.TableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.TableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0F));
            this.TableLayoutPanel1.Controls.Add(this.grid, 0, 1);
            this.TableLayoutPanel1.Controls.Add(this.FlowLayoutPanel1, 0, 2);
            this.TableLayoutPanel1.Controls.Add(this.ReorderingButtonsPanel, 1, 1);
            this.TableLayoutPanel1.Controls.Add(this._panelFind, 0, 0);
            this.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.TableLayoutPanel1.Location = new System.Drawing.Point(0, 0);
            this.TableLayoutPanel1.Name = "TableLayoutPanel1";
            this.TableLayoutPanel1.RowCount = 3;
            this.TableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.TableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0F));
            this.TableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.TableLayoutPanel1.Size = new System.Drawing.Size(742, 388);
            this.TableLayoutPanel1.TabIndex = 5;
            this.TableLayoutPanel1.MouseClick += new System.Windows.Forms.MouseEventHandler(this.LayoutPanel_MouseClick);
            // FlowLayoutPanel1
            this.FlowLayoutPanel1.AutoSize = true;
            this.FlowLayoutPanel1.Controls.Add(this.cmdDelete);
            this.FlowLayoutPanel1.Controls.Add(this.cmdRepeat);
            this.FlowLayoutPanel1.Controls.Add(this.cmdInsert);
            this.FlowLayoutPanel1.Controls.Add(this.cmdAdd);
            this.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Right;
            this.FlowLayoutPanel1.Location = new System.Drawing.Point(329, 356);
            this.FlowLayoutPanel1.Name = "FlowLayoutPanel1";
            this.FlowLayoutPanel1.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.FlowLayoutPanel1.Size = new System.Drawing.Size(324, 29);
            this.FlowLayoutPanel1.TabIndex = 1;
            // cmdDelete
            this.cmdDelete.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right;
            this.cmdDelete.BackColor = System.Drawing.SystemColors.Control;
            this.cmdDelete.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.0F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.cmdDelete.Location = new System.Drawing.Point(246, 3);
            this.cmdDelete.Name = "cmdDelete";
            this.cmdDelete.Size = new System.Drawing.Size(75, 23);
            this.cmdDelete.TabIndex = 3;
            this.cmdDelete.Text = "Delete";
            this.cmdDelete.UseVisualStyleBackColor = true;
            this.cmdDelete.Click += new System.EventHandler(this.cmdDelete_Click);
            // cmdRepeat
            this.cmdRepeat.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right;
            this.cmdRepeat.BackColor = System.Drawing.SystemColors.Control;
            this.cmdRepeat.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.0F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.cmdRepeat.Location = new System.Drawing.Point(165, 3);
            this.cmdRepeat.Name = "cmdRepeat";
            this.cmdRepeat.Size = new System.Drawing.Size(75, 23);
            this.cmdRepeat.TabIndex = 2;
            this.cmdRepeat.Text = "Repeat";
            this.cmdRepeat.UseVisualStyleBackColor = true;
            this.cmdRepeat.Click += new System.EventHandler(this.cmdRepeat_Click);
            // cmdInsert
            this.cmdInsert.Location = new System.Drawing.Point(84, 3);
            this.cmdInsert.Name = "cmdInsert";
            this.cmdInsert.Size = new System.Drawing.Size(75, 23);
            this.cmdInsert.TabIndex = 1;
            this.cmdInsert.Text = "Insert";
            this.cmdInsert.UseVisualStyleBackColor = true;
            this.cmdInsert.Click += new System.EventHandler(this.cmdInsert_Click);
            // cmdAdd
            this.cmdAdd.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right;
            this.cmdAdd.Location = new System.Drawing.Point(3, 3);
            this.cmdAdd.Name = "cmdAdd";
            this.cmdAdd.Size = new System.Drawing.Size(75, 23);
            this.cmdAdd.TabIndex = 0;
            this.cmdAdd.Text = "Add";
            this.cmdAdd.UseVisualStyleBackColor = true;
            this.cmdAdd.Click += new System.EventHandler(this.cmdAdd_Click);
            // ReorderingButtonsPanel
            this.ReorderingButtonsPanel.Controls.Add(this.MoveDownButton);
            this.ReorderingButtonsPanel.Controls.Add(this.MoveUpButton);
            this.ReorderingButtonsPanel.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ReorderingButtonsPanel.Location = new System.Drawing.Point(659, 38);
            this.ReorderingButtonsPanel.Name = "ReorderingButtonsPanel";
            this.ReorderingButtonsPanel.Size = new System.Drawing.Size(80, 312);
            this.ReorderingButtonsPanel.TabIndex = 2;
            this.ReorderingButtonsPanel.Visible = false;
            // MoveDownButton
            this.MoveDownButton.Location = new System.Drawing.Point(3, 32);
            this.MoveDownButton.Name = "MoveDownButton";
            this.MoveDownButton.Size = new System.Drawing.Size(75, 23);
            this.MoveDownButton.TabIndex = 1;
            this.MoveDownButton.Text = "Move Down";
            this.MoveDownButton.UseVisualStyleBackColor = true;
            this.MoveDownButton.Click += new System.EventHandler(this.MoveDownButton_Click);
            // MoveUpButton
            this.MoveUpButton.Location = new System.Drawing.Point(3, 3);
            this.MoveUpButton.Name = "MoveUpButton";
            this.MoveUpButton.Size = new System.Drawing.Size(75, 23);
            this.MoveUpButton.TabIndex = 0;
            this.MoveUpButton.Text = "Move Up";
            this.MoveUpButton.UseVisualStyleBackColor = true;
            this.MoveUpButton.Click += new System.EventHandler(this.MoveUpButton_Click);
            // _panelFind
            this._panelFind.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right;
            this._panelFind.AutoSize = true;
            this._panelFind.Controls.Add(this._buttonFind);
            this._panelFind.Controls.Add(this._textBoxFind);
            this._panelFind.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft;
            this._panelFind.Location = new System.Drawing.Point(3, 3);
            this._panelFind.Name = "_panelFind";
            this._panelFind.Size = new System.Drawing.Size(650, 29);
            this._panelFind.TabIndex = 2;
            this._panelFind.Visible = false;
            // _buttonFind
            this._buttonFind.Location = new System.Drawing.Point(572, 3);
            this._buttonFind.Name = "_buttonFind";
            this._buttonFind.Size = new System.Drawing.Size(75, 23);
            this._buttonFind.TabIndex = 0;
            this._buttonFind.Text = "Find";
            this._buttonFind.UseVisualStyleBackColor = true;
            this._buttonFind.Click += new System.EventHandler(this._buttonFind_Click);
            this._buttonFind.KeyDown += new System.Windows.Forms.KeyEventHandler(this._buttonFind_KeyDown);
            // _textBoxFind
            this._textBoxFind.Location = new System.Drawing.Point(447, 3);
            this._textBoxFind.Name = "_textBoxFind";
            this._textBoxFind.Size = new System.Drawing.Size(119, 20);
            this._textBoxFind.TabIndex = 1;
            this._textBoxFind.KeyDown += new System.Windows.Forms.KeyEventHandler(this._textBoxFind_KeyDown);
            // fldGridField
            this.Controls.Add(this.TableLayoutPanel1);
            this.Name = "fldGridField";
            this.Size = new System.Drawing.Size(742, 388);
            ((System.ComponentModel.ISupportInitialize)(this.grid)).EndInit();
            this.TableLayoutPanel1.ResumeLayout(false);
            this.TableLayoutPanel1.PerformLayout();
            this.FlowLayoutPanel1.ResumeLayout(false);
            this.ReorderingButtonsPanel.ResumeLayout(false);
            this._panelFind.ResumeLayout(false);
            this._panelFind.PerformLayout();
            this.ResumeLayout(false);

        }

        /// <summary>
        /// Returns, lazily, the cells whose displayed text contains the search text ignoring case,
        /// scanning row by row from the top: with 2 rows and 3 columns the order is (0,0), (0,1),
        /// (0,2), (1,0), and so on. The grid is read when the result is enumerated, not when this
        /// is called.
        /// </summary>
        private IEnumerable<DataGridViewCell> CellsContainingTextQuery(string text)
        {
            // The DataGridView indexer takes the column first, so the lambda swaps the arguments
            // into [column, row].
            Func<int, int, DataGridViewCell> getGridViewCell = (rowIndex, columnIndex) => this.grid[columnIndex, rowIndex];
            Func<int, int, bool> gridTextInterrogation = (rowIndex, columnIndex) => CommonGlobals.ContainsIgnoreCase(getGridViewCell(rowIndex, columnIndex).FormattedValue.ToString(), text);

            // FormattedValue asks the virtual-mode grid for each cell's value and formatting, so
            // the search sees the displayed text.
            return Enumerable.Range(0, this.grid.RowCount)
                    .SelectMany(rowIndex => Enumerable.Range(0, this.grid.ColumnCount), (rowIndex, columnIndex) => new { rowIndex, columnIndex })
                    .Where(v => gridTextInterrogation(v.rowIndex, v.columnIndex))
                    .Select(v => getGridViewCell(v.rowIndex, v.columnIndex));
        }

        #region UserControl members
        /// <summary>
        /// Returns true so child controls are scaled along with this control.
        /// </summary>
        protected override bool ScaleChildren 
        {
            get
            {
                return true;
            }
        }
        #endregion
    }
}
