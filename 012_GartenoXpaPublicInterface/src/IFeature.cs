namespace Garteno.XpaPublicInterface
{
    /// <summary>
    /// The result the determines if a feature is licensed.
    /// </summary>
    public enum IsLicensedResult
    {
        /// <summary>
        /// The feature is not currently enabled.
        /// </summary>
        NotLicensed,

        /// <summary>
        /// The feature is currently enabled.
        /// </summary>
        Licensed,

        /// <summary>
        //// The action requried to license a feature was cancelled, and so the feature is not enabled.
        /// </summary>
        ActionCancelled,

        /// <summary>
        //// The action required to license a feature failed, and so the feature is not enabled.
        /// </summary>
        ActionFailed
    }

    /// <summary>
    /// Represents something that can be orderd, e.g. a MixMode, a Feature Code.
    /// </summary>
    public interface IFeature
    {
        /// <summary>
        /// Gets any hint text for how to activate the feature, e.g. "the hardware fuse needs blowing".
        /// </summary>
        string Hint { get; }

        /// <summary>
        /// Determines whether a feature is licensed.
        /// </summary>
        /// <param name="checkSfeEnabled">
        /// Determines whether a particular feature code is enabled.
        /// </param>
        IsLicensedResult ValidateFeatureIsLicensed(
            System.Func<int, IsLicensedResult> checkSfeEnabled);
    }
}
