using System.Collections.Generic;

namespace Types
{
    /// <summary>
    /// The validator of a calibration tier, which also gives the instructions shown for a
    /// calibration step.
    /// </summary>
    public interface ICalTierValidator : ItierValidator
    {
        IEnumerable<string> GetInstructions(string instructionSetId);
    }
}
