namespace UI.XpaGrid
{
    using System;

    /// <summary>
    /// The event arguments for the specific event to notify the calling program when
    /// an item has been selected from the combo box. 
    /// This event handler is used to allow the validation and transformation of data
    /// for the selected item and to allow to create transaction items for the change.
    /// </summary>
    public class ComboBoxItemSelectedEventArgs : EventArgs
    {
        /// <summary>
        /// Set by the handler to say whether the selected item is accepted.
        /// </summary>
        public bool IsValid { get; set;}

        /// <summary>
        /// The key that was selected before this change.
        /// </summary>
        public string PreviousKey { get; set; }
    }
}
