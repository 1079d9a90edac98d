namespace UI.XpaGrid
{
    using System.Windows.Forms;

    /// <summary>
    /// a text box column that can be provide further identification
    /// or tracking about itself
    /// </summary>
    public class XpaDataGridViewTextBoxColumn : DataGridViewTextBoxColumn, IXpaDataGridViewColumn
    {
        /// <summary>
        /// A text column that carries a UI identifier and field metadata for the host.
        /// </summary>
        public XpaDataGridViewTextBoxColumn()
            : base()
        {
        }

        public string UIID { get; set; }

        public GridFieldType FieldType { get; set; }

        public string EditMask { get; set; }

        #region IXpaDataGridViewColumn Member

        /// <summary>
        /// Exposes the column's position through the interface.
        /// </summary>
        int IXpaDataGridViewColumn.Index
        {
            get { return this.Index; }
        }

        #endregion
    }
}
