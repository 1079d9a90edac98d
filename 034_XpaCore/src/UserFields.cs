/*
 * Loads field metadata from tab-separated text files whose first line names the columns, and
 * stores one record per identifier, keyed in upper case. ReadInDataFromTextFile parses each line
 * into local values, resets them to fixed defaults first, and hands them to Add. Add keeps the
 * first record seen for an identifier and drops later duplicates. Lookups go through Exists and
 * the indexer; the indexer upper-cases its key but Exists compares the key as given, so callers
 * such as TierUI upper-case first.
 */
using System;
using System.Collections.Generic;
using System.Runtime.CompilerServices;
using TerminalSupportSoftwareResources.Properties;
using Types;
using Microsoft.VisualBasic;

namespace XpaCore
{
    class UserFields : IEnumerable<IuiField>
    {
        private Dictionary<string, IuiField> _userFields = new Dictionary<string, IuiField>();

        /// <summary>
        /// Builds the record and stores it under the upper-cased identifier. If that key is already
        /// present, the new record is dropped, so across several files the first definition wins.
        /// </summary>
        private void Add(string uiid, string Label, int helpId, string units, int uiWidth, short factAccessLevel,
                        bool factButCustVis, short custAccessLevel, string spclRestrictions, bool decimalSymbol, 
                        string navLabel, bool hideBounds)
        {
            UserField newUiField = new UserField
                                       {UIID = uiid,
                                        Label = Label,
                                        HelpID = helpId,
                                        Units = units,
                                        UIWidth = uiWidth,
                                        FactAccessLevel = factAccessLevel,
                                        FactButCustVis = factButCustVis,
                                        CustAccessLevel = custAccessLevel,
                                        SpclRestrictions = spclRestrictions,
                                        DecimalSymbol = decimalSymbol,
                                        NavLabel = navLabel,
                                        HideBounds = hideBounds
                                       };
            if (!this._userFields.ContainsKey(uiid.ToUpperInvariant()))
            {
                this._userFields.Add(uiid.ToUpperInvariant(), newUiField);
            }
        }

        [IndexerName("Item")]
        [System.Runtime.InteropServices.DispId(0)]
        public IuiField this[string vntIndexKey]
        {
            // Throws KeyNotFoundException for an unknown identifier, so callers check Exists
            // first.
            get { return this._userFields[vntIndexKey.ToUpperInvariant()]; }
        }

        public System.Collections.IEnumerator NewEnum()
        {
            // Yields the dictionary's key-value pairs, so non-generic enumeration returns
            // KeyValuePair entries rather than IuiField records like the generic GetEnumerator
            // does.
            return this._userFields.GetEnumerator();
        }

        public bool ReadInDataFromTextFile(string fileName)
        {
            string strTemp = string.Empty;
            string strTemp2 = string.Empty;
            string uiid = string.Empty;
            string label = string.Empty;
            int helpId = 0;
            string units = "units";
            int uiWidth = 0;
            short factAccessLevel = 0;
            bool factButCustVis = false;
            // Default units "units" and customer access level 40 apply to any column that is
            // missing or empty in a line.
            short custAccessLevel = 40;
            string spclRestrictions = string.Empty;
            bool decimalSymbol = false;
            string navLabel = string.Empty;
            bool hideBounds = false;

            string fileData = string.Empty;
            string[] strLines;
            string[] strHeadings;
            string[] strFields;

            fileData = CommonGlobals.ReadTextFile(fileName);
            strLines = CommonGlobals.SplitString(fileData, System.Environment.NewLine);
            // Quotes are removed from the heading line before it is split on tabs. Headings are
            // later matched case-insensitively through ToUpperInvariant.
            strHeadings = CommonGlobals.SplitString(Strings.Replace(strLines[0], "\"", "", Compare: CompareMethod.Binary), 
                '\t'.ToString());

            for (int strLineIte = 1; strLineIte <= strLines.Length - 2; strLineIte++)
            {
                // Quote characters are stripped from each data line, and any line for which
                // Replace returns null is skipped.
                strTemp = Strings.Replace(strLines[strLineIte], "\"", null, Compare: CompareMethod.Binary);
                if (strTemp != null)
                {
                    // Resets every value so nothing carries over from the previous line.
                    uiid = string.Empty;
                    label = string.Empty;
                    helpId = 0;
                    units = "units";
                    uiWidth = 0;
                    factAccessLevel = 0;
                    factButCustVis = false;
                    custAccessLevel = 40;
                    spclRestrictions = string.Empty;
                    decimalSymbol = false;
                    navLabel = string.Empty;
                    hideBounds = false;

                    strFields = CommonGlobals.SplitString(strTemp, '\t'.ToString());
                    // Fields are matched to headings by position. Headings not listed below are
                    // ignored, and empty fields keep their defaults.
                    for (var strHeadingIte = 0; strHeadingIte <= strHeadings.Length - 1; strHeadingIte++)
                    {
                        strTemp2 = strFields[strHeadingIte];
                        if (strTemp2.Length > 0)
                        {
                            switch (strHeadings[strHeadingIte].ToUpperInvariant())
                            {
                                case "UIID":
                                    uiid = strTemp2;
                                    break;
                                case "LABEL":
                                    label = strTemp2;
                                    break;
                                case "HELPID":
                                    helpId = Convert.ToInt32(strTemp2);
                                    break;
                                case "UNIT":
                                    units = strTemp2;
                                    break;
                                case "UIWIDTHDEFAULT":
                                    uiWidth = Convert.ToInt32(strTemp2);
                                    break;
                                case "FACTACCESSLEVEL":
                                    factAccessLevel = Convert.ToInt16(strTemp2);
                                    break;
                                case "FACTBUTCUSTVIS":
                                    // Numeric flag: any non-zero integer, such as "1" or "2",
                                    // gives true.
                                    factButCustVis = Convert.ToInt32(strTemp2) != 0;
                                    break;
                                case "CUSTACCESSLEVEL":
                                    custAccessLevel = Convert.ToInt16(strTemp2);
                                    break;
                                case "SPCLRESTRICTIONS":
                                    spclRestrictions = strTemp2;
                                    break;
                                case "DECIMALSYMBOL":
                                    // uint.Parse throws on a negative or non-numeric value; any
                                    // non-zero number gives true.
                                    decimalSymbol = Convert.ToBoolean(uint.Parse(strTemp2));
                                    break;
                                case "NAVLABEL":
                                    navLabel = strTemp2;
                                    break;
                                case "HIDEBOUNDS":
                                    // Unlike the numeric flags, this parses the words "True" or
                                    // "False" in any case, so a value of "1" here throws
                                    // FormatException.
                                    hideBounds = Convert.ToBoolean(strTemp2);
                                    break;
                            }
                        }
                    }
                    // Checks the identifier as read, not upper-cased. Add repeats the check with
                    // the upper-cased key, and that check is what stops duplicates that differ
                    // only in case.
                    if (!this.InternalExists(uiid, true))
                    {
                        Add(uiid, label, helpId, units, uiWidth, factAccessLevel, factButCustVis, custAccessLevel,
                            spclRestrictions, decimalSymbol, navLabel, hideBounds);
                    }
                }
            }
            // The method has no path that returns false. A bad numeric field stops it with an
            // exception, and records added from earlier lines stay stored.
            return true;
        }

        public bool Exists(object varKey)
        {
            // Converts the key to a string and compares it case-sensitively against the
            // upper-cased keys.
            return InternalExists(Convert.ToString(varKey));
        }

        private bool InternalExists(string strKey, bool blnSilent = false)
        {
            if (this._userFields.ContainsKey(strKey))
            {
                return true;
            }
            return false;
        }

        #region IEnumerable<IuiField> Members

        public IEnumerator<IuiField> GetEnumerator()
        {
            return this._userFields.Values.GetEnumerator();
        }

        #endregion

        #region IEnumerable Members

        System.Collections.IEnumerator System.Collections.IEnumerable.GetEnumerator()
        {
            return NewEnum();
        }

        #endregion
    }
}
