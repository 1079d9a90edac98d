using System.Collections.Generic;

namespace Types
{
    /// <summary>
    /// The tiers listed in the product manifest, read by ReadProviders from SourceDatPath.
    /// get_TierInfo keeps the get_ prefix of a parameterised property, so callers use it as a
    /// method.
    /// </summary>
    public interface ITierRepository : IEnumerable<ItierInfo>
    {
        string ActiveTierList { get; }

        /// <summary>
        /// The schema version paths of a tier, newest first.
        /// </summary>
        IEnumerable<string> GetDBVersionPathForTier(string tierName);

        IEnumerable<string> GetDBVersionPathForTier(string tierName, string startVersion, string stopVersion);

        ItierInfo get_TierInfo(string tierName);

        string SourceDatPath { get; set; }

        string ProductKey { get; }

        bool ReadProviders();
    }
}
