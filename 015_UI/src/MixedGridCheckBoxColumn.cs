/*
 * A text column whose cells paint as MixedGridCheckBoxCell and ask the supplied delegate, given
 * row and column index, whether to draw a tick.
 */
using System;
using System.Windows.Forms;

namespace UI
{
    public class MixedGridCheckBoxColumn : DataGridViewTextBoxColumn
    {
        public Func<int, int, bool> GetCheckedState;
        
        public MixedGridCheckBoxColumn(Func<int, int, bool> getCheckedStateParam)
        {
            CellTemplate = new MixedGridCheckBoxCell();
            GetCheckedState = getCheckedStateParam;
        }
    }
}
