using Garteno.Utilities;

namespace Garteno.CalibrationParametersReader
{
    /// <summary>
    /// The value a HardwareValue holds: a literal, or a pointer to another parameter.
    /// </summary>
    public interface IValue
    {
        string GetValue(string hardwareId, uint version);

        ValidationResult Validate();

        bool HasPointerTo(Parameter paramter);
    }
}
