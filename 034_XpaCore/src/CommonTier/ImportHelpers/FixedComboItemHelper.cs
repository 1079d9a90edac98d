using System.Linq;
using Garteno.Utilities;
using Types;

namespace XpaCore.CommonTier.ImportHelpers
{
    /// <summary>
    /// Validates values for combos that have a fixed list of items.
    /// </summary>
    public class FixedComboItemHelper : IComboImportHelper
    {
        private ComboItems _items;

        /// <summary>
        /// Initializes a new instance of the <see cref="FixedComboItemHelper" /> class.
        /// </summary>
        /// <param name="items">The fixed list of items to validate against.</param>
        public FixedComboItemHelper(ComboItems items)
        {
            _items = items;
        }

        public ValidationResult<string> ValidateComboValue(int recordNumber, string value)
        {
            // The keys are typically the index values, the values are items to display in the UI and import/export
            var index = _items.FirstOrDefault(kv => kv.Value == value).Key;
            if (string.IsNullOrEmpty(index))
            {
                return ValidationResult<string>.Failure(string.Empty);
            }
            return ValidationResult<string>.Success(index);
        }
    }
}
