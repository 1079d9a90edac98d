namespace Types
{
    using System;
    using System.Collections;
    using System.Collections.Generic;
    using Microsoft.VisualBasic;

    /// <summary>
    /// Enumerable and disposable. Clone returns an ItierInfo.
    /// </summary>
    public interface ItierInfo : IEnumerable, IDisposable
    {
        /// <summary>
        /// ChangedForms is one string, not a collection.
        /// </summary>
        string ChangedForms { get; set; }

        string CurrentControlID { get; set; }

        /// <summary>
        /// the current form loaded and opened
        /// </summary>
        string CurrentForm { get; }

        /// <summary>
        /// points to the current version interface as set in the .ini file loaded previously
        /// </summary>
        IversionInfo CurrentVersion { get; }

        /// <summary>
        /// string representing the location of the B&amp;G data file 
        /// </summary>
        string DataFile { get; set; }

        /// <summary>
        /// the desc in the .ini file
        /// </summary>
        string Description { get; }

        /// <summary>
        /// extension for the Phoenix files it will be xpa, bzi or czi 
        /// </summary>
        string Extension { get; }

        /// <summary>
        /// the form categories that the [tier] wants in its navigator
        /// </summary>
        Collection FormCategories { get; }

        /// <summary>
        /// the tooltips for those categories
        /// </summary>
        Collection FormCategoryTooltips { get; }

        /// <summary>
        /// read only pprperty as to which version was opened
        /// and saved last, the user can change it manaully
        /// </summary>
        /// <returns></returns>
        string LastSavedVersion { get; set; }

        IEnumerable<SoftwareFeatureEnabler> SoftwareFeatures { get; }

        IEnumerable<string> ParameterFiles { get; }

        /// <summary>
        /// once a database is opened it becomes by definition a provider
        /// done when the database is opened and validated to be of the
        /// correct file name
        /// </summary>
        bool TierHasChanges { get; set; }

        /// <summary>
        /// TierHasChanges, TierHasDefaults and TierHasPendingChanges are all settable.
        /// ResetChangeHistory is a separate call.
        /// </summary>
        bool TierHasDefaults { get; set; }

        bool TierHasPendingChanges { get; set; }

        /// <summary>
        /// the tier name passed in to be looked up in the .ini file
        /// </summary>
        string TierName { get; }

        string SchemaName { get; }

        void ResetChangeHistory();

        /// <summary>
        /// if a parameter is passed in, the object will attempt to push to that IversionInfo before returning it
        /// </summary>
        /// <param name="version"></param>
        /// <returns></returns>
        IversionInfo get_Version(string version);

        FormsCollection FormsCollection { get; }

        /// <summary>
        /// Maps a user control name to its form name. FormsCollection holds the forms.
        /// </summary>
        string GetFormNameByUserControlName(string userControlName);

        ItierInfo Clone();
    }
}
