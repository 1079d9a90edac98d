using System;
using System.Collections.Generic;
using Microsoft.VisualBasic;
using Types;
using System.Collections;
using System.Linq;
using XpaCore;
using TerminalSupportSoftwareResources;

namespace ProviderInfo
{
    public class TierRepository : ITierRepository
    {
        private IDictionary<String, ItierInfo> _tiers;
        private string _productKey;

        public TierRepository()
        {
            _tiers = new Dictionary<String, ItierInfo>();            
        }

        public string ActiveTierList
        {
            get
            {
                // Entries are "Description|TierName" joined by "~", e.g. "Alpha|A~Beta|B"; order
                // follows dictionary enumeration.
                string activeTierList = string.Empty;
                foreach (ItierInfo currentTier in _tiers.Values)
                {
                    if (!String.IsNullOrEmpty(activeTierList))
                        activeTierList += "~";
                    activeTierList += currentTier.Description + "|" + currentTier.TierName;
                }
                return activeTierList;
            }
        }

        /// <summary>
        /// Gets a list of version numbers as strings for the requested tier (can be modified to include string version numbers as
        /// well fairly easily if required)
        /// </summary>
        /// <param name="tierName">the tier to use to filter the returned versions</param>
        /// <returns>an enumerable list of versions, consisting of a string of the version number that can be used
        /// to access provider information about the environment reflecting that version.
        /// The returned list is sorted in descending order of version (integer)</returns>
        public IEnumerable<string> GetDBVersionPathForTier(string tierName)
        {
            // The indexer throws KeyNotFoundException for an unknown name, so the null check only
            // catches a stored null.
            TierInfo currentTier = (TierInfo)_tiers[tierName];
            if (currentTier == null)
                return null;

            //'the versions here are stored as versionstring:versionint KVPs in case later on we want to combine different versions directly, but for now
            //'we just throw away the integer version after we've used it for sorting and return a list of strings.
            IEnumerable<string> versions =
                from verInfo in currentTier.Versions.Values
                select new { versionInfo = verInfo, version = Convert.ToInt32(verInfo.Version) } into versionInfoPair
                orderby versionInfoPair.version descending    //'change the order of this to get latest version first or last version first
                select versionInfoPair.versionInfo.Version;        //'this is what we need to store and pass around as we pull details out using the API 
            return versions;
        }

   
        public IEnumerable<String> GetDBVersionPathForTier(string tierName, string startVersion, string stopVersion)
        {            
            IEnumerable<String> versions = GetDBVersionPathForTier(tierName);
            // Each Contains re-runs the deferred query over the tier's versions.
            if (!versions.Contains(startVersion))
                throw new   ArgumentException(String.Format(TerminalSupportSoftwareResources.Properties.Resources.Tk0_is_an_invalid_version_for_this_tier, startVersion));

            if (!versions.Contains(stopVersion))
                throw new ArgumentException(String.Format(TerminalSupportSoftwareResources.Properties.Resources.Tk0_is_an_invalid_version_for_this_tier, stopVersion));

            int startVer = Convert.ToInt32(startVersion);
            int stopVer = Convert.ToInt32(stopVersion);
            int minVersion = Math.Min(startVer, stopVer);
            int maxVersion = Math.Max(startVer, stopVer);
            IEnumerable<String> returnIndexes =
                from includedVerInfo in (
                from versionInfo in versions
                select new {versionString = versionInfo, versionInt = Convert.ToInt32(versionInfo)} 
                        into versionInfoPair
                where versionInfoPair.versionInt >= minVersion && versionInfoPair.versionInt <= maxVersion
                orderby versionInfoPair.versionInt //'change the order of this to get latest version first or last version first
                select versionInfoPair)
                select includedVerInfo.versionString;
            
            // Results are always ascending, then reversed when start is above stop, so the order
            // follows the request: start 5, stop 2 gives 5,4,3,2.
            if (startVer <= stopVer)
                return returnIndexes;
            else
                return returnIndexes.Reverse<string>();
        }

        public IEnumerator<ItierInfo> GetEnumerator()
        {
            return _tiers.Values.GetEnumerator();
        }

        IEnumerator IEnumerable.GetEnumerator()
        {
            return GetEnumerator();
        }

        public ItierInfo get_TierInfo(string tierName)
        {
            ItierInfo returnValue = null;
            if (!_tiers.TryGetValue(tierName, out returnValue))
                throw XPAExceptionFactory.CreateTierNotRecognisedException(tierName);
            return returnValue;
        }

        public ItierInfo TierInfoBySchemaName(string schemaName)
        {
            if (string.IsNullOrWhiteSpace(schemaName))
                return null;

            // Exact, case-sensitive match; the first tier found wins if several share a schema
            // name.
            return _tiers.Values.FirstOrDefault(tier => tier.SchemaName == schemaName);
        }


        public String SourceDatPath { get; set; }
        public String ProductKey
        {
            get
            {
                // Read once and cached; an empty key line is not cached and the file is reread on
                // each access.
                if (string.IsNullOrEmpty(_productKey))
                {
                    string filePath = "manifest.dat";
                    filePath = CommonGlobals.GetDataPath(SourceDatPath, filePath);
                    string[] dataLines = CommonGlobals.ReadTextFile(filePath).Split(new string[] { "\r\n" }, StringSplitOptions.None);

                    // The first line must be exactly "PRODUCT KEY" and the key is the line after
                    // it.
                    if (dataLines[0] == "PRODUCT KEY")
                    {
                        _productKey = dataLines[1];
                    }
                    else
                    {
                        throw new NotSupportedException("The manifest appears to be of the old format which is not supported.");
                    }
                }
                return _productKey;
            }
        }

        public bool ReadProviders()
        {
            string filePath = "manifest.dat";

            //''''Update TierRepository dat locn given a sourceDatPath
            filePath = CommonGlobals.GetDataPath(SourceDatPath, filePath);
            

            string data = CommonGlobals.ReadTextFile(filePath);
            string[] dataLines = CommonGlobals.SplitString(data, "\r\n");

            LoadData(dataLines);


            this.FleetProManifestFile = CommonGlobals.GetDataPath(SourceDatPath, "form_index_manifest.dat");

            return true;
        }

        public string FleetProManifestFile { get; private set; }


        internal void AddTierInfo(ItierInfo tierInfo)
        {
            //'Will throw an exception if the key is already in the tierrepository.  Shouldn't happen as we only call these
            //'when creating the tierrepository, but not checked.
            _tiers.Add(tierInfo.TierName, tierInfo);
        }

        //'Splits nothing itself - the data comes in as an array of string, as the source file data
        //'was delimited by the \r\n characters.
        //'  lines - array of strings

        private void LoadData(string[] lines)
        {
            TierInfo currentTier = null;

            int upperBound = lines.Length - 1;

            // The search is an exact whole-line match; a header with trailing spaces or different
            // case is reported as missing.
            int cursor = Array.IndexOf(lines, "TIERS TABLE");
            if (cursor == -1)
                throw new FormatException("Data corrupt: cannot find tiers table");
            cursor++;

            ProcessTiersTable(lines, ref cursor, upperBound);

            // Being at or past the last index here means nothing after the table can hold tier
            // details.
            if (cursor >= upperBound)
                throw new FormatException("Data corrupt: no tier details for supported tiers");

            if (_tiers.Count == 0)
                throw new FormatException("Data corrupt: no tiers supported by product");

            // The last line (upperBound) is never examined, since the loop stops before reaching
            // it; a TIER: header on the final line is ignored.
            do
            {
                string currentLine = lines[cursor];

                // Underscores after "TIER:" become spaces to match names from the tiers table,
                // which were converted the same way.
                if (Strings.Left(currentLine, 5) == "TIER:")
                {
                    //'changed this so that tiers with spaces can be used.  The .dat file won't support this, so in the dat file we take
                    //'a '_' char as a space.  These are replaced in the tiername so that the tierrepository will find the tiername
                    //'with a space.

                    string currentTierName = Strings.Replace((Strings.Mid(currentLine, 6)),"_"," ",1,-1, CompareMethod.Binary);
                    // A TIER: name absent from the tiers table makes the dictionary indexer throw
                    // KeyNotFoundException, rewrapped as a FormatException.
                    try
                    {
                        currentTier = (TierInfo)(_tiers[(currentTierName)]);
                    }
                    catch (Exception e)
                    {
                        throw new FormatException(string.Format("Data corrupt: details provided for tier {0}, which is not found in the tiers table", currentTierName), e);
                    }

                    // Initialise receives the cursor by ref and advances it past that tier's
                    // detail lines; the increment below then moves one further.
                    cursor++;
                    ((TierInfo)(_tiers[(currentTierName)])).Initialise(lines, ref cursor, upperBound, CommonGlobals.GetDataPath(SourceDatPath));
                }
                cursor++;
            }
            while (cursor < upperBound);
        }

        private void ProcessTiersTable(string[] data, ref int cursorRow, int arrayUpperBound)
        {
            // Quotes are stripped before splitting so quoted blank cells become empty and are
            // dropped by the split.
            string currentLine = Strings.Replace(data[cursorRow], "\"", "", 1, -1, CompareMethod.Binary); //'removes " represnting blank cells from the tiers table
            // Replaces whatever dictionary existed, so reloading discards previously loaded tiers.
            _tiers = new Dictionary<string, ItierInfo>();

            string[] header = CommonGlobals.SplitString(currentLine, '\t');       //'the split method discards any blank cells though    
            do
            {
                cursorRow++;
                currentLine = Strings.Replace(data[cursorRow], "\"", "", 1, -1, CompareMethod.Binary);
                if (!String.IsNullOrEmpty(currentLine))
                {
                    TierInfo newTier = new TierInfo();
                    string[] rowData = CommonGlobals.SplitString(currentLine, '\t');
                    // Columns map by position to the header; because blank cells are discarded, a
                    // row with an empty cell shifts later values under the wrong headers.
                    for (int cursorCol = 0; cursorCol <= rowData.Length - 1; cursorCol++)
                    {
                        switch (header[cursorCol].ToUpperInvariant())
                        {

                            case "EXTENSION":
                                newTier.Extension = rowData[cursorCol];
                                break;


                            case "DESCRIPTION":
                                newTier.Description = rowData[cursorCol];
                                break;


                            case "NAME":
                                newTier.TierName = Strings.Replace(rowData[cursorCol],"_"," ",1,-1, CompareMethod.Binary);
                                break;


                            case "SCHEMANAME":
                                newTier.SchemaName = rowData[cursorCol];
                                break;

                            case "CLASS":
                                newTier.TierClass = rowData[cursorCol];
                                break;

                            default:
                                break;
                        }
                    }
                    // Duplicate tier names in the table throw ArgumentException from Add.
                    _tiers.Add(newTier.TierName, newTier);
                }
            }
            while (!String.IsNullOrEmpty(currentLine) && cursorRow < arrayUpperBound);
            // Skips the blank terminator line so the cursor sits on the first line after the
            // table.
            cursorRow++;
        }
    }
}
