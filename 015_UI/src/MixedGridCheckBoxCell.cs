/*
 * Paints a text cell that also shows a flat check box at its left edge, in rows 1 to 3 and in
 * every column but the first. Its column's GetCheckedState delegate decides whether the box is
 * ticked. Every other cell is painted as a plain text cell.
 */
using System.Drawing;
using System.Windows.Forms;

namespace UI
{
    public class MixedGridCheckBoxCell : DataGridViewTextBoxCell
    {
        protected override void Paint(Graphics graphics, Rectangle clipBounds, Rectangle cellBounds, int rowIndex, DataGridViewElementStates cellState, object value, object formattedValue, string errorText, DataGridViewCellStyle cellStyle, DataGridViewAdvancedBorderStyle advancedBorderStyle, DataGridViewPaintParts paintParts)
        {
            const int cboxDisp = 16;
            
            // Row 0, rows after 3 and column 0 keep the plain text-box painting.
            if (ColumnIndex == 0 || rowIndex == 0 || rowIndex > 3)
                base.Paint(graphics, clipBounds, cellBounds, rowIndex, cellState, value, formattedValue, errorText, cellStyle, advancedBorderStyle, paintParts);
            else
            {
                // The XOR clears ContentForeground from a mask that contains it, so background and
                // borders are drawn without the text.
                base.Paint(graphics, clipBounds, cellBounds, rowIndex, cellState, value, formattedValue, errorText, cellStyle, advancedBorderStyle, paintParts ^ DataGridViewPaintParts.ContentForeground);

                if ((paintParts & DataGridViewPaintParts.ContentForeground) == DataGridViewPaintParts.ContentForeground)
                {
                    // The text rectangle is moved right by the cell height, leaving a square at
                    // the left for the box. A 100 by 22 cell draws its text 22 pixels in, 78
                    // pixels wide.
                    var old = cellBounds;
                    old.Width = cellBounds.Width - cellBounds.Height;
                    old.X = cellBounds.X + cellBounds.Height;

                    base.Paint(graphics, clipBounds, old, rowIndex, cellState, value, formattedValue, errorText, cellStyle, advancedBorderStyle, DataGridViewPaintParts.ContentForeground);

                    // The cast requires this cell to sit in a MixedGridCheckBoxColumn.
                    var Myself = (MixedGridCheckBoxColumn)DataGridView.Columns[ColumnIndex];
                    var buttonState = ButtonState.Flat;

                    if (Myself.GetCheckedState(rowIndex, ColumnIndex))
                        buttonState = buttonState | ButtonState.Checked;

                    // The 16-pixel box is centred vertically, and the same inset is used from the
                    // left. A 22-pixel-high cell gives an inset of 3.
                    var disp = System.Convert.ToInt32((cellBounds.Height - cboxDisp) / 2);

                    var cboxPos = new Rectangle(cellBounds.X + disp, cellBounds.Y + disp, cboxDisp, cboxDisp);
                    ControlPaint.DrawCheckBox(graphics, cboxPos, buttonState);
                }
            }
        }
    }
}
