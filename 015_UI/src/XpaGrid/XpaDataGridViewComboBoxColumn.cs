namespace UI.XpaGrid
{
    using System;
    using System.Windows.Forms;
    using Transformer;
    using Garteno.Utilities;
    using Types;

    /// <summary>
    /// a combo box column that can be linked to a DPO class, and methods
    /// to call to obtained the list of options in the UI, without being
    /// dependent on the DPO class type.
    /// </summary>
    public class XpaDataGridViewComboBoxColumn : DataGridViewComboBoxColumn, IXpaDataGridViewColumn, IHasDataSource
    {
        public XpaDataGridViewComboBoxColumn()
            : base()
        {
            CellTemplate = new XpaDataGridViewComboBoxCell();
            // Drop-down buttons are drawn only on the current cell, so other cells look like plain
            // text.
            DisplayStyleForCurrentCellOnly = true;
            // These names must match the member names of the items the host supplies.
            DisplayMember = "value";
            ValueMember = "key";
        }

        /// <summary>
        /// An event to allow the consuming program to populate the combo
        /// box with values.
        /// </summary>
        public event EventHandler<GetComboItemsEventArgs> GetComboItemsEvent;

        /// <summary>
        /// An identifier for each instance of the class, will provide it
        /// to all events so it can be used.
        /// </summary>
        public string UIID { get; set; }

        /// <summary>
        /// The type of field to populate.
        /// </summary>
        public GridFieldType FieldType { get; set; }

        /// <summary>
        /// The mask to apply to the display field if used.
        /// </summary>
        public string EditMask { get; set; }

        /// <summary>
        /// The number format to apply to the display field if used.
        /// </summary>
        public string NumberFormat { get; set; }

        /// <summary>
        /// Get the list of combo items from the consuming program using the 
        /// transformation or values event.
        /// </summary>
        /// <returns>list of key-value pairs to be populated.</returns>
        public virtual ComboItems GetComboItems(int recordNumber)
        {
            // Items are always requested as the Transform type.
            GetComboItemsEventArgs args = new GetComboItemsEventArgs(UIID, 
                    recordNumber, ComboItemsType.Transform);

            // Fired through the proxy; with no subscriber the empty list from the arguments is
            // returned.
            EventFiringProxy.Fire(GetComboItemsEvent, this, args);
            return args.Items;
        }

        /// <summary>
        /// In situations where we do not bind to a DPO collection, we must populate each
        /// combo using a DataSource before the Rows are added / inserted.
        /// Each row gets the list of its own record, as the host can make a list per record;
        /// record numbers are one more than row indexes.
        /// </summary>
        public virtual void PopulateDataSource()
        {
            foreach (DataGridViewRow row in DataGridView.Rows)
            {
                ((DataGridViewComboBoxCell)row.Cells[Index]).DataSource = GetComboItems(row.Index + 1);
            }
        }

        #region IXpaDataGridViewColumn Member

        int IXpaDataGridViewColumn.Index
        {
            get { return this.Index; }
        }

        #endregion
    }
}
