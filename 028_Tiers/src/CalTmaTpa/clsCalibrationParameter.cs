/*
 * Holds one parameter line from a calibration .dat file together with the conditions of its
 * section: band, model, hardware version range and radio option. SetParameterInformation fills
 * every field and wraps the band and option lists in commas, so IsMatch can test membership with a
 * substring search. It also gives the entry a weighting from how specific it is.
 * clsCalibrationParameters uses that weighting to prefer specific entries over Default ones when
 * several entries with the same name match.
 */
using System;
using Types;
using XpaCore;
using ComVectorLib1;
using TerminalSupportSoftwareResources;
using Microsoft.VisualBasic;

namespace Tiers.CalTmaTpa
{
    class clsCalibrationParameter
    {
        private const string cCALPARM_DEFAULT = "Default";

        private string mstrParameterName = string.Empty;
        private string mstrParameterTable = string.Empty;
        /// <summary>
        /// -1 marks the range as not set; IsMatch throws while either end is -1.
        /// </summary>
        private short mintHWVersionStart = -1;
        private short mintHWVersionStop = -1;
        /// <summary>
        /// Stored as ",A,B," so that searching for ",A," matches only a whole entry.
        /// </summary>
        private string mstrSupportedBands = string.Empty;
        /// <summary>
        /// Model patterns matched with Wildcard against a hardware id; null until
        /// SetParameterInformation runs.
        /// </summary>
        private VString mvstrSupportedModels;
        private string mstrSupportedRadioOptions = string.Empty;
        /// <summary>
        /// Ranges from 0 to 7 once set: a specific band adds 4, a specific model adds 2 and a
        /// specific option adds 1; -1 means not set.
        /// </summary>
        private int mlngWeighting = -1;
        private string mstrValue = string.Empty;
        private string _filename = string.Empty;

        // Determine if the parameter matches the input details.
        public bool IsMatch(string strBand, string strHWID, short intHardwareVersion, string strTable, string strRadioOption)
        {
            bool blnIsMatch = false;
            // A missing input, a version outside 0 to 9999 or an entry that was never set throws
            // instead of returning false.
            if (string.IsNullOrEmpty(strTable) | intHardwareVersion < 0 | intHardwareVersion > 9999 | string.IsNullOrEmpty(strBand) |
                string.IsNullOrEmpty(strHWID) | string.IsNullOrEmpty(mstrParameterTable) | string.IsNullOrEmpty(mstrValue) |
                mintHWVersionStart == -1 | mintHWVersionStop == -1 | string.IsNullOrEmpty(mstrSupportedBands) | mvstrSupportedModels == null | string.IsNullOrEmpty(mstrSupportedRadioOptions))
            {
                blnIsMatch = false;
                throw new ArgumentException(NotTranslated.cal_InvalidData);
            }
            else if (CommonGlobals.EqualsIgnoreCaseInvariant(strTable.Trim(), mstrParameterTable.Trim()) & intHardwareVersion >= mintHWVersionStart & intHardwareVersion <= mintHWVersionStop)
            {
                // Band is the first gate. For the bands string ",B1,B2," the band "B2" matches
                // through ",B2," but "B" does not.
                if (IsBandDefault() || CommonGlobals.ContainsIgnoreCaseInvariant(mstrSupportedBands, "," + strBand + ","))
                {
                    blnIsMatch = true;
                }
                // A model list containing Default accepts any hardware id; otherwise at least one
                // wildcard pattern must match it.
                if (blnIsMatch && !IsModelDefault() && !IsSupportedModel(strHWID))
                {
                    blnIsMatch = false;
                }
                // Uses the same whole-entry search as the band check, applied to the radio option.
                if (blnIsMatch && !IsRadioOptionDefault() && !CommonGlobals.ContainsIgnoreCaseInvariant(mstrSupportedRadioOptions, "," + strRadioOption + ","))
                {
                    return false;
                }
            }
            return blnIsMatch;
        }

        // Determine whether the parameter is band-specific.
        public bool IsBandDefault()
        {
            if (string.IsNullOrEmpty(mstrSupportedBands))
            {
                throw new ArgumentException(NotTranslated.cal_InvalidBand);
            }
            else if (CommonGlobals.ContainsIgnoreCaseInvariant(mstrSupportedBands, ",Default,"))
            {
                return true;
            }
            return false;
        }

        // Determine whether the parameter is hardware-specific.
        public bool IsModelDefault()
        {
            if (mvstrSupportedModels == null)
            {
                throw new ArgumentException(NotTranslated.cal_InvalidModel);
            }
            else if (IsSupportedModel(cCALPARM_DEFAULT))
            {
                return true;
            }
            return false;
        }

        // Determine whether the parameter is radio option-specific.
        public bool IsRadioOptionDefault()
        {
            if (string.IsNullOrEmpty(mstrSupportedRadioOptions))
            {
                throw new ArgumentException(NotTranslated.cal_InvalidRadioOption);
            }
            else if (CommonGlobals.ContainsIgnoreCaseInvariant(mstrSupportedRadioOptions, ",Default,"))
            {
                return true;
            }
            return false;
        }

        public void SetParameterInformation(string strTable, string strParameterName, string strBand, string strModel, short intHWVersionStart, short intHWVersionStop, string strRadioOption, ref string strValue, string filename)
        {
            string[] arrTemp = null;

            // A bad input throws before any field changes, so a rejected call leaves the entry as
            // it was.
            if (string.IsNullOrEmpty(strTable) || string.IsNullOrEmpty(strParameterName) || string.IsNullOrEmpty(strBand) || string.IsNullOrEmpty(strModel) ||
                intHWVersionStart < 0 || intHWVersionStart > 9999 || intHWVersionStop < 0 || intHWVersionStop > 9999 || string.IsNullOrEmpty(strValue))
            {
                throw new ArgumentException(NotTranslated.cal_InvalidParameterData);
            }

            _filename = filename;
            mstrParameterTable = strTable;
            mstrParameterName = strParameterName;
            mintHWVersionStart = intHWVersionStart;
            mintHWVersionStop = intHWVersionStop;
            // Dots become the current decimal symbol, e.g. 1.5 becomes 1,5 where the comma is the
            // decimal separator.
            mstrValue = strValue.Replace(".", CommonGlobals.DecimalSymbol());
            // An input of "B1, B2" becomes ",B1,B2," after each item is trimmed.
            mstrSupportedBands = ",";
            arrTemp = CommonGlobals.SplitString(strBand, ",");
            foreach (string strTemp in arrTemp)
                mstrSupportedBands += Strings.Trim(strTemp) + ",";
            mvstrSupportedModels = new VString();
            arrTemp = CommonGlobals.SplitString(strModel, ",");
            foreach (string strTemp in arrTemp)
                mvstrSupportedModels.Add(Strings.Trim(strTemp));
            mstrSupportedRadioOptions = ",";
            arrTemp = CommonGlobals.SplitString(strRadioOption, ",");
            foreach (string strTemp in arrTemp)
                mstrSupportedRadioOptions += Strings.Trim(strTemp) + ",";
            // The weighting is computed after the lists are built because the Default checks read
            // them. A specific band with Default model and option gives 4; all three specific give
            // 7.
            mlngWeighting = 0;
            if (!IsBandDefault())
            {
                mlngWeighting += 4;
            }
            if (!IsModelDefault())
            {
                mlngWeighting += 2;
            }
            if (!IsRadioOptionDefault())
            {
                mlngWeighting += 1;
            }
        }


        private bool IsSupportedModel(string strHWID)
        {
            Wildcard objWildcard = default(Wildcard);
            int intIndex = 0;
            // Returns on the first matching pattern; an empty list matches nothing.
            for (intIndex = 0; intIndex <= mvstrSupportedModels.Count - 1; intIndex++)
            {
                objWildcard = new Wildcard(mvstrSupportedModels[intIndex]);
                if (objWildcard.IsMatch(strHWID))
                {
                    return true;
                }
            }
            return false;
        }


        public string GetValue()
        {
            if (string.IsNullOrEmpty(mstrValue))
            {
                throw new ArgumentException(NotTranslated.cal_InvalidValue);
            }
            return mstrValue;
        }

        public int GetWeighting()
        {
            // -1 means SetParameterInformation has not run.
            if (mlngWeighting == -1)
            {
                throw new ArgumentException(NotTranslated.cal_ValueNotSet);
            }
            return mlngWeighting;
        }


        public string GetParameterName()
        {
            if (string.IsNullOrEmpty(mstrParameterName))
            {
                throw new ArgumentException(NotTranslated.cal_ValueNotSet);
            }
            return mstrParameterName;
        }


        public string Filename
        { 
            get
            {
                return _filename;
            }
        }

        public string Table
        {
            get { return mstrParameterTable; }
        }
    }
}
