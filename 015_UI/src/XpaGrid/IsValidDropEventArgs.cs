/*
 * Hands ValidateDrop handlers the dropped string and the target cell; a handler sets IsValidDrop
 * to true to allow a copy.
 */
namespace UI.XpaGrid
{
    using System;
    using System.Windows.Forms;

    public class IsValidDropEventArgs : EventArgs
    {
        public IsValidDropEventArgs(string dropData, DataGridViewCell dropCell)
        {
            DropData = dropData;
            DropCell = dropCell;
        }

        public string DropData { get; private set; }
        public DataGridViewCell DropCell { get; private set; }

        public bool IsValidDrop { get; set; }
    }
}
