/*
 * Loads the XML workbook with LINQ to XML and turns one named worksheet into a rectangular grid of
 * strings. GetData first gathers each row's cells into a map keyed by zero-based column, following
 * ss:Index on rows and cells and stepping past merged columns. It then pads every row to the
 * widest column with empty strings. Each call loads the file again, and nothing is kept between
 * calls.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Xml.Linq;
using Garteno.FleetData.Reader;

namespace Garteno.FleetData.Xlml
{
    /// <summary>
    /// Reads workbooks saved as XML Spreadsheet 2003 (XLML): Workbook/Worksheet[@ss:Name]/Table/Row/Cell/Data.
    /// A cell's ss:Index (from 1) skips the cells before it, ss:MergeAcross spans cells to the right.
    /// </summary>
    public class XlmlReader : IReader
    {
        private static readonly XNamespace Ss = "urn:schemas-microsoft-com:office:spreadsheet";

        public IEnumerable<string> GetWorksheets(string fileName)
        {
            // A worksheet with no ss:Name adds null to the list; ToList reads everything now, so
            // an error in the file surfaces in this call.
            return XDocument.Load(fileName).Root.Elements(Ss + "Worksheet").Select(w => (string)w.Attribute(Ss + "Name")).ToList();
        }

        public string[,] GetData(string fileName, string worksheetName)
        {
            var worksheet = XDocument.Load(fileName).Root.Elements(Ss + "Worksheet")
                .FirstOrDefault(w => (string)w.Attribute(Ss + "Name") == worksheetName);
            if (worksheet == null)
            {
                // Thrown when no ss:Name equals worksheetName by exact, case-sensitive comparison.
                throw new ArgumentException(string.Format("The worksheet \"{0}\" is not in {1}.", worksheetName, fileName), "worksheetName");
            }
            var rows = new List<Dictionary<int, string>>();
            foreach (var row in worksheet.Elements(Ss + "Table").Elements(Ss + "Row"))
            {
                // ss:Index counts rows from 1. With rows 1 and 2 read and the next row given Index
                // 5, rows 3 and 4 are added empty; a lower Index reuses that row and overwrites
                // its cells.
                int rowIndex = (int?)row.Attribute(Ss + "Index") ?? rows.Count + 1;
                while (rows.Count < rowIndex)
                {
                    rows.Add(new Dictionary<int, string>());
                }
                var cells = rows[rowIndex - 1];
                int column = 0;
                foreach (var cell in row.Elements(Ss + "Cell"))
                {
                    // A cell with no ss:Index takes the next column. If the cells carry Index 2
                    // and then none, they get keys 1 and 2.
                    column = (int?)cell.Attribute(Ss + "Index") ?? column + 1;
                    var data = cell.Element(Ss + "Data");
                    cells[column - 1] = data == null ? string.Empty : data.Value;
                    // With MergeAcross 2 at column 3, the next cell lands at column 6; the spanned
                    // columns 4 and 5 get no value and come out empty.
                    column += (int?)cell.Attribute(Ss + "MergeAcross") ?? 0;
                }
            }
            // The width is one past the highest key in any row; a sheet with no rows gives a
            // 0-by-0 array.
            int columns = rows.Count == 0 ? 0 : rows.Max(r => r.Count == 0 ? 0 : r.Keys.Max() + 1);
            var result = new string[rows.Count, columns];
            for (int r = 0; r < rows.Count; r++)
            {
                for (int c = 0; c < columns; c++)
                {
                    string value;
                    result[r, c] = rows[r].TryGetValue(c, out value) ? value : string.Empty;
                }
            }
            return result;
        }
    }
}
