/*
 * Builds one tier's description from a tab-separated text table dump and serves its schema
 * versions, forms, categories, features and parameter files. `Initialise` takes a line array and a
 * shared cursor `pos`, and runs five table readers in a fixed order, each moving the cursor past
 * its own block. `VERSIONS` must come first, while `FEATURES`, `PARAMETERS`, `FORMS` and
 * `CATEGORIES` are each read only if their keyword sits at the cursor. Versions are keyed by their
 * string number and the numerically largest becomes `CurrentVersion`. `Clone` copies the tier with
 * fresh version copies and cleared change flags.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using Microsoft.VisualBasic;
using TerminalSupportSoftwareResources;
using Types;
using XpaCore;
using clsForm = Types.clsForm;

namespace ProviderInfo
{
    /// <summary>
    /// Exposes the versions as a non-generic sequence and owns their disposal.
    /// </summary>
    public class TierInfo : ItierInfo, IEnumerable, IDisposable
    {
        #region Private Fields

        private FormsCollection _forms;
        private Dictionary<string, IversionInfo> _versions = new Dictionary<string, IversionInfo>();
        private Collection _formCategories;
        /// <summary>
        /// Largest version number seen so far, kept as a string because it is also the key into
        /// `_versions`; it starts at "0".
        /// </summary>
        private string _maxVer = "0";
        private List<SoftwareFeatureEnabler> _features;
        private List<string> _parameterFiles;

        #endregion

        #region Constructor

        /// <summary>
        /// Only code in this assembly or subclasses can create tiers, and they are then filled in
        /// through `Initialise` and the internal setters.
        /// </summary>
        protected internal TierInfo()
        {
            CurrentControlID = string.Empty;
        }

        #endregion

        #region Public Properties

        public FormsCollection FormsCollection => _forms;

        /// <summary>
        /// Registers a version and keeps `_maxVer` pointing at the highest number; a version with a
        /// null or empty number is silently dropped.
        /// </summary>
        internal void AddVersion(VersionInfo version)
        {
            string ver = version.Version;
            if (string.IsNullOrEmpty(ver))
            {
                return;
            }
            // The numbers are compared as integers, not text: with versions "3" and "10",
            // `_maxVer` ends as "10", where a string comparison would keep "3". A non-numeric
            // number makes `int.Parse` throw before the version is stored.
            if (int.Parse(ver) > int.Parse(_maxVer))
            {
                _maxVer = ver;
            }
            // `Dictionary.Add` throws `ArgumentException` if the same version number appears
            // twice.
            _versions.Add(version.Version, version);
        }

        public string Description { get; internal set; }

        public string Extension { get; internal set; }

        public string TierName { get; internal set; }

        public string SchemaName { get; internal set; }

        /// <summary>
        /// The assembly-qualified name of the tier's class (the tiers table's CLASS column).
        /// </summary>
        public string TierClass { get; internal set; }

        #endregion

        #region Internal Properties

        internal Dictionary<string, IversionInfo> Versions => _versions;

        #endregion

        #region Public Properties

        public string ChangedForms { get; set; }

        public string CurrentControlID { get; set; }

        /// <summary>
        /// Looks up the menu text of the form whose key equals `CurrentControlID`, returning empty
        /// when no control is selected.
        /// </summary>
        public string CurrentForm
        {
            get
            {
                if (!string.IsNullOrEmpty(CurrentControlID))
                    return _forms[CurrentControlID].MenuItem;
                return string.Empty;
            }
        }


        /// <summary>
        /// Throws `KeyNotFoundException` when no version has been added, because `_maxVer` is then
        /// still "0".
        /// </summary>
        public IversionInfo CurrentVersion => _versions[_maxVer];

        public string DataFile { get; set; }

        /// <summary>
        /// Builds a new `Collection` on each read, holding only the category ids in table order, or
        /// an empty one when no `CATEGORIES` block was read.
        /// </summary>
        public Collection FormCategories
        {
            get
            {
                var result = new Collection();
                if (_formCategories != null)
                {
                    foreach (FormCategory fc in _formCategories)
                        result.Add(fc.Category);
                }
                return result;
            }
        }

        /// <summary>
        /// Each tooltip is keyed by its category id, so callers can look one up by id; a repeated
        /// id makes `Collection.Add` throw.
        /// </summary>
        public Collection FormCategoryTooltips
        {
            get
            {
                var result = new Collection();
                if (_formCategories != null)
                {
                    foreach (FormCategory fc in _formCategories)
                        result.Add(fc.ToolTip, fc.Category);
                }
                return result;
            }
        }

        public string LastSavedVersion { get; set; }


        /// <summary>
        /// Enumerates `IversionInfo` objects, not keys, in dictionary order.
        /// </summary>
        public IEnumerator GetEnumerator()
        {
            return _versions.Values.GetEnumerator();
        }

        public IEnumerable<string> ParameterFiles => _parameterFiles;

        /// <summary>
        /// Puts the tier back in the "defaults, nothing changed" state and forgets the changed-form
        /// list and data file path.
        /// </summary>
        public void ResetChangeHistory()
        {
            TierHasDefaults = true;
            TierHasChanges = false;
            TierHasPendingChanges = false;
            ChangedForms = string.Empty;
            DataFile = string.Empty;
        }

        public IEnumerable<SoftwareFeatureEnabler> SoftwareFeatures => _features;

        public bool TierHasChanges { get; set; }

        public bool TierHasDefaults { get; set; }

        public bool TierHasPendingChanges { get; set; }


        /// <summary>
        /// Exact-key lookup; an unknown version becomes the factory's unsupported-version exception
        /// instead of a `KeyNotFoundException`.
        /// </summary>
        public IversionInfo get_Version(string version)
        {

            if (_versions.Keys.Contains(version))
                return _versions[version];
            throw XPAExceptionFactory.CreateUnsupportedDBVersionException(version);
        }

        #endregion

        #region Internal Methods

        /// <summary>
        /// The call order must match the block order in `data`, since each reader starts at `pos`
        /// and leaves it on the next block's keyword. `TierName` must already be set because the
        /// version reader builds file names from it.
        /// </summary>
        internal void Initialise(string[] data, ref int pos, int max, string productDataPath)
        {
            ProcessVersionsTable(data, ref pos, max, productDataPath);

            ProcessSoftwareFeatures(data, ref pos, max);

            ProcessParameters(data, ref pos, max);

            ProcessFormsTable(data, ref pos, max);

            ProcessFormCategoriesTable(data, ref pos, max);
        }

        #endregion

        #region Private Methods

        /// <summary>
        /// Reads a header row naming the columns, then one row per version until a blank line or
        /// `max`. The header makes column order free and ignores unknown columns.
        /// </summary>
        private void ProcessVersionsTable(string[] data, ref int pos, int max, string productDataPath)
        {
            var tableToken = data[pos];
            if (!CommonGlobals.EqualsIgnoreCaseInvariant(tableToken, "VERSIONS"))
            {
                // Unlike the other blocks, the versions block is required, and its keyword is
                // matched without regard to case.
                throw new FormatException("Data corrupt: expecting list of versions for tier.");
            }

            pos += 1;
            // Double quotes are stripped from every row before splitting on tabs.
            string lineData = data[pos].Replace("\"", "");
            string[] columns = CommonGlobals.SplitString(lineData, '\t');
            do
            {
                pos += 1;
                lineData = data[pos].Replace("\"", "");

                if (!string.IsNullOrEmpty(lineData))
                {
                    string[] fields = CommonGlobals.SplitString(lineData, '\t');
                    VersionInfo newVersion = new VersionInfo();
                    // Each header column picks which field feeds which property; a row with fewer
                    // fields than header columns throws `IndexOutOfRangeException`.
                    for (int headerIndex = 0; headerIndex <= columns.Length - 1; headerIndex++)
                    {
                        switch (columns[headerIndex].ToUpperInvariant())
                        {
                            case "VERSION":
                                newVersion.Version = fields[headerIndex];
                                break;
                            case "NEXT":
                                newVersion.ParentVersion = fields[headerIndex];
                                break;
                        }
                    }
                    // Example: tier "TMA STD" and version "5" give
                    // `<productDataPath>/TMA_STD_5.dat`, with spaces in the tier name turned into
                    // underscores.
                    newVersion.SchemaFile = Path.Combine(productDataPath, TierName.Replace(" ", "_") + "_" + newVersion.Version + ".dat");
                    AddVersion(newVersion);
                }
            } while (!(string.IsNullOrEmpty(lineData) || (pos >= max)));

            // Move on past the empty line.
            pos += 1;

        }

        /// <summary>
        /// Optional `FEATURES` block with the same header-then-rows layout; if the keyword is
        /// absent, `pos` is unchanged and `SoftwareFeatures` stays null.
        /// </summary>
        private void ProcessSoftwareFeatures(string[] data, ref int pos, int max)
        {
            string keyword = data[pos];
            // These are declared outside the row loop, so a row whose header lacks a column reuses
            // the previous row's value.
            string name = string.Empty;
            string code = string.Empty;
            string description = string.Empty;

            if (keyword == "FEATURES")
            {
                _features = new List<SoftwareFeatureEnabler>();
                pos += 1;

                string[] columns = CommonGlobals.SplitString(data[pos].Replace("\"", ""), '\t');

                do
                {
                    pos += 1;
                    keyword = data[pos].Replace("\"", "");

                    if (!string.IsNullOrEmpty(keyword))
                    {
                        string[] tokens = CommonGlobals.SplitString(keyword, '\t');
                        for (int headerIndex = 0; headerIndex <= columns.Length - 1; headerIndex++)
                        {
                            switch (columns[headerIndex].ToUpperInvariant())
                            {
                                case "CODE":
                                    code = tokens[headerIndex];
                                    break;
                                case "FEATURE":
                                    name = tokens[headerIndex];
                                    break;
                                case "DESCRIPTION":
                                    description = tokens[headerIndex];
                                    break;
                            }
                        }
                        // The `CODE` field must parse as an `Int32`, or `Convert.ToInt32` throws.
                        _features.Add(new SoftwareFeatureEnabler(description, name, Convert.ToInt32(code)));
                    }
                } while (!(string.IsNullOrEmpty(keyword) || (pos >= max)));

                // Move on past the empty line.
                pos += 1;
            }
        }

        /// <summary>
        /// Optional `PARAMETERS` block that collects only the `NAME` column of each row;
        /// `ParameterFiles` stays null when it is absent.
        /// </summary>
        private void ProcessParameters(string[] data, ref int pos, int max)
        {
            string keyword = data[pos];
            string name = string.Empty;

            if (keyword == "PARAMETERS")
            {
                _parameterFiles = new List<string>();
                pos += 1;

                string[] columns = CommonGlobals.SplitString(data[pos].Replace("\"", ""), '\t');

                do
                {
                    pos += 1;
                    keyword = data[pos].Replace("\"", "");

                    if (!string.IsNullOrEmpty(keyword))
                    {
                        string[] tokens = CommonGlobals.SplitString(keyword, '\t');
                        for (int headerIndex = 0; headerIndex <= columns.Length - 1; headerIndex++)
                        {

                            switch (columns[headerIndex].ToUpperInvariant())
                            {
                                case "NAME":
                                    name = tokens[headerIndex];
                                    break;
                            }
                        }
                        _parameterFiles.Add(name);
                    }
                } while (!(string.IsNullOrEmpty(keyword) || (pos >= max)));

                // Move on past the empty line.
                pos += 1;
            }
        }

        /// <summary>
        /// Optional `FORMS` block that builds `_forms`, keyed by control id. Each form's menu text
        /// is then replaced by a localized name from the resources.
        /// </summary>
        private void ProcessFormsTable(string[] data, ref int position, int max)
        {
            string keyword = data[position];

            if (keyword == "FORMS")
            {
                _forms = new FormsCollection();
                position += 1;

                string[] columns = CommonGlobals.SplitString(data[position].Replace("\"", ""), '\t');

                do
                {
                    position += 1;
                    keyword = data[position].Replace("\"", "");

                    if (!string.IsNullOrEmpty(keyword))
                    {
                        string[] tokens = CommonGlobals.SplitString(keyword, '\t');
                        var form = new clsForm();
                        for (int headerIndex = 0; headerIndex <= columns.Length - 1; headerIndex++)
                        {
                            switch (columns[headerIndex].ToUpperInvariant())
                            {
                                case "TEXT":
                                    form.MenuItem = tokens[headerIndex];
                                    break;
                                case "CATEGORY":
                                    form.Category = tokens[headerIndex];
                                    break;
                                case "CONTROLID":
                                    form.ControlID = tokens[headerIndex];
                                    break;
                                case "ISCHILD":
                                    // `Convert.ToBoolean` accepts "True"/"False" in any case and
                                    // throws `FormatException` on other text.
                                    form.Child = Convert.ToBoolean(tokens[headerIndex]);
                                    break;
                                case "ISPRINTABLE":
                                    form.Printable = Convert.ToBoolean(tokens[headerIndex]);
                                    break;
                                case "ACCESSLEVL":
                                    // A non-numeric access level is skipped and leaves the form's
                                    // default value.
                                    if (CommonGlobals.IsNumeric(tokens[headerIndex]))
                                        form.AccessLevel = Convert.ToInt32(tokens[headerIndex]);
                                    break;
                            }
                        }
                        // Example: control id "Main->Setup" gives the key "MainSetup". With an
                        // empty control id, the raw `TEXT` value is used as the key.
                        var key = !string.IsNullOrEmpty(form.ControlID) ? form.ControlID.Replace("->", null) : form.MenuItem;
                        // The table's `TEXT` value is discarded here; the displayed name always
                        // comes from the resource lookup on the key.
                        form.MenuItem = GetFormNameByUserControlName(key);

                        _forms.Add(key, form);
                    }
                } while (!(string.IsNullOrEmpty(keyword) || (position >= max)));

                // Move on past the empty line.
                position += 1;
            }
        }

        /// <summary>
        /// Example: "My-Form X" on tier "TPA" first tries the resource
        /// "FormName_My_Form_X_tier_TPA", then falls back to "FormName_My_Form_X". If neither
        /// exists, it throws `InvalidOperationException`. The tier name is not underscored in the
        /// tier-specific key.
        /// </summary>
        public string GetFormNameByUserControlName(string userControlName)
        {
            string resourceName = string.Format("FormName_" + userControlName.Replace("-", "_").Replace(" ", "_"));
            string tierResourceName = string.Format("{0}_tier_{1}", resourceName, TierName);
            string tierResource = TerminalSupportSoftwareResources.Properties.Resources.ResourceManager.GetString(tierResourceName);

            if (string.IsNullOrEmpty(tierResource))
            {
                tierResource = TerminalSupportSoftwareResources.Properties.Resources.ResourceManager.GetString(resourceName);
                if (string.IsNullOrEmpty(tierResource))
                {
                    throw new InvalidOperationException(string.Format(TerminalSupportSoftwareResources.NotTranslated.Exception_NoFormTranslation, userControlName));
                }
            }
            return tierResource;
        }

        /// <summary>
        /// Optional `CATEGORIES` block mapping the `ID` column to the category and `TEXT` to its
        /// tooltip, stored in file order.
        /// </summary>
        private void ProcessFormCategoriesTable(string[] data, ref int pos, int max)
        {
            string keyword = data[pos];

            if (keyword == "CATEGORIES")
            {
                _formCategories = new Collection();
                pos += 1;
                string[] columns = CommonGlobals.SplitString(data[pos].Replace("\"", ""), '\t');
                do
                {
                    pos += 1;
                    keyword = data[pos].Replace("\"", "");

                    if (!string.IsNullOrEmpty(keyword))
                    {
                        string[] tokens = CommonGlobals.SplitString(keyword, '\t');
                        var category = new FormCategory();
                        for (int headerIndex = 0; headerIndex <= columns.Length - 1; headerIndex++)
                        {
                            switch (columns[headerIndex].ToUpperInvariant())
                            {
                                case "ID":
                                    category.Category = tokens[headerIndex];
                                    break;
                                case "TEXT":
                                    category.ToolTip = tokens[headerIndex];
                                    break;
                            }
                        }
                        _formCategories.Add(category);
                    }
                } while (!(string.IsNullOrEmpty(keyword) || (pos >= max)));
            }
        }

        #endregion

        /// <summary>
        /// Maps an exact, case-sensitive tier name to a fixed hardware id, returning empty for any
        /// other name.
        /// </summary>
        public string GetDefaultHardwareId()
        {
            switch (TierName)
            {
                case "TPA":
                    return "TPAB1";
                case "TMA STD":
                    return "TMAB32";
                case "TMA HP":
                    return "TMAB34";
                case "TMA TB":
                    return "TMAB23";
                case "TMA HP TB":
                    return "TMAB25";
                case "TMB":
                    return "TMBB12";
                case "TMB HP":
                    return "TMBB14";
                case "TMB TB":
                    return "TMBB13";
                case "TPD":
                    return "TPDB";
                default:
                    return string.Empty;
            }
        }

        #region ItierInfo Implementation
        /// <summary>
        /// Produces a tier copy whose versions are independent of this one and have no provider
        /// attached. The change flags are reset as after `ResetChangeHistory`.
        /// </summary>
        public ItierInfo Clone()
        {
            // `MemberwiseClone` is shallow, so the clone shares `_forms`, `_features`,
            // `_parameterFiles` and `_formCategories` with this tier.
            TierInfo newClone = (TierInfo)MemberwiseClone();
            newClone._versions = new Dictionary<string, IversionInfo>();
            newClone.TierHasChanges = false;
            newClone.TierHasDefaults = true;
            newClone.TierHasPendingChanges = false;
            // Each version is cloned and re-added through `AddVersion`, which rebuilds the clone's
            // dictionary and keeps `_maxVer` consistent with it.
            foreach (string key in Versions.Keys)
            {
                IversionInfo newVersion = Versions[key].Clone();
                newVersion.ProviderLoaded = false;
                newVersion.Provider = null;
                newClone.AddVersion((VersionInfo)newVersion);
            }

            return newClone;
        }
        #endregion


        #region IDisposable Support

        private bool disposedValue;

        /// <summary>
        /// Disposes every owned version once, and only on an explicit `Dispose`, not from a
        /// finalizer path.
        /// </summary>
        protected virtual void Dispose(bool disposing)
        {
            if (!disposedValue)
            {
                if (disposing)
                {
                    foreach (IversionInfo version in _versions.Values)
                        ((IDisposable)version).Dispose();
                }
            }
            disposedValue = true;
        }

        public void Dispose()
        {
            // Do not change this code.  Put cleanup code in Dispose(bool disposing) above.
            Dispose(true);
            GC.SuppressFinalize(this);
        }
        #endregion

    }
}
