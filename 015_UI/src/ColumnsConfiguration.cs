/*
 * Shows each fleet column as a block of table rows where its settings can be edited and its field
 * mappings listed or removed. InitialiseColumns stores the columns and calls RefreshUI, which
 * clears the table and calls AddFleetColumnToUI for each column: a title row, an optional
 * missing-column warning, a mappings heading, one row per mapping and a 20-pixel spacer. AddRow
 * records each row's RowType in _rowType in the same order as the rows, so OnCellPaint can paint a
 * background for each row from its type. Checkbox and combo handlers write straight into the
 * IFleetColumn, and removing a mapping rebuilds the table and raises MappingDeleted.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Types;
using UI;
using Garteno.Utilities;
using TerminalSupportSoftwareResources.Properties;

namespace UI
{
    public class ColumnsConfiguration : TableLayoutPanel
    {
        /// <summary>
        /// Fills the title row's controls and cells and draws the border lines around field rows in
        /// OnCellPaint.
        /// </summary>
        private static Color HeaderBackColor = Color.FromArgb((int)(Convert.ToInt32("FFDBDBDB", 16)));
        private static Color FieldBackColour = Color.FromArgb((int)(Convert.ToInt32("FFF8F8F8", 16)));
        /// <summary>
        /// When false, the title row holds only the name label; the checkboxes and type combo are
        /// never created.
        /// </summary>
        private bool _showEnableFleetColumns;
        private IEnumerable<IFleetColumn> _columns;
        /// <summary>
        /// Invoked for every mapping row, so it must be set before a column with mappings is
        /// rendered, or calling the null delegate throws NullReferenceException.
        /// </summary>
        private Func<string, string> _getLabelByUiid;
        /// <summary>
        /// Raised after a mapping is removed and the table has been rebuilt.
        /// </summary>
        public event EventHandler<EventArgs> MappingDeleted;

        /// <summary>
        /// Recorded once per table row in _rowType, indexed by row number, and used only by
        /// OnCellPaint to choose the background.
        /// </summary>
        private enum RowType
        {
            ColumnTitle,
            Mapping,
            Space,
            MissingColumnWarning,
            MappingsLabel
        }

        /// <summary>
        /// A single ToolTip instance serves every checkbox and remove button created here.
        /// </summary>
        private ToolTip _toolTip = new ToolTip();

        public ColumnsConfiguration()
        {
            DoubleBuffered = true;
        }

        /// <summary>
        /// Columns must not be null, since RefreshUI enumerates them at once.
        /// </summary>
        public void InitialiseColumns(IEnumerable<IFleetColumn> columns)
        {
            _columns = columns;
            RefreshUI();
        }

        public Func<string, string> GetLabelByUiid {
            set { _getLabelByUiid = value; }
        }

        /// <summary>
        /// Setting this before InitialiseColumns only stores the flag; afterwards it rebuilds the
        /// whole table.
        /// </summary>
        public bool ShowEnableFleetColumns {
            get { return _showEnableFleetColumns; }
            set
            {
                _showEnableFleetColumns = value;
                if (_columns != null)
                {
                    RefreshUI();
                }
            }
        }

        /// <summary>
        /// Places the check mark above the text, both centred; a tooltip is attached only when
        /// toolTipText is not null.
        /// </summary>
        private CheckBox CreateCheckBox(string toolTipText, string label)
        {
            CheckBox result = new CheckBox();
            result.BackColor = HeaderBackColor;
            result.Dock = DockStyle.Fill;
            result.Size = new Size(result.Size.Width + 20, result.Size.Height);
            result.AutoSize = true;
            result.CheckAlign = ContentAlignment.TopCenter;
            result.TextAlign = ContentAlignment.BottomCenter;
            result.Text = label;
            if (toolTipText != null)
            {
                _toolTip.SetToolTip(result, toolTipText);
            }
            return result;
        }

        private Label CreateLabel(string label, Color backColor, FontStyle fontStyle)
        {
            return CreateLabel(label, backColor, fontStyle, 8.25f);
        }

        private Label CreateLabel(string label, Color backColor, FontStyle fontStyle, float fontSizeEm)
        {
            var newLabel = new Label();
            newLabel.BackColor = backColor;
            newLabel.Text = label;
            newLabel.Dock = DockStyle.Fill;
            newLabel.TextAlign = ContentAlignment.MiddleLeft;
            newLabel.Margin = new Padding(1);
            newLabel.Font = new Font(newLabel.Font.FontFamily, fontSizeEm, fontStyle);
            newLabel.AutoSize = true;
            newLabel.Click += (s, e) =>
            {
                newLabel.Focus();
            };

            return newLabel;
        }

        /// <summary>
        /// Rebuilds all rows from _columns; each call discards every control and row style, so any
        /// state not saved in the IFleetColumn objects is lost.
        /// </summary>
        internal void RefreshUI()
        {
            SuspendLayout();

            Controls.Clear();
            RowStyles.Clear();
            // A single trailing AutoSize row is kept last; AddRow inserts new styles before it, so
            // RowCount - 1 always indexes the next row to fill.
            RowStyles.Add(new RowStyle(SizeType.AutoSize));
            RowCount = RowStyles.Count;

            // A fresh list keeps _rowType indices aligned with the rows rebuilt from row 0.
            _rowType = new List<RowType>();
            foreach (var column in _columns)
            {
                AddFleetColumnToUI(column);
            }
            ResumeLayout();
        }

        private void AddFleetColumnToUI(IFleetColumn column)
        {
            Label nameLabel = null;
            CheckBox includeColumn = null;
            CheckBox displayCheckBox = null;
            CheckBox editCheckBox = null;
            CheckBox searchableCheckBox = null;
            ComboBox typeCombo = null;

            //Start column controls.

            nameLabel = CreateLabel(column.Name, HeaderBackColor, FontStyle.Bold);
            nameLabel.TextAlign = ContentAlignment.MiddleLeft;
            if (_showEnableFleetColumns)
            {
                //Fleet column type control.
                var fleetColumnTypeValues = Enum.GetValues(typeof(FleetColumnType));
                typeCombo = new ComboBox();
                typeCombo.Text = Resources.ColumnType;
                typeCombo.Dock = DockStyle.Fill;
                // With mappings present, SerialNumber is left out of the type choices.
                if (column.Mappings.Any())
                {
                    var types = new List<FleetColumnType>();
                    foreach (FleetColumnType type in fleetColumnTypeValues)
                    {
                        if (type != FleetColumnType.SerialNumber)
                        {
                            types.Add(type);
                        }
                    }

                    typeCombo.DataSource = types;
                }
                else
                {
                    typeCombo.DataSource = fleetColumnTypeValues;
                }

                typeCombo.DropDownStyle = ComboBoxStyle.DropDownList;
                typeCombo.AutoSize = true;
                typeCombo.BackColor = HeaderBackColor;

                includeColumn = CreateCheckBox(Resources.IncludeColumnToolTip, Resources.Include);
                // This handler refers to checkboxes created further down; it first fires when
                // Checked is assigned further down, after all of them exist. Unchecking disables
                // the dependent controls and reloads their checked state from the column.
                includeColumn.CheckedChanged += (s, e) =>
                {
                    nameLabel.Enabled = includeColumn.Checked;
                    column.IsUsed = includeColumn.Checked;
                    displayCheckBox.Enabled = includeColumn.Checked;
                    displayCheckBox.Checked = column.IsDisplayedInClient;
                    searchableCheckBox.Enabled = includeColumn.Checked;
                    searchableCheckBox.Checked = column.IsSearchable;
                    // The type is editable only while the column is included and has no mappings.
                    typeCombo.Enabled = includeColumn.Checked && !column.Mappings.Any();
                };

                displayCheckBox = CreateCheckBox(Resources.DisplayInClientToolTip, Resources.DisplayInClient);
                displayCheckBox.CheckedChanged += (s, e) =>
                {
                    column.IsDisplayedInClient = displayCheckBox.Checked;
                    // Editing in the client is allowed only for displayed columns without
                    // mappings.
                    editCheckBox.Enabled = displayCheckBox.Checked && !column.Mappings.Any();
                    editCheckBox.Checked = column.IsEditableInClient;
                };

                editCheckBox = CreateCheckBox(Resources.EditInClientToolTip, Resources.EditInClient);
                editCheckBox.CheckedChanged += (s, e) =>
                {
                    column.IsEditableInClient = editCheckBox.Checked;
                };

                searchableCheckBox = CreateCheckBox(Resources.SearchableToolTip, Resources.SearchableInClient);
                searchableCheckBox.CheckedChanged += (s, e) =>
                {
                    column.IsSearchable = searchableCheckBox.Checked;
                };

                //Start with stuff checked/unchecked as appropriate.
                nameLabel.Enabled = includeColumn.Checked;
                // Inclusion is locked while the column has mappings.
                includeColumn.Enabled = !column.Mappings.Any();
                includeColumn.Checked = column.IsUsed;

                // These initial states repeat what the handlers set, because assigning an
                // unchanged Checked value raises no CheckedChanged.
                displayCheckBox.Enabled = includeColumn.Checked;
                displayCheckBox.Checked = column.IsDisplayedInClient;

                searchableCheckBox.Enabled = includeColumn.Checked;
                searchableCheckBox.Checked = column.IsSearchable;

                editCheckBox.Enabled = displayCheckBox.Checked && !column.Mappings.Any();
                editCheckBox.Checked = column.IsEditableInClient;

                typeCombo.Enabled = includeColumn.Checked && !column.Mappings.Any();
            }
            // Column title bar.

            AddRow(RowType.ColumnTitle,
                includeColumn,
                nameLabel,
                null,
                searchableCheckBox,
                displayCheckBox,
                editCheckBox,
                typeCombo);
            // Controls go to column index + 1: include in 1, name in 2 spanning the empty slot 3,
            // searchable in 4, display in 5, edit in 6 and type in 7.
            SetColumnSpan(nameLabel, 2);
            if (typeCombo != null)
            {
                SetColumnSpan(typeCombo, 2);
                // The handler is attached only after the initial selection, so loading the current
                // type does not write it back to the column.
                typeCombo.SelectedIndex = (int)column.Type;
                typeCombo.SelectedValueChanged += (s, e) =>
                {
                    column.Type = (FleetColumnType)typeCombo.SelectedValue;
                };
            }

            if (column.IsMissing)
            {
                var missingWarning = CreateLabel(Resources.ColumnMissingFromSpreadsheet, FieldBackColour, FontStyle.Italic);
                missingWarning.ForeColor = Color.Red;
                AddRow(RowType.MissingColumnWarning, missingWarning);
                // Starts at column 1 and spans all but the first and last columns.
                SetColumnSpan(missingWarning, ColumnCount - 2);
            }

            //Associated fields.
            if (column.Mappings.Any())
            {
                var associatedLabel = CreateLabel(string.Format("{0}:", Resources.AssociatedFields), FieldBackColour, FontStyle.Regular);
                associatedLabel.ForeColor = Color.Gray;
                AddRow(RowType.MappingsLabel, associatedLabel);
                // Spans columns 1 to 6, the same width as the mapping labels.
                SetColumnSpan(associatedLabel, 6);
            }

            foreach (var columnMapping in column.Mappings)
            {
                // Only the first Uiid of each mapping is shown; First throws
                // InvalidOperationException if a mapping has no Uiids.
                var text = string.Format("{0}, {1} {2}", _getLabelByUiid(columnMapping.Uiids.First().Uiid), Resources.RecordNumber, columnMapping.Uiids.First().RecordNumber);
                var mappingLabel = CreateLabel(
                    text,
                    FieldBackColour,
                    FontStyle.Regular);
                    mappingLabel.TextAlign = ContentAlignment.MiddleLeft;

                var margin = mappingLabel.Margin;
                // A 20-pixel left margin indents mapping rows under their heading.
                Padding m = new Padding(20, margin.Top, margin.Right, margin.Bottom);
                mappingLabel.Margin = m;

                var removeButton = new Button();
                removeButton.Image = Properties.Resources.Delete;
                removeButton.Dock = DockStyle.Top;
                removeButton.Size = new Size(30, 30);
                removeButton.AutoSize = true;
                _toolTip.SetToolTip(removeButton, Resources.DeleteAssociationWithThisField);

                // The serial number mapping cannot be removed, so its button stays disabled with
                // no Click handler.
                if (column.IsSerialNumberMapping(columnMapping))
                {
                    removeButton.Enabled = false;
                }
                else
                {
                    // RefreshUI rebuilds every row, including this button, before listeners are
                    // told of the deletion.
                    removeButton.Click += (s, e) =>
                    {
                        column.RemoveMapping(columnMapping);
                        RefreshUI();
                        EventFiringProxy.Fire(MappingDeleted, this, EventArgs.Empty);
                    };
                }

                // The label lands in column 1 and the remove button, at index 7, in column 8.
                AddRow(RowType.Mapping, mappingLabel, null, null, null, null, null, null, removeButton);
                SetColumnSpan(mappingLabel, 6);
            }

            AddRow(RowType.Space, new RowStyle(SizeType.Absolute, 20));
        }

        /// <summary>
        /// Inserts the style before the trailing row. After RefreshUI there is one style; the first
        /// call inserts at 0 and makes RowCount 2, leaving row 0 to fill and the trailing row at 1.
        /// </summary>
        private void AddRow(RowType type, RowStyle style)
        {
            _rowType.Add(type);
            RowStyles.Insert(RowCount - 1, style);
            RowCount = RowStyles.Count;
        }

        List<RowType> _rowType;

        private void AddRow(RowType type, params Control[] controls)
        {
            // Taken before the insertion, this is the index of the row being added.
            var rowNo = RowCount - 1;

            AddRow(type, new RowStyle(SizeType.AutoSize));

            // Null entries leave their cell empty; column 0 never receives a control.
            for (int i = 0; i <= controls.Length - 1; i++)
            {
                if (controls[i] != null)
                {
                    Controls.Add(controls[i], i + 1, rowNo);
                }
            }
        }

        /// <summary>
        /// Clicking empty space moves focus to the panel itself.
        /// </summary>
        protected override void OnClick(EventArgs e)
        {
            base.OnClick(e);
            Focus();
        }

        protected override void OnCellPaint(TableLayoutCellPaintEventArgs e)
        {
            base.OnCellPaint(e);

            if (_rowType == null)
            {
                return;
            }

            // Column 0, the last column and rows with no recorded type, such as the trailing row,
            // are left unpainted.
            if (e.Column == 0 || e.Column >= ColumnCount - 1 || e.Row >= _rowType.Count)
            {
                return;
            }

            var currRowType = _rowType[e.Row];

            switch (currRowType)
            {
                case RowType.ColumnTitle:
                    // The extra pixel of width and height closes gaps between neighbouring title
                    // cells.
                    e.Graphics.FillRectangle(new SolidBrush(HeaderBackColor), e.CellBounds.Left, e.CellBounds.Top, e.CellBounds.Width + 1, e.CellBounds.Height + 1);
                    break;
                case RowType.Mapping:
                case RowType.MissingColumnWarning:
                case RowType.MappingsLabel:
                    // Field rows are inset by one pixel and get a bottom line; the left edge is
                    // drawn only in column 1 and the right edge only in ColumnCount - 2, so the
                    // lines frame the whole row.
                    e.Graphics.FillRectangle(new SolidBrush(FieldBackColour), e.CellBounds.Left + 1, e.CellBounds.Top + 1, e.CellBounds.Width, e.CellBounds.Height);
                    e.Graphics.DrawLine(new Pen(HeaderBackColor), e.CellBounds.Left, e.CellBounds.Bottom, e.CellBounds.Right, e.CellBounds.Bottom);

                    if (e.Column == 1)
                    {
                        e.Graphics.DrawLine(new Pen(HeaderBackColor), e.CellBounds.Left, e.CellBounds.Top, e.CellBounds.Left, e.CellBounds.Bottom);
                    }

                    if (e.Column == ColumnCount - 2)
                    {
                        e.Graphics.DrawLine(new Pen(HeaderBackColor), e.CellBounds.Right, e.CellBounds.Top, e.CellBounds.Right, e.CellBounds.Bottom);
                    }

                    break;
                case RowType.Space:
                    break;
            }
        }
    }
}
