/*
 * Accepts an imported value only when it parses as an integer that appears in the id list given to
 * the constructor, and returns the original text unchanged on success.
 */
using ComVectorLib1;
using Garteno.Utilities;

namespace XpaCore.CommonTier.ImportHelpers
{
    /// <summary>
    /// Import helper for Tracker Parameters.
    /// </summary>
    public class NumericalIdTrackerHelper : Types.IComboImportHelper
    {
        private VLong _items;

        /// <summary>
        /// Initializes a new instance of the <see cref="NumericalIdTrackerHelper" /> class.
        /// </summary>
        /// <param name="items">The items.</param>
        public NumericalIdTrackerHelper(VLong items)
        {
            _items = items;
        }

        public ValidationResult<string> ValidateComboValue(int recordNumber, string value)
        {
            int id;
            // An empty id list rejects every value, and so does text that does not parse. For
            // example, with ids {3, 7}, "7" succeeds as "7", while "5" fails because Find returns
            // -1.
            if (_items.Count > 0 && int.TryParse(value, out id))
            {
                if (_items.Find(id, CVSearchDirection.searchForward) == -1)
                {
                    return ValidationResult<string>.Failure(string.Empty);
                }
            }
            else
            {
                return ValidationResult<string>.Failure(string.Empty);
            }

            return ValidationResult<string>.Success(value);
        }
    }
}
