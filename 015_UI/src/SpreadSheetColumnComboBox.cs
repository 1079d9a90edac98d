/*
 * Lets the user pick a spreadsheet column by name from the fleet-pro column list, optionally with
 * a None entry first, and add new columns. Initialise must run before the list fills.
 * RefreshBinding rebuilds _columns, rebinds the combo box and restores the previous selection by
 * name. SelectedValue reads _columns by the combo's index, so the list and the combo items must
 * stay in the same order. Combo selection changes are passed on through SelectedColumnChanged.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using TerminalSupportSoftwareResources.Properties;
using Garteno.Utilities;
using XpaCore;

namespace UI
{
    public partial class SpreadSheetColumnComboBox : UserControl
    {

        public enum ComboItemType
        {
            None, // No column relates to this item
            Column
        }

        private BindingSource _bs = new BindingSource();
        /// <summary>
        /// Rebuilt on each read of ComboItems; its indexes match the combo box's item indexes.
        /// </summary>
        private List<KeyValuePair<string, ComboItemType>> _columns;
        private Types.IFleetPro _fleetPro;

        private bool _allowNone;

        public SpreadSheetColumnComboBox()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Raised when the selected column changes.
        /// </summary>
        [Browsable(true)]
        public event EventHandler<EventArgs> SelectedColumnChanged;

        public void Initialise(Types.IFleetPro fleetPro)
        {
            _fleetPro = fleetPro;
            RefreshBinding();
        }

        /// <summary>
        /// Generate the combo items.
        /// </summary>
        private IEnumerable<KeyValuePair<string, ComboItemType>> ComboItems
        {
            get
            {
                // Create column names / types list
                _columns = new List<KeyValuePair<string, ComboItemType>>();

                if (_allowNone)
                    _columns.Add(new KeyValuePair<string, ComboItemType>(CommonConstants.None, ComboItemType.None));

                foreach (string columnName in _fleetPro.Columns.Keys)
                    _columns.Add(new KeyValuePair<string, ComboItemType>(columnName, ComboItemType.Column));

                return _columns;
            }
        }

        /// <summary>
        /// Binds / rebinds the data.
        /// </summary>
        private void RefreshBinding()
        {
            // The name is saved before rebinding because a new data source resets the selection.
            var v = SelectedValue;
            IEnumerable<KeyValuePair<string, ComboItemType>> comboItems = null;

            try
            {
                comboItems = ComboItems;
            }
            catch
            {
                // Any failure while building the list, such as _fleetPro not yet set, leaves the
                // combo box with an empty list.
                comboItems = new List<KeyValuePair<string, ComboItemType>>();
            }

            _bs = new BindingSource(comboItems, null);

            _comboBox.DataSource = _bs;
            // Both display and value are the column name.
            _comboBox.DisplayMember = "Key";
            _comboBox.ValueMember = "Key";

            // If the saved name no longer exists, GetColumnComboIndex returns -1, which clears the
            // selection.
            SelectedValue = v;
        }


        private void _btnAddNew_Click(object sender, EventArgs e)
        {
            var newColumnArgs = new InputRequiredEventArgs(Resources.NewColumnName, false);

            InputForm.GetInput(newColumnArgs);

            string newColumnName = newColumnArgs.Response;

            if (!string.IsNullOrEmpty(newColumnName))
            {
                // Duplicate names are rejected before the header is written to the spreadsheet.
                if (_fleetPro.Columns.ContainsKey(newColumnName))
                {
                    modMsgbox.MsgBoxEx(Resources.ColumnAlreadyExists, MsgBoxStyle.Exclamation);
                    return;
                }
                
                try
                {
                    _fleetPro.AddHeader(newColumnName);

                    RefreshBinding();

                    // After rebinding, the new column is selected.
                    _comboBox.SelectedIndex = GetColumnComboIndex(newColumnName);
                }
                catch (System.IO.IOException)
                {
                    modMsgbox.MsgBoxEx(Resources.UnableToAddColumnHeaderToSpreadsheet + Environment.NewLine +
                                       Resources.Info_SpreadsheetMayBeOpenElsewhere, MsgBoxStyle.Critical);
                }
            }
        }

        private int GetColumnComboIndex(string columnName)
        {
            // An empty name maps to index 0, which is the None entry when AllowNone is set and the
            // first column otherwise.
            if (string.IsNullOrEmpty(columnName))
                return 0;

            // Only Column entries match, so a column whose name equals the None text is still
            // found; -1 means no match.
            return _columns.FindIndex(nameTypePair => nameTypePair.Key == columnName && nameTypePair.Value == ComboItemType.Column);
        }

        public new bool Enabled
        {
            get { return _comboBox.Enabled; }
            set
            {
                _comboBox.Enabled = value;
                _btnAddNew.Enabled = value;
            }
        }

        [Browsable(true)]
        public bool AllowNone
        {
            get { return _allowNone; }
            set
            {
                _allowNone = value;
                // Before Initialise only the flag is stored; Initialise's RefreshBinding then
                // applies it.
                if (_fleetPro != null)
                {
                    RefreshBinding();
                }
            }
        }

        public string SelectedValue
        {
            get
            {
                // No selection and the None entry both read as an empty string. With AllowNone
                // set, index 0 gives "".
                return ((_comboBox.SelectedValue == null) || (_columns[_comboBox.SelectedIndex].Value == ComboItemType.None)) ? string.Empty : _columns[_comboBox.SelectedIndex].Key;
            }

            set
            {
                // Setting is ignored until a non-empty list is bound.
                if ((_columns == null) || !_columns.Any() || (_comboBox.Items.Count == 0))
                    return;

                // the value will be null when no value has been set by the user.  As a result, we want to set a default value.
                if (string.IsNullOrEmpty(value))
                    _comboBox.SelectedIndex = 0;
                else
                    _comboBox.SelectedIndex = GetColumnComboIndex(value);
            }
        }

        private void _comboBox_SelectedValueChanged(object sender, EventArgs e)
        {
            // Forwarded with the combo box as sender.
            SelectedColumnChanged.Fire(sender, e);
        }
    }
}
