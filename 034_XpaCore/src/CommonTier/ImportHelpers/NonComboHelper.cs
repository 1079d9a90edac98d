using Garteno.Utilities;

namespace XpaCore.CommonTier.ImportHelpers
{
    /// <summary>
    /// Import helper for single-line text fields.
    /// Trims whitespace.
    /// </summary>
    public class NonComboHelper : Types.IComboImportHelper
    {
        public ValidationResult<string> ValidateComboValue(int recordNumber, string value)
        {
            // Never fails; a null value throws here rather than returning a failure.
            return ValidationResult<string>.Success(value.Trim());
        }
    }
}
