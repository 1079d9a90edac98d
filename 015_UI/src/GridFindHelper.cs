/*
 * Moves a DataGridView's current cell to the next cell that holds the search text, wrapping back
 * to the first match when none follows. The caller's query supplies the matching cells. The helper
 * takes the first one that IsAfter places after the current cell in row-then-column order, so the
 * query's ordering decides which match wins.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Garteno.Utilities;

namespace UI
{
    public class GridFindHelper
    {
        private DataGridView _grid;
        private Func<string, IEnumerable<DataGridViewCell>> _cellsContainingTextQuery;

        public GridFindHelper(DataGridView grid, Func<string, IEnumerable<DataGridViewCell>> cellsContainingTextQuery)
        {
            _grid = grid;
            _cellsContainingTextQuery = cellsContainingTextQuery;
        }

        public void Find(string text)
        {
            var cellsContainingText = _cellsContainingTextQuery(text);
            if (cellsContainingText.IsEmpty())
                return;

            var currentCell = _grid.CurrentCell;

            // With the current cell at row 2, column 1 and matches at (1,0), (2,3) and (4,0),
            // (1,0) is skipped and (2,3) becomes current.
            var afterSelectedCell = cellsContainingText.SkipWhile(cell => !IsAfter(currentCell, cell));
            if(!afterSelectedCell.IsEmpty())
                cellsContainingText = afterSelectedCell;

            _grid.CurrentCell = cellsContainingText.First();
        }

        private bool IsAfter(DataGridViewCell current, DataGridViewCell toTest)
        {
            // With no current cell, every match counts as after, so the first match is chosen.
            if (current == null)
                return true;
            if (toTest.RowIndex < current.RowIndex)
                return false;
            else if (toTest.RowIndex > current.RowIndex)
                return true;
            else if (toTest.ColumnIndex > current.ColumnIndex)
                return true;
            else
                return false;
        }
    }
}
