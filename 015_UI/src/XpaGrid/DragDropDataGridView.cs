/*
 * Lets a grid start a copy drag from a cell and accept string drops onto cells. A left press
 * inside a cell, clear of its resize borders, records a small box around the press point in
 * _dragStartBounds. Moving out of that box with the button held starts the drag. The dragged value
 * comes from a RequestDragData handler, or else from the cell's formatted text. While a drag is
 * over the grid, ValidateDrop handlers decide for each cell whether a copy is allowed.
 */
namespace UI.XpaGrid
{
    using System;
    using System.Drawing;
    using System.Linq;
    using System.Windows.Forms;
    using Types;

    public class DragDropDataGridView : DoubleBufferedGrid
    {
        /// <summary>
        /// Empty means no drag is pending; only a qualifying press sets it, and each press and
        /// release clears it.
        /// </summary>
        private Rectangle _dragStartBounds = Rectangle.Empty;

        /// <summary>
        /// Drops are offered only when the data carries this format, which a plain string passed to
        /// DoDragDrop supplies.
        /// </summary>
        public const string DRAG_DROP_FORMAT = "System.String";
        
        public event EventHandler<IsValidDropEventArgs> ValidateDrop;

        public event EventHandler<RequestDragDataEventArgs> RequestDragData;

        protected virtual void OnValidateDrop(IsValidDropEventArgs e)
        {
            EventHandler<IsValidDropEventArgs> handler = ValidateDrop;
            
            if (handler != null)
            {
                handler(this, e);
            }
        }

        protected virtual void OnRequestDragData(RequestDragDataEventArgs e)
        {
            EventHandler<RequestDragDataEventArgs> handler = RequestDragData;
            
            if (handler != null)
            {
                handler(this, e);
            }
            else
            {
                // With no subscriber, the cell's displayed text is dragged.
                e.DragValue = e.DragCell.FormattedValue.ToString();
            }
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            DataGridView.HitTestInfo hit = HitTest(e.X, e.Y);
            // Cleared on every press so that a press outside a cell or on a border cannot reuse
            // the box from an earlier press.
            _dragStartBounds = Rectangle.Empty;

            if (e.Button == MouseButtons.Left &&
                hit.RowIndex > -1 && hit.ColumnIndex > -1)
            {
                //this is the cell we will attempt to drag
                DataGridViewCell dragCell = Rows[hit.RowIndex].Cells[hit.ColumnIndex];

                //we need to prevent a drag from starting if the user is trying to 
                //resize the column

                if ((e.X > hit.ColumnX + SystemInformation.HorizontalResizeBorderThickness) &&
                    (e.X < hit.ColumnX + dragCell.Size.Width 
                    - SystemInformation.HorizontalResizeBorderThickness) &&
                    (e.Y > hit.RowY + SystemInformation.VerticalResizeBorderThickness) &&
                    (e.Y < hit.RowY + dragCell.Size.Height 
                    - SystemInformation.VerticalResizeBorderThickness))
                {
                    // The press must lie strictly inside the cell, minus the resize border: with a
                    // border of 4, ColumnX 100 and width 80, X must fall between 104 and 176. The
                    // box is DragSize centred on the press, so a 4x4 size at (120,30) starts at
                    // (118,28).
                    _dragStartBounds = new Rectangle
                        (new Point(e.X - (SystemInformation.DragSize.Width / 2),
                        e.Y - (SystemInformation.DragSize.Height / 2)),
                        SystemInformation.DragSize);
                }
            }

            base.OnMouseDown(e);
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            _dragStartBounds = Rectangle.Empty;
            base.OnMouseUp(e);
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            // A drag begins only once the pointer leaves the box, so small movements during a
            // click do not start one.
            if ((e.Button == MouseButtons.Left) && 
                (_dragStartBounds != Rectangle.Empty && !_dragStartBounds.Contains(e.X, e.Y)))
            {                
                // The cell under the current pointer position is dragged, which may differ from
                // the pressed cell.
                DataGridView.HitTestInfo hit = HitTest(e.X, e.Y);
                if (hit.RowIndex > -1 && hit.ColumnIndex > -1)
                {
                    //this is the cell we will attempt to drag
                    DataGridViewCell dragCell = Rows[hit.RowIndex].Cells[hit.ColumnIndex];

                    RequestDragDataEventArgs args = new RequestDragDataEventArgs(dragCell);
                    OnRequestDragData(args);
                    DoDragDrop(args.DragValue, DragDropEffects.Copy);
                }
            }
            base.OnMouseMove(e);
        }

        protected override void OnDragEnter(DragEventArgs drgevent)
        {
            // The effect is worked out on entry and again on every move, so the cursor follows the
            // cell under the pointer.
            drgevent.Effect = GetDragDropEffect(drgevent);
            base.OnDragEnter(drgevent);
        }

        protected override void OnDragOver(DragEventArgs drgevent)
        {
            drgevent.Effect = GetDragDropEffect(drgevent);
            base.OnDragOver(drgevent);
        }

        private DragDropEffects GetDragDropEffect(DragEventArgs e)
        {
			if ((e.Data.GetFormats(true)).Contains(DRAG_DROP_FORMAT))
			{
                // Drag coordinates are in screen space, so they are converted before hit testing.
                DataGridViewCell cell = GetCellFromScreenCoords(e.X, e.Y);
				
                if (cell != null)
                {
					IsValidDropEventArgs args = new IsValidDropEventArgs(e.Data.GetData(DRAG_DROP_FORMAT).ToString(), cell);
					OnValidateDrop(args);

					// IsValidDrop starts false, so with no ValidateDrop subscriber every drop is
					// refused.
					if (args.IsValidDrop)
					{
						return DragDropEffects.Copy;
					}
				}
			}

			return DragDropEffects.None;
		}

        public DataGridViewCell GetCellFromScreenCoords(int X, int Y)
        {
            // HitTest expects client coordinates, hence PointToClient.
            System.Drawing.Point value = PointToClient(new System.Drawing.Point(X, Y));

            DataGridView.HitTestInfo hit = HitTest(value.X, value.Y);
            if (hit.RowIndex > -1 && hit.ColumnIndex > -1)
            {
                return Rows[hit.RowIndex].Cells[hit.ColumnIndex];
            }

            // Returned when the point is over a header or empty space, where the row or column
            // index is -1.
            return null;
        }
	}
}
