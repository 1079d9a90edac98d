namespace Garteno.XpaPublicInterface
{
    using System;

    /// <summary>
    /// Interface to the XPA configuration functionality.
    /// </summary>
    public interface IXpaFacade : IDisposable
    {
        /// <summary>
        /// Loads the given configuration file.
        /// </summary>
        /// <param name="fileName">Path to the file.</param>
        /// <param name="password">Password of the file.</param>
        void LoadFile(string fileName, string password);

        /// <summary>
        /// Loads the given configuration file.
        /// </summary>
        /// <param name="fileName">Path to the file.</param>
        /// <param name="password">Password of the file.</param>
        /// <param name="ignoreFleetPro">true to ignore the FleetPro data.</param>
        void LoadFile(string fileName, string password, bool ignoreFleetPro);

        /// <summary>
        /// Saves the loaded configuration at the given database version.
        /// </summary>
        /// <param name="fileName">Path to the file.</param>
        /// <param name="dbVersion">The database version.</param>
        void SaveFileAtDbVersion(string fileName, string dbVersion);

        /// <summary>
        /// Gets a value of the loaded configuration.
        /// </summary>
        /// <param name="uiid">Identifier of the value.</param>
        /// <param name="recordNumber">The record number.</param>
        /// <returns>The value.</returns>
        string GetValue(string uiid, int recordNumber);
    }
}
