/*
 * Reads calibration parameters from one or more .dat text files in an INI-like layout and answers
 * table lookups for a band, hardware id, version and radio option. Loading turns each name=value
 * line into a clsCalibrationParameter that carries its section's conditions, file by file and line
 * by line. A lookup collects every matching entry and keeps, for each parameter name, only the
 * entries with the highest weighting, so a band-, model- or option-specific value beats a Default
 * one. Lookups for the connected radio read its last decoded config data. When that data is
 * incomplete, they fall back to the tier's stored band and default hardware id.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Types;
using XpaCore;
using ComVectorLib1;
using TerminalSupportSoftwareResources;
using Microsoft.VisualBasic;

namespace Tiers.CalTmaTpa
{
    public class clsCalibrationParameters: IcalParameters
    {
        /// <summary>
        /// Entries in load order; GetTable relies on this order to settle ties.
        /// </summary>
        private List<clsCalibrationParameter> _parameters = new List<clsCalibrationParameter>();

        private const string INI_BANDS = "Bands";
        private const string INI_MODELS = "Models";
        private const string INI_HW_VERSION_START = "HWversStart";
        private const string INI_HW_VERSION_STOP = "HWversStop";
        private const string INI_RADIO_OPTIONS = "RadioOptions";
        

        /// <summary>
        /// Each name is given without the .dat extension; a malformed line in any file throws and
        /// stops construction.
        /// </summary>
        public clsCalibrationParameters(string sourceDatPath, IEnumerable<string> filenames)
        {
            foreach (var filename in filenames)
            {
                LoadFile(sourceDatPath, filename);
            }
        }


        public string Version
        {
            get 
            {
                // No version is kept for .dat parameters, so callers get an empty string.
                return string.Empty;
            }
        }

        public IEnumerable<Tuple<string, string>> GetTableAndFilenames()
        {
            // Tuple compares by its items, so Distinct yields each table and file pair once.
            return _parameters.Select(parameter => new Tuple<string, string>(parameter.Table, parameter.Filename)).Distinct();
        }

        public bool IsConnectedRadioSupported(ICalTier tier)
        {
            // The radio counts as supported only when the matched table's Supported value is
            // exactly "1".
            var table = GetTableForConnectedRadio(tier, "RadioIsSupported");
            return table["Supported"] == "1";
        }

        public Dictionary<string, string> GetTableForConnectedRadio(ICalTier tier, string table)
        {
            string hwid = string.Empty;
            string band = string.Empty;
            string version = null;
            string tierName = string.Empty;
            string options = string.Empty;

            var radioInfo = tier.Messenger.GetLastDecodedConfigData();
            band = radioInfo.BandDescription;
            version = radioInfo.HardwareRevision;
            tierName = radioInfo.TierName;
            options = radioInfo.RadioOption;
            hwid = radioInfo.HardwareIdString;

            // If version, tier name, band or option is missing, the band comes from the tier's
            // stored band index, the version is forced to 9999 and the default hardware id is
            // used. The options value is passed on unchanged.
            if(string.IsNullOrEmpty(version)||
                   string.IsNullOrEmpty(tierName)||
                   string.IsNullOrEmpty(band) ||
                   string.IsNullOrEmpty(options))
            {
                //Workaround: Test Tools Compatibility mode; data not supplied. Use last performed cal.
                band    = tier.BandLimits.GetBandLimitsByComboBoxPosition(tier.CurrentProvider.get_Field("Band_t9k_cal").get_ValueLong(1)).Code;
                version = "9999";   // only supported for Region2 - 010000-9999
                tierName = tier.CurrentTierInfo.TierName;
                hwid = tier.GetDefaultHardwareId();
            }

            // Convert.ToInt16 needs a numeric revision within the short range.
            return GetTable(band, hwid, Convert.ToInt16(version), table, options);
        }

        public Dictionary<string, string> GetTable(string band, string hardwareId, short harwdareVersion, string table, string radioOption, bool printTable= false)
        {
            List<clsCalibrationParameter> vMatchList = new List<clsCalibrationParameter>();
            Dictionary<string, string> matchList = new Dictionary<string, string>();
            VString vTmpVString = null;
            if (printTable) {
                vTmpVString = new VString();
                vTmpVString.Sorted = true;
            }
            // IsMatch throws on invalid arguments, so a bad band, id or version aborts the whole
            // lookup instead of returning null.
            foreach (clsCalibrationParameter param in _parameters)
            {
                if (param.IsMatch(band, hardwareId, harwdareVersion, table, radioOption))
                {
                    vMatchList.Add(param);
                }
            }
            bool blnAdd = false;
            // An entry survives only if no other match with the same name has a higher weighting.
            // For example, Gain with weight 0 and Gain with weight 4 leave only the weight-4
            // value.
            foreach (clsCalibrationParameter param1 in vMatchList)
            {
                blnAdd = true;
                foreach (clsCalibrationParameter param2 in vMatchList)
                {
                    if (param1.GetParameterName() == param2.GetParameterName() && param1.GetWeighting() < param2.GetWeighting())
                    {
                        blnAdd = false;
                    }
                }
                if (blnAdd && !matchList.ContainsKey(param1.GetParameterName()))
                {
                    if (printTable) vTmpVString.Add(param1.GetParameterName());
                    // Of two surviving entries with the same name and weight, the first one loaded is kept.
                    matchList.Add(param1.GetParameterName(), param1.GetValue());
                }
            }
            // No match at all gives null, not an empty dictionary.
            if (matchList.Count > 0)
            {
                return matchList;
            }
            return null;
        }

        private void LoadFile(string sourceDatPath, string filename)
        {
            string mstrBand = string.Empty;
            string mstrModel = string.Empty;
            string mstrTable = string.Empty;
            short mintHWVersionStart = 0;
            short mintHWVersionStop = 0;
            string mstrParameterName = string.Empty;
            string mstrValue = string.Empty;
            string mstrRadioOption = string.Empty;
            int mintPos = 0;
            string mstrTemp = string.Empty;
            string mstrPath = string.Empty;
            string[] mARLines = null;
            string tmpTxt = string.Empty;
            // ".dat" is appended to the given name, and lines are split on CRLF only.
            mstrPath = CommonGlobals.GetDataPath(sourceDatPath, filename + ".dat");
            mstrTemp = CommonGlobals.ReadTextFile(mstrPath);
            mARLines = CommonGlobals.SplitString(mstrTemp, "\r\n");
            foreach (string inLine in mARLines)
            {
                tmpTxt = inLine;
                // InStr is 1-based. A result of 1 makes the whole line a comment and 0 means no
                // semicolon; any other result drops the text from the semicolon on, e.g. "Gain=3
                // ;note" keeps "Gain=3 ".
                mintPos = Strings.InStr(tmpTxt, ";");
                if (mintPos == 1)
                {
                    tmpTxt = string.Empty;
                }
                else if (mintPos != 0)
                {
                    tmpTxt = Strings.Mid(tmpTxt, 1, mintPos - 1);
                }
                // Section headers are checked first, then the setting keys as substring tests in a
                // fixed order. A line containing Bands, Models, HWversStart, HWversStop or
                // RadioOptions anywhere, even as part of a parameter name, is read as that
                // setting.
                if (Strings.Left(tmpTxt, 1) == "[")
                {
                    // A new section resets band, model and version range, and sets the radio
                    // option back to Default, so a section without RadioOptions suits every radio.
                    mstrTable = Strings.Trim(Strings.Replace(Strings.Replace(tmpTxt, "[", ""), "]", ""));
                    mstrBand = string.Empty;
                    mstrRadioOption = "Default";
                    mstrModel = string.Empty;
                    mintHWVersionStart = -1;
                    mintHWVersionStop = -1;
                }
                else if (CommonGlobals.ContainsIgnoreCaseInvariant(tmpTxt, INI_BANDS))
                {
                    mstrBand = Strings.Trim(Strings.Mid(tmpTxt, Strings.InStr(tmpTxt, "=") + 1));
                }
                else if (CommonGlobals.ContainsIgnoreCaseInvariant(tmpTxt, INI_MODELS))
                {
                    mstrModel = Strings.Trim(Strings.Mid(tmpTxt, Strings.InStr(tmpTxt, "=") + 1));
                }
                else if (CommonGlobals.ContainsIgnoreCaseInvariant(tmpTxt, INI_HW_VERSION_START))
                {
                    // Convert.ToInt16 throws if the value is not a number within the short range.
                    mintHWVersionStart = Convert.ToInt16(Strings.Trim(Strings.Mid(tmpTxt, Strings.InStr(tmpTxt, "=") + 1)));
                }
                else if (CommonGlobals.ContainsIgnoreCaseInvariant(tmpTxt, INI_HW_VERSION_STOP))
                {
                    mintHWVersionStop = Convert.ToInt16(Strings.Trim(Strings.Mid(tmpTxt, Strings.InStr(tmpTxt, "=") + 1)));
                }
                else if (CommonGlobals.ContainsIgnoreCaseInvariant(tmpTxt, INI_RADIO_OPTIONS))
                {
                    mstrRadioOption = Strings.Trim(Strings.Mid(tmpTxt, Strings.InStr(tmpTxt, "=") + 1));
                }
                else if (!string.IsNullOrWhiteSpace(tmpTxt))
                {
                    // The split is at the first =, so a value may itself contain =.
                    if (tmpTxt.Contains("="))
                    {
                        mstrParameterName = Strings.Trim(Strings.Mid(tmpTxt, 1, Strings.InStr(tmpTxt, "=") - 1));
                        mstrValue = Strings.Trim(Strings.Mid(tmpTxt, Strings.InStr(tmpTxt, "=") + 1));

                        clsCalibrationParameter objParam = new clsCalibrationParameter();
                        // If a section lacks Bands, Models or either version bound,
                        // SetParameterInformation throws on that section's first parameter line.
                        objParam.SetParameterInformation(mstrTable, mstrParameterName, mstrBand, mstrModel, mintHWVersionStart, mintHWVersionStop, mstrRadioOption, ref mstrValue, filename);
                        _parameters.Add(objParam);
                    }
                    else
                        throw new ArgumentException( NotTranslated.cal_InvalidParametersFileFormat);
                }
            }
        }

    }
}
