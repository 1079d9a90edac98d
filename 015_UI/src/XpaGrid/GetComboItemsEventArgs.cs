namespace UI.XpaGrid
{
    using System;
    using Transformer;
    using Types;

    /// <summary>
    /// The event arguments for any event where we require combo items to be 
    /// returned for display in the grid
    /// </summary>
    public class GetComboItemsEventArgs : EventArgs
    {
        /// <summary>
        /// Items starts as an empty list, so a request with no handler yields no options rather
        /// than null.
        /// </summary>
        public GetComboItemsEventArgs(string uiid, int recordNumber, ComboItemsType comboType)
        {
            UIID = uiid;
            RecordNumber = recordNumber;
            Items = new ComboItems();
            ComboType = comboType;
        }

        /// <summary>
        /// The identifier of the column that asked for the items.
        /// </summary>
        public string UIID { get; set; }

        /// <summary>
        /// The record number for which these items are requested.
        /// </summary>
        public int RecordNumber { get; set; }

        /// <summary>
        /// A list of combo items in key-value pairs to be populated for the UI to use.
        /// </summary>
        public ComboItems Items { get; set; }

        /// <summary>
        /// The combo items identify type.
        /// </summary>
        public ComboItemsType ComboType { get; set; }
    }
}
