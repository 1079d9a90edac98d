using Garteno.XpaPublicInterface;
using TerminalSupportSoftwareResources.Properties;

namespace Types
{
    /// <summary>
    /// Makes the public-interface exceptions that the tier repository, the tier info and the
    /// command-line facade throw, each with a message that names the value that was not found.
    /// </summary>
    public static class XPAExceptionFactory
    {
        public static TierNotRecognisedException CreateTierNotRecognisedException(string tierName)
        {
            return new TierNotRecognisedException(string.Format("The tier '{0}' is not recognised.", tierName));
        }

        public static UnsupportedDBVersionException CreateUnsupportedDBVersionException(string version)
        {
            return new UnsupportedDBVersionException(string.Format(Resources.Tk0_is_an_invalid_version_for_this_tier, version));
        }

        public static UiidNotFoundException CreateUiidNotFoundException(string uiid)
        {
            return new UiidNotFoundException(string.Format("{0}: {1}", Resources.UiidNotFound, uiid));
        }
    }
}
