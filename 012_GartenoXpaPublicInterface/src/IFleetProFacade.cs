namespace Garteno.XpaPublicInterface
{
    using Garteno.Utilities;

    /// <summary>
    /// Interface to Fleet Pro Configuration functionality.
    /// </summary>
    public interface IFleetProFacade : IXpaFacade
    {
        /// <summary>
        /// Validates the fleetpro data.
        /// </summary>
        /// <param name="configurationFilePath"></param>
        /// <returns></returns>
        ValidationResult ValidateFleetProData(string configurationFilePath);

        /// <summary>
        /// This function generates configuration files needed to do the FleetPro configuration.
        /// The "Site5" worksheet needs to be exported into the CSV file that contains the
        /// destination information.
        /// Generated files: 
        ///         "LogicalUnitMessages.csv",
        ///         "PortMessages.csv",
        ///         "Environment.xml".
        /// </summary>
        /// <param name="sourceConfigurationFilePath">
        /// The configuration file path.
        /// </param>
        /// <param name="destinationPath">
        /// Target directory where created files are written into.
        /// </param>
        /// <returns>
        /// Returns true, if files have been successfully generated.
        /// </returns>
        bool GenerateConfigurationFiles(string sourceConfigurationFilePath, string destinationPath);

        /// <summary>
        /// Generates the configuration files.
        /// </summary>
        /// <param name="sourceConfigurationFilePath">The source configuration file path.</param>
        /// <param name="destinationPath">The destination path.</param>
        /// <param name="generatedFilesDbVersion">The generated files database version.</param>
        /// <returns></returns>
        bool GenerateConfigurationFiles(string sourceConfigurationFilePath, string destinationPath, string generatedFilesDbVersion);
    }
}
