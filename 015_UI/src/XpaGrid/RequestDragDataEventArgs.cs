/*
 * Gives RequestDragData handlers the cell being dragged and takes back the string to drag in
 * DragValue.
 */
namespace UI.XpaGrid
{
    using System;
    using System.Windows.Forms;

    public class RequestDragDataEventArgs : EventArgs
    {
        public RequestDragDataEventArgs(DataGridViewCell dragCell)
        {
            DragCell = dragCell;
        }

        public DataGridViewCell DragCell { get; private set; }

        public string DragValue { get; set; }
    }
}
