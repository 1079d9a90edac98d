using System.Collections.Generic;

namespace Garteno.FleetData.Reader
{
    /// <summary>
    /// Reads the worksheets of a workbook file for the importers.
    /// </summary>
    public interface IReader
    {
        /// <summary>
        /// The names of the worksheets in the file.
        /// </summary>
        IEnumerable<string> GetWorksheets(string fileName);

        /// <summary>
        /// The cells of a worksheet as [row, column] from [0, 0]; row 0 holds the column headings.
        /// Cells that the file leaves out are empty strings.
        /// </summary>
        string[,] GetData(string fileName, string worksheetName);
    }
}
