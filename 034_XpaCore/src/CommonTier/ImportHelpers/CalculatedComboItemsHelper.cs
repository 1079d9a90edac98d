using System;
using System.Collections.Generic;
using System.Linq;
using Garteno.Utilities;
using Types;

namespace XpaCore.CommonTier.ImportHelpers
{
    /// <summary>
    /// Customizable import helper for calculated combo fields that have index and value pairs.
    /// </summary>
    public class CalculatedComboItemsHelper : IComboImportHelper
    {
        private Func<int, ComboItems> _getComboItemsByRecord;

        /// <summary>
        /// Initializes a new instance of the <see cref="CalculatedComboItemsHelper" /> class.
        /// </summary>
        /// <param name="getComboItemsByRecord">
        /// A delegate for obtaining the calculated combo items list by record.
        /// The delegate is required because some item combo lists are dynamically generated based on the current state of the provider.
        /// </param>
        public CalculatedComboItemsHelper(Func<int, ComboItems> getComboItemsByRecord)
        {
            _getComboItemsByRecord = getComboItemsByRecord;
        }

        public virtual IEnumerable<string> AllValues()
        {
            // The list for record 1 stands in for all records, so values that only appear in other
            // records' calculated lists are not included here.
            return _getComboItemsByRecord(1).Select(c => c.Value);
        }

        public ValidationResult<string> ValidateComboValue(int recordNumber, string value)
        {
            // The None token, matched ignoring case, is treated as an empty value before lookup.
            if (string.Equals(value, CommonConstants.None, StringComparison.InvariantCultureIgnoreCase))
            {
                value = string.Empty;
            }
            var items = _getComboItemsByRecord(recordNumber);
            if (items.Count == 0)
            {
                return ValidationResult<string>.Failure(string.Empty);
            }
            // Find index by value
            var valueToFind = value;
            // Display values are matched first; a key is accepted only when no display value
            // equals the input.
            int index = items.FindIndex(kv => kv.Value == valueToFind);
            if (index < 0)
            {
                // Find index by key
                index = items.FindIndex(kv => kv.Key == valueToFind);
            }
            if (index < 0)
            {
                return ValidationResult<string>.Failure(string.Empty);
            }

            // On success the key is returned, never the display text.
            return ValidationResult<string>.Success(items[index].Key);
        }
    }
}
