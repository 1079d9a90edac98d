namespace UI.XpaGrid
{
    using System.Collections.Generic;
    using System.Windows.Forms;
    using Types;

    /// <summary>
    /// a combo box column that can be linked to a DPO class, and methods
    /// to call to obtained the list of options in the UI, without being
    /// dependent on the DPO class type.
    /// </summary>
    public class XpaDataGridViewIdTrackerColumn : XpaDataGridViewComboBoxColumn
    {
        /// <summary>
        /// Gives each row its own option list; record numbers are one more than row indexes.
        /// </summary>
        public override void PopulateDataSource()
        {
            foreach (DataGridViewRow row in DataGridView.Rows)
            {
                DataGridViewComboBoxCell cell = row.Cells[DataPropertyName] as DataGridViewComboBoxCell;
                // Throws if a cell is not a combo cell or its value is null.
                PopulateCellDatasource(row.Index + 1, cell.Value.ToString());
            }
        }

        public void PopulateDataSourceWithCellFromAbove(int startIndex)
        {
            // Walks from the last row down to startIndex, each row taking the list of the row
            // above; once row startIndex - 1 has a list, each row copies a list that has not yet
            // been replaced.
            for (int index = DataGridView.Rows.Count - 1; index >= startIndex; index--)
            {
                DataGridViewRow row = DataGridView.Rows[index];
                DataGridViewComboBoxCell cell = row.Cells[DataPropertyName] as DataGridViewComboBoxCell;
                PopulateCellDatasourceFromRecord(row.Index + 1, row.Index, cell.Value.ToString());
            }
        }

        public void PopulateDataSource(int rowIndex)
        {
            DataGridViewRow row = DataGridView.Rows[rowIndex];
            DataGridViewComboBoxCell cell = row.Cells[DataPropertyName] as DataGridViewComboBoxCell;
            PopulateCellDatasource(row.Index + 1, cell.Value.ToString());
        }

        /// <summary>
        /// Null or empty labels become the localised "None" text, because blank entries cause an
        /// exception in the drop-down.
        /// </summary>
        protected static string ReplaceNullWithNone(string originalValue)
        {
            string valueToUse = originalValue;
            // if there is no selected role code then replace null with None
            // need to do this so we don't cause an exception with empty data combo drop downs
            if (string.IsNullOrEmpty(originalValue))
            {
                valueToUse = TerminalSupportSoftwareResources.Properties.Resources.Info_None;
            }

            return valueToUse;
        }

        public override ComboItems GetComboItems(int recordNumber)
        {
            ComboItems comboItems = base.GetComboItems(recordNumber);

            // Replace any blank values with None
            ComboItems tmpItems = new ComboItems();
            // Copies into a new list so the host's own list is left untouched. A cell holds the
            // ID itself, so each item is keyed by its ID, not by its place in the host's list.
            foreach (KeyValuePair<string, string> pair in comboItems)
            {
                tmpItems.Add(pair.Value ?? string.Empty, ReplaceNullWithNone(pair.Value));
            }

            return tmpItems;
        }

        public void PopulateCellDatasource(int recordNumber, string key)
        {
            // recordNumber is one-based; a record past the last row is skipped quietly.
            if (DataGridView.RowCount > recordNumber - 1)
            {
                DataGridViewComboBoxCell cell = DataGridView.Rows[recordNumber - 1].Cells[DataPropertyName] as DataGridViewComboBoxCell;

                ComboItems comboItems = cell.DataSource as ComboItems;
                if (comboItems == null)
                {
                    // Member names are set only the first time a cell gets a list.
                    cell.ValueMember = "Key";
                    cell.DisplayMember = "Value";
                }
                comboItems = GetComboItems(recordNumber);

                // The cell's current key is added if the host omitted it, so its value stays valid
                // in the list; an empty key is shown as "None".
                if (!comboItems.ContainsKey(key))
                {
                    comboItems.Add(key, ReplaceNullWithNone(key));
                }

                cell.DataSource = comboItems;
            }
        }

        public void PopulateCellDatasourceFromRecord(int recordNumber, int copyFrom, string key)
        {
            if (DataGridView.RowCount > recordNumber - 1)
            {
                DataGridViewComboBoxCell cell = DataGridView.Rows[recordNumber - 1].Cells[DataPropertyName] as DataGridViewComboBoxCell;

                // Row copyFrom is looked up by record number, so record copyFrom is the row above;
                // that row's list is shared rather than copied.
                ComboItems comboItems = GetDataSourceForRow(copyFrom);

                cell.DataSource = comboItems;
            }
        }

        /// <summary>
        /// recordNumber is one-based; returns null if the row has no ComboItems list.
        /// </summary>
        public ComboItems GetDataSourceForRow(int recordNumber)
        {
            DataGridViewComboBoxCell cell = DataGridView.Rows[recordNumber - 1].Cells[DataPropertyName] as DataGridViewComboBoxCell;
            return cell.DataSource as ComboItems;
        }
    }
}
