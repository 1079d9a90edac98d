using System.Collections.Generic;

namespace Types
{
    /// <summary>
    /// Calibration parameter tables, looked up by band, hardware ID, hardware version and radio
    /// option. Each table maps parameter names to values.
    /// </summary>
    public interface IcalParameters
    {
        string Version { get; }

        /// <summary>
        /// The table for the radio the tier is connected to.
        /// </summary>
        Dictionary<string, string> GetTableForConnectedRadio(ICalTier tier, string table);

        Dictionary<string, string> GetTable(string band, string hardwareId, short harwdareVersion, string table, string radioOption, bool printTable = false);

        bool IsConnectedRadioSupported(ICalTier tier);
    }
}
