namespace Garteno.CalibrationParametersReader
{
    /// <summary>
    /// An entry of ParameterDefinition.FatDefinitions; no caller reads any member of it.
    /// </summary>
    public class FatDefinition
    {
    }
}
