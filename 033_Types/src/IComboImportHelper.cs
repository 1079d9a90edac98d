using Garteno.Utilities;

namespace Types
{
    /// <summary>
    /// Checks an imported cell value against the values a field accepts and gives the value to
    /// store.
    /// </summary>
    public interface IComboImportHelper
    {
        ValidationResult<string> ValidateComboValue(int recordNumber, string value);
    }
}
