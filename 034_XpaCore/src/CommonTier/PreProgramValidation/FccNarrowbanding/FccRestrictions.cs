/*
 * A frequency in MHz counts as restricted when it lies in one of two ranges and is not in a fixed
 * list of excluded frequencies. Example: 462.7625 lies in the 421 to 469.9999 range and is not
 * listed, so it is restricted; 462.75 is listed, so it is not; 200 lies outside both ranges.
 */
using System.Collections.Generic;
using System.Linq;

using Garteno.Utilities;

namespace XpaCore.CommonTier.PreProgramValidation.FccNarrowbanding
{
    public class FccRestrictions
    {
        public virtual bool IsChannelFrequencyRestricted(double frequencyInMHz)
        {
            return IsFrequencyInARestrictedRange(frequencyInMHz) && !IsFrequencyExcluded(frequencyInMHz);
        }

        private bool IsFrequencyInARestrictedRange(double frequencyInMHz)
        {
            foreach (var range in RestrictedRanges)
            {
                if (range.Includes(frequencyInMHz))
                {
                    return true;
                }
            }

            return false;
        }

        private bool IsFrequencyExcluded(double frequencyInMHz)
        {
            // Excluded values are matched by exact double equality, so a frequency that differs
            // only by rounding error is not excluded.
            return ExcludedFrequencies.Contains(frequencyInMHz);
        }

        private IEnumerable<double> ExcludedFrequencies
        {
            get
            {
                // A new array is built on every access.
                return new double[] 
                {
                    152.0075, 157.45, 152.48, 157.74, 158.46,
                    462.7500, 462.7750, 462.8000, 462.8250, 462.8500, 462.8750, 462.9000, 462.9250, 465.0000
                };
            }
        }

        private IEnumerable<Range<double>> RestrictedRanges
        {
            get
            {                
                yield return new Range<double>(150, 174);
                yield return new Range<double>(421, 469.9999);
            }
        }
    }
}
