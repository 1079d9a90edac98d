using System;
using System.Collections;
using System.Collections.Generic;
using Microsoft.VisualBasic;

namespace Types
{
    /// <summary>
    /// Tier metadata and change-tracking flags. Clone gives an independent copy that can be used
    /// during transfers.
    /// </summary>
    public interface ItierInfo : IEnumerable, IDisposable
    {
        string ChangedForms { get; set; }

        string CurrentControlID { get; set; }

        string CurrentForm { get; }

        IversionInfo CurrentVersion { get; }

        string DataFile { get; set; }

        string Description { get; }

        string Extension { get; }

        /// <summary>
        /// The Visual Basic Collection type is used here, so its indexing is one-based.
        /// </summary>
        Collection FormCategories { get; }

        Collection FormCategoryTooltips { get; }

        string LastSavedVersion { get; set; }
        IEnumerable<SoftwareFeatureEnabler> SoftwareFeatures { get; }

        IEnumerable<string> ParameterFiles { get; }

        bool TierHasChanges { get; set; }

        /// <summary>
        /// tier has defaults will be set to true whenever defaults have been applied rather than just reading the .dat file.
        /// Set to true if any defaults are applied and the tier has not been saved since.
        /// Once saved tier defaults will be set to false.
        /// true for new tier
        /// </summary>
        bool TierHasDefaults { get; set; }

        /// <summary>
        /// TierHasChanges, TierHasDefaults and TierHasPendingChanges are separate flags. Saving
        /// clears TierHasDefaults, as the comment above states.
        /// </summary>
        bool TierHasPendingChanges { get; set; }

        string TierName { get; }
		string SchemaName { get; }

        /// <summary>
        /// Resets the tier's change history.
        /// </summary>
        void ResetChangeHistory();
        IversionInfo get_Version(string version);

        FormsCollection FormsCollection { get; }

        string GetFormNameByUserControlName(string userControlName);

        ItierInfo Clone();
    }
}
