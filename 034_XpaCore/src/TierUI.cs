/*
 * Answers field-metadata questions by user-interface identifier, using records loaded from
 * tab-separated data files. InitialiseUserInterface must run first, because it creates the
 * UserFields store that every lookup dereferences. Each lookup upper-cases the identifier, checks
 * Exists, and reads one property through the indexer. The bool methods write that property into
 * the ref parameter and return true; for an unknown identifier they return false and leave the ref
 * value untouched. GetUnitsByUIID can instead derive speed and distance units from the radio's
 * stored measurement-unit setting.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Microsoft.VisualBasic;
using Garteno.DataSchema;
using TerminalSupportSoftwareResources.Properties;
using Types;

namespace XpaCore
{
    public class TierUI : ItierUserInterface
    {
        /// <summary>
        /// Stays null until the first InitialiseUserInterface call, so any lookup made before then
        /// fails on this reference.
        /// </summary>
        UserFields _userFields;
        private string _sourceDatPath;
        /// <summary>
        /// Upper-case identifiers whose units come from the radio's unit setting rather than from
        /// the data file.
        /// </summary>
        private HashSet<string> _speedFields = new HashSet<string> 
        { 
            "DSDBM_GPS_SPEED_THRESHOLD",
        };
        private HashSet<string> _distanceFields = new HashSet<string>
        { 
            "DSDBM_GPS_DISTANCE_THRESHOLD", 
            "DSDBM_GPS_AUTO_REPORT_DELTA_ALTITUDE_THRESHOLD" 
        };

        public TierUI(string sourceDatPath)
        {
            this._sourceDatPath = sourceDatPath;
        }

        #region ItierUserInterface Members

        public bool GetCustAccessLevelByUIID(string uiid, ref short CustAccessLevel)
        {
            uiid = uiid.ToUpperInvariant();
            if (this._userFields.Exists(uiid))
            {
                IuiField field = this._userFields[uiid];
                CustAccessLevel = field.CustAccessLevel;
                return true;
            }
            return false;
        }

        public bool GetCustVisInFact(string uiid, ref bool CustVisInFact)
        {
            uiid = uiid.ToUpperInvariant();
            if (this._userFields.Exists(uiid))
            {
                IuiField field = this._userFields[uiid];
                CustVisInFact = field.FactButCustVis;
                return true;
            }
            return false;
        }

        public bool GetDecimalSymbolByUIID(string uiid, ref bool DecimalSymbol)
        {
            uiid = uiid.ToUpperInvariant();
            if (this._userFields.Exists(uiid))
            {
                IuiField field = this._userFields[uiid];
                DecimalSymbol = field.DecimalSymbol;
                return true;
            }
            return false;
        }

        public bool GetFactoryVisible(string uiid, ref short FactoryVisible)
        {
            uiid = uiid.ToUpperInvariant();
            if (this._userFields.Exists(uiid))
            {
                IuiField field = this._userFields[uiid];
                // Reports FactButCustVis, the same property GetCustVisInFact returns, as 1 for
                // true or 0 for false.
                FactoryVisible = Convert.ToInt16(field.FactButCustVis);
                return true;
            }
            return false;
        }

        public bool GetHelpIdByUIID(string uiid, ref int HelpID)
        {
            uiid = uiid.ToUpperInvariant();
            if (this._userFields.Exists(uiid))
            {
                IuiField field = this._userFields[uiid];
                HelpID = field.HelpID;
                return true;
            }
            return false;
        }

        public bool GetHideBoundsByUIID(string uiid, ref bool blnHideBounds)
        {
            uiid = uiid.ToUpperInvariant();
            if (this._userFields.Exists(uiid))
            {
                IuiField field = this._userFields[uiid];
                blnHideBounds = field.HideBounds;
                return true;
            }
            return false;
        }

        public string GetLabelByUIID(string uiid)
        {
            uiid = uiid.ToUpperInvariant();
            if (this._userFields.Exists(uiid))
            {
                IuiField field = this._userFields[uiid];
                return field.Label;
            }
            // An unknown identifier gives an empty label, while GetUnitsByUIID gives null in the
            // same case.
            return string.Empty;
        }

        public bool GetNavLabelByUIID(string uiid, ref string NavLabel)
        {
            uiid = uiid.ToUpperInvariant();
            if (this._userFields.Exists(uiid))
            {
                IuiField field = this._userFields[uiid];
                NavLabel = field.NavLabel;
                return true;
            }
            return false;
        }

        public bool GetUIWidthByUIID(string uiid, ref int UIWidth)
        {
            uiid = uiid.ToUpperInvariant();
            if (this._userFields.Exists(uiid))
            {
                IuiField field = this._userFields[uiid];
                UIWidth = field.UIWidth;
                return true;
            }
            return false;
        }

        public string GetUnitsByUIID(string uiid, Iprovider provider)
        {
            string uiidUpper = uiid.ToUpperInvariant();
            // For programming tiers the UI record is read from the provider's items, except a
            // TM8200, which reads it from the head partition.
            if (CommonGlobals.IsProgTier(provider.TierName)) {
                var dbItem = provider.Items[(short)(dsdbm_items_main.DSDBM_ITEM_UI)];
                if (provider.TierName == "TM8200") {
                    dbItem = provider.HeadPartition.Items[(int)dsdbm_items_main.DSDBM_ITEM_UI];
                }
                // Any value other than the enum's default counts as imperial; only the default
                // value selects metric units.
                var units = (uicmum_measurementUnits_t)dbItem["DSDBM_UI_MEASUREMENT_UNITS"].get_ValueLong(1);
                if (this._speedFields.Contains(uiidUpper)) {
                    if (units != default(uicmum_measurementUnits_t)) {
                        return Resources.ImperialSpeedUnits;
                    } else {
                        return Resources.MetricSpeedUnits;
                    }
                } else if (this._distanceFields.Contains(uiidUpper))
                {
                    if (units != default(uicmum_measurementUnits_t))
                    {
                        return Resources.ImperialDistanceUnits;
                    }
                    else
                    {
                        return Resources.MetricDistanceUnits;
                    }
                }
            }

            // Identifiers outside the two sets, and every tier that is not a programming tier,
            // fall back to the units column from the data file, or null when the identifier is
            // unknown.
            if (this._userFields.Exists(uiidUpper))
            {
                IuiField field = this._userFields[uiidUpper];
                return field.Units;
            }
            return null;
        }

        public bool InitialiseUserInterface(Itier tier)
        {
            // Only the first call reads files; any later call returns true straight away. Files
            // are read in the order the tier lists them, and a later file cannot replace an
            // identifier that is already loaded.
            if (this._userFields == null)
            {
                this._userFields = new UserFields();
                foreach (var datFile in tier.UserInterfaceDatFiles)
                {
                    // Stops at the first file whose read reports false, leaving the fields from
                    // earlier files loaded.
                    if (!_userFields.ReadInDataFromTextFile(CommonGlobals.GetDataPath(this._sourceDatPath, datFile)))
                    {
                        return false;
                    }
                }
            }

            return true;
        }
        #endregion
    }
}
