namespace UI.XpaGrid
{
    using System;
    using System.Windows.Forms;
    using Types;

    /// <summary>
    /// The kinds of column a grid field's column string names (Text, ID Tracker, Combo).
    /// </summary>
    public enum GridFieldType
    {
        Text,
        IdTracker,
        Combo
    }

    /// <summary>
    /// A grid column that carries the UIID it shows and the field details it was made from.
    /// </summary>
    public interface IXpaDataGridViewColumn
    {
        string UIID { get; set; }

        GridFieldType FieldType { get; set; }

        string EditMask { get; set; }

        int Index { get; }
    }

    /// <summary>
    /// A column whose cells take their options from a data source that the column fills itself.
    /// </summary>
    public interface IHasDataSource
    {
        object DataSource { get; set; }

        void PopulateDataSource();
    }

    /// <summary>
    /// The grid of a grid field: it fills its combo columns' options as rows come, tells when the
    /// current row changes, when an option list closes and when a key is typed in a cell, and can
    /// hold its drawing while many cells change.
    /// </summary>
    public class XpaDataGridView : DragDropDataGridView
    {
        private bool _performDraw = true;
        private int _lastRowIndex = -1;
        private Control _editingControl;

        public event EventHandler<EventArgs> RowChanged;

        public event EventHandler<ComboBoxItemSelectedEventArgs> ComboBoxClosed;

        public event KeyPressEventHandler CellKeyPress;

        /// <summary>
        /// Set while a row is inserted: the row added is then the one at AddedRowIndex, and the
        /// current row change it makes is not reported.
        /// </summary>
        public bool Inserting { get; set; }

        public int AddedRowIndex { get; set; }

        /// <summary>
        /// False holds the drawing; true draws again.
        /// </summary>
        public bool PerformDraw
        {
            get { return _performDraw; }
            set
            {
                _performDraw = value;
                if (value)
                {
                    Invalidate();
                }
            }
        }

        /// <summary>
        /// Fills every combo column's options anew.
        /// </summary>
        public void RefreshColumnDataSources()
        {
            foreach (DataGridViewColumn column in Columns)
            {
                var source = column as IHasDataSource;
                if (source != null)
                {
                    source.DataSource = null;
                    source.PopulateDataSource();
                }
            }
        }

        protected override void OnRowsAdded(DataGridViewRowsAddedEventArgs e)
        {
            foreach (DataGridViewColumn column in Columns)
            {
                var idTracker = column as XpaDataGridViewIdTrackerColumn;
                if (idTracker != null)
                {
                    // Each row has its own options: an inserted row moves those below it down.
                    if (Inserting)
                    {
                        idTracker.PopulateDataSourceWithCellFromAbove(AddedRowIndex + 1);
                        idTracker.PopulateDataSource(AddedRowIndex);
                    }
                    else
                    {
                        for (int index = e.RowIndex; index < e.RowIndex + e.RowCount; index++)
                        {
                            idTracker.PopulateDataSource(index);
                        }
                    }
                }
                else if (column is IHasDataSource)
                {
                    ((IHasDataSource)column).PopulateDataSource();
                }
            }

            base.OnRowsAdded(e);
        }

        /// <summary>
        /// A combo cell's edit offers its record's options as they stand then: they can follow the
        /// record's other cells, changed since the rows came.
        /// </summary>
        protected override void OnCellBeginEdit(DataGridViewCellCancelEventArgs e)
        {
            var column = Columns[e.ColumnIndex] as XpaDataGridViewComboBoxColumn;
            if (column != null && !(column is XpaDataGridViewIdTrackerColumn))
            {
                ((DataGridViewComboBoxCell)this[e.ColumnIndex, e.RowIndex]).DataSource = column.GetComboItems(e.RowIndex + 1);
            }

            base.OnCellBeginEdit(e);
        }

        /// <summary>
        /// A combo cell shows the label of the option its key names; the key is met as text, as
        /// the options' keys are text and the engine's values can be numbers.
        /// </summary>
        protected override void OnCellFormatting(DataGridViewCellFormattingEventArgs e)
        {
            var cell = e.RowIndex < 0 || e.ColumnIndex < 0 ? null : this[e.ColumnIndex, e.RowIndex] as XpaDataGridViewComboBoxCell;
            var items = cell == null ? null : cell.DataSource as ComboItems;
            if (items != null && e.Value != null && items.ContainsKey(e.Value))
            {
                e.Value = items.GetValue(Convert.ToString(e.Value));
            }

            base.OnCellFormatting(e);
        }

        protected override void OnCurrentCellChanged(EventArgs e)
        {
            base.OnCurrentCellChanged(e);

            int rowIndex = CurrentCell == null ? -1 : CurrentCell.RowIndex;
            if (!Inserting && rowIndex != _lastRowIndex)
            {
                _lastRowIndex = rowIndex;
                RowChanged?.Invoke(this, EventArgs.Empty);
            }
        }

        protected override void OnEditingControlShowing(DataGridViewEditingControlShowingEventArgs e)
        {
            if (_editingControl != null)
            {
                _editingControl.KeyPress -= EditingControl_KeyPress;
                if (_editingControl is ComboBox)
                {
                    ((ComboBox)_editingControl).DropDownClosed -= EditingControl_DropDownClosed;
                }
            }

            _editingControl = e.Control;
            _editingControl.KeyPress += EditingControl_KeyPress;
            if (_editingControl is ComboBox)
            {
                ((ComboBox)_editingControl).DropDownClosed += EditingControl_DropDownClosed;
            }

            base.OnEditingControlShowing(e);
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            if (_performDraw)
            {
                base.OnPaint(e);
            }
        }

        private void EditingControl_KeyPress(object sender, KeyPressEventArgs e)
        {
            CellKeyPress?.Invoke(this, e);
        }

        /// <summary>
        /// A choice that the handler refuses is taken back: the list shows the key it had.
        /// </summary>
        private void EditingControl_DropDownClosed(object sender, EventArgs e)
        {
            var args = new ComboBoxItemSelectedEventArgs { IsValid = true };
            ComboBoxClosed?.Invoke(this, args);
            if (!args.IsValid)
            {
                ((ComboBox)sender).SelectedValue = args.PreviousKey;
            }
        }
    }
}
