namespace UI.XpaGrid
{
    using System;
    using System.ComponentModel;
    using System.Windows.Forms;

    /// <summary>
    /// A combo column's cell holds the key of its option, as the engine gives it (a number or a
    /// text), and shows the option's label (XpaDataGridView.OnCellFormatting). Its list opens on
    /// that key and a pick is stored as the key picked, not as the label the list shows.
    /// </summary>
    public class XpaDataGridViewComboBoxCell : DataGridViewComboBoxCell
    {
        public override void InitializeEditingControl(int rowIndex, object initialFormattedValue, DataGridViewCellStyle dataGridViewCellStyle)
        {
            base.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle);
            ((ComboBox)DataGridView.EditingControl).SelectedValue = Convert.ToString(GetValue(rowIndex));
        }

        public override object ParseFormattedValue(object formattedValue, DataGridViewCellStyle cellStyle, TypeConverter formattedValueTypeConverter, TypeConverter valueTypeConverter)
        {
            var list = DataGridView.EditingControl as ComboBox;
            return list != null && list.SelectedValue != null ? list.SelectedValue : base.ParseFormattedValue(formattedValue, cellStyle, formattedValueTypeConverter, valueTypeConverter);
        }
    }
}
