namespace Garteno.XpaPublicInterface
{
    /// <summary>
    /// Interface to Compass encryption functionality.
    /// </summary>
    public interface ISoftwareFeatureEnablerFacade : IXpaFacade
    {
        /// <summary>
        /// Validate the software feature enabler and extract the terminal serial number and software feature code.
        /// </summary>
        /// <param name="softwareFeatureEnablerPath">Path to the software feature enabler</param>
        /// <returns>validated software feature name</returns>
        ISoftwareFeatureFileName ValidateAndExtractSoftwareFeatureEnabler(string softwareFeatureEnablerPath);
    }
}
