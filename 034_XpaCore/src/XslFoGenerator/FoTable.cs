/*
 * Builds XSL-FO table markup as a tree of FoObject elements. FoTable's constructor adds one
 * table-column child per width, in array order, and then its table-header and table-body children.
 * XSL-FO requires columns before header and header before body. Rows are placed with the chaining
 * methods AddHeaderRow and AddBodyRow. FoTableRow.AddCell wraps a content block in a table-cell
 * inside the row. Header and body are created on first access, and the constructor performs that
 * first access, so both exist on every table.
 */
using System;
using System.Collections.Generic;

using XpaCore.XslFoGenerator;

namespace XpaCore.XslFoGenerator
{
    public class FoTable : FoObject
    {
        private FoTableBody _bodyImpl;

        /// <summary>
        /// Lazily creates the body. Because the constructor reads this property, the backing field
        /// is non-null afterwards, and later reads return the same instance already attached as a
        /// child.
        /// </summary>
        private FoTableBody Body
        {
            get
            {
                if (this._bodyImpl == null)
                {
                    this._bodyImpl = new FoTableBody();
                }
                return _bodyImpl;
            }
        }

        private FoTableHeader _headerImpl;

        private FoTableHeader Header
        {
            get
            {
                if (_headerImpl == null)
                {
                    _headerImpl = new FoTableHeader();
                }
                return _headerImpl;
            }
        }

        private List<FoTableColumn> _columns;
        /// <summary>
        /// For example, widths {100, 200} give two table-column children with widths "100px" and
        /// "200px". An empty array gives no columns, and a null array throws when the foreach
        /// starts.
        /// </summary>
        public FoTable(Int32[] columnWidths)
            : base("table")
        {
            _columns = new List<FoTableColumn>();
            FoTableColumn newColumn;

            foreach (Int32 columnWidth in columnWidths)
            {
                newColumn = new FoTableColumn(columnWidth);
                _columns.Add(newColumn);
                AddChild(newColumn);
            }

            // Header and body are added only after every column, matching the XSL-FO order of
            // table-column, then table-header, then table-body.
            AddChild(Header);
            AddChild(Body);
        }

        /// <summary>
        /// Returns the live list. Adding to or removing from it does not call AddChild, so it does
        /// not by itself change the table's child elements.
        /// </summary>
        public List<FoTableColumn> Columns { get { return this._columns; } }

        /// <summary>
        /// Each Add method returns this so calls chain, as in table.AddHeaderRow(h).AddBodyRow(b).
        /// </summary>
        public FoTable AddHeaderAttribute(string key, string value)
        {
            this.Header.AddAttribute(key, value);
            return this;
        }

        public FoTable AddBodyAttribute(string key, string value)
        {
            this.Body.AddAttribute(key, value);
            return this;
        }

        public FoTable AddHeaderRow(FoTableRow row)
        {
            this.Header.AddChild(row);
            return this;
        }

        public FoTable AddBodyRow(FoTableRow row)
        {
            this.Body.AddChild(row);
            return this;
        }

        /// <summary>
        /// The nested private types fix the element names "table-body" and "table-header", so
        /// callers reach them only through FoTable's methods.
        /// </summary>
        private class FoTableBody : FoObject
        {
            public FoTableBody()
                : base("table-body")
            {

            }
        }

        private class FoTableHeader : FoObject
        {
            public FoTableHeader()
                : base("table-header")
            {

            }
        }
    }

    public class FoTableCell : FoObject
    {
        public FoTableCell()
            : base("table-cell")
        { }
    }

    public class FoTableColumn : FoObject
    {
        public FoTableColumn(Int32 widthInPixels)
            : base("table-column")
        {
            // The width is written as an integer pixel value. 120 becomes "120px", and a negative
            // width is formatted the same way, as "-5px".
            this.AddAttribute("column-width", $"{widthInPixels}px");
        }
    }

    public class FoTableRow : FoObject
    {
        public FoTableRow()
            : base("table-row")
        { }

        /// <summary>
        /// Returns the new cell rather than the row so the caller can add attributes to the cell.
        /// The cell is already attached to the row and holds the content block.
        /// </summary>
        public FoTableCell AddCell(FoBlock content)
        {
            FoTableCell newCell = new FoTableCell();
            newCell.AddChild(content);
            this.AddChild(newCell);
            return newCell;
        }
    }

}
