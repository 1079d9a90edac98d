/*
 * A list of hardware identifiers that validates each entry, reports entries that overlap earlier
 * ones, and compares equal to another list holding the same items in any order. Validate checks
 * every item on its own and then checks it for overlap against the items accepted so far. All
 * messages are gathered into a single result.
 */
using System.Collections.Generic;
using System.Text;
using System.Linq;
using Garteno.Utilities;

namespace CalibrationParameters
{
    public class HardwareList<T> : List<T> where T : HardwareId
    {
        public virtual ValidationResult Validate(string errorTemplate)
        {
            StringBuilder errorMessage = new StringBuilder();
            var nonOverlappingHardware = new List<T>();

            // Each item gets its own validation, then an overlap check against the items already
            // accepted.
            foreach (T hardware in this)
            {
                ValidationResult hardwareValidationResult = hardware.Validate(errorTemplate);
                if (!hardwareValidationResult.Successful) errorMessage.AppendLine(hardwareValidationResult.ErrorMessage);

                bool overlappingHardwareFound = false;
                // Only items that overlapped nothing were added to this list. So if A overlaps B,
                // then a later C is checked against A but never against B.
                foreach (T nonOverlappingHardwareItem in nonOverlappingHardware)
                {
                    ValidationResult nonOverlappingValidationResult = hardware.ValidateNonOverlapping(nonOverlappingHardwareItem);
                    if (!nonOverlappingValidationResult.Successful)
                    {
                        // The overlap message is placed into errorTemplate here. Individual items
                        // instead receive the template itself.
                        errorMessage.AppendLine(string.Format(errorTemplate, nonOverlappingValidationResult.ErrorMessage));
                        overlappingHardwareFound = true;
                    }
                    
                }

                if (!overlappingHardwareFound) nonOverlappingHardware.Add(hardware);
            }

            // TrimEnd removes the newline left by the last AppendLine, so the result succeeds only
            // when no message was written.
            return new ValidationResult(errorMessage.Length == 0, errorMessage.ToString().TrimEnd());
        }

        internal bool HasPointerTo(Parameter paramter)
        {
            return this.Any(h => h.HasPointerTo(paramter));
        }

        public override bool Equals(object obj)
        {
            if (obj == null) return false;
            HardwareList<T> hardwareListObj = obj as HardwareList<T>;
            if (hardwareListObj == null) return false;
            else return Equals(hardwareListObj);
        }

        public bool Equals(HardwareList<T> other)
        {
            if (other == null) return false;

            // Works on a copy so that other is not modified. Removing one match per item makes the
            // comparison ignore order while still counting duplicates: [a, a, b] does not equal
            // [a, b, b].
            List<T> otherList = new List<T>(other);

            foreach (T hardware in this)
            {
                if (!otherList.Remove(hardware)) return false;
            }

            // Items left in the copy mean other holds more entries than this list.
            if (otherList.Any()) return false;

            return true;
        }

        public override int GetHashCode()
        {
            return base.GetHashCode();
        }
    }
}
