/*
 * Supplies calibration parameter tables from an XML source through the IcalParameters interface.
 * The constructor loads either an XML file beside the data file or the data file's generated
 * parameters text, and throws if loading fails. A table request turns a band, hardware id, version
 * and radio option, or the connected radio's last decoded config data, into a hardware id and
 * version key for the loaded parameters. The same config data decides whether the connected radio
 * falls within the supported hardware.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using Types;
using Garteno.CalibrationParametersReader;
using Garteno.Utilities;
using XpaCore;
using TerminalSupportSoftwareResources;

namespace Tiers.CalTmaTpa
{
    public class CalibrationParametersReader: IcalParameters
    {
        /// <summary>
        /// Loaded once by the constructor and read by every lookup afterwards.
        /// </summary>
        XmlCalibrationParameters _xmlCalibrationParameters;


        /// <summary>
        /// We may be given a .tce file if this is retunes. Then there will be no parameters file, but we will
        /// at least be able to read the tables from the associated XML file.
        /// </summary>
        /// <param name="sourceDatPath"></param>
        /// <param name="filename"></param>
        /// <param name="tryFindXml"></param>
        public CalibrationParametersReader(string sourceDatPath, string filename, bool tryFindXml)
        {
            var fullpath = CommonGlobals.GetDataPath(sourceDatPath, filename);
            // Same folder and base name as the data file with the extension replaced, e.g. a data
            // file named cal.tce gives cal.xml.
            var xmlFullpath = Path.Combine(Path.GetDirectoryName(fullpath), Path.GetFileNameWithoutExtension(fullpath) + ".xml");

            _xmlCalibrationParameters = new XmlCalibrationParameters();

            var result = default(ValidationResult);
            // Without tryFindXml, or when the XML file is absent, the whole text of the data file
            // is read as generated parameters.
            if(tryFindXml && File.Exists(xmlFullpath))
            {
                result = _xmlCalibrationParameters.Load(xmlFullpath);
            }
            else
            {
                var stringReader= new System.IO.StringReader(CommonGlobals.ReadTextFile(fullpath));
                result = _xmlCalibrationParameters.LoadFromGeneratedParameters(stringReader);
            }

            // A failed load stops construction, so any instance that exists holds loaded
            // parameters.
            if(!result.Successful)
            {
                throw new ApplicationException("Failed to read calibration parameters: " + result.ErrorMessage);
            }
        }

        /// <summary>
        /// Gets the Hardware Id and Version from the Phoenix query response
        /// </summary>
        private RadioDescription GetConnectedHardwareIdAndVersion(Itier tier)
        {
            // Uses the config data from the last decoded query; an empty hardware id string means
            // the radio gave no usable values.
            var radioInfo = tier.Messenger.GetLastDecodedConfigData();

            if(string.IsNullOrEmpty(radioInfo.HardwareIdString))
            {
                throw new ApplicationException(NotTranslated.cal_InvalidValuesFromConnectedRadio);
            }

            return new RadioDescription(radioInfo);
        }


        public Dictionary<string, string> GetTableForConnectedRadio(ICalTier tier, string table)
        {
            var radioInfo = tier.Messenger.GetLastDecodedConfigData();
            // Without a hardware id from the radio, the tier's default hardware id with version
            // 9999 is used instead.
            if(string.IsNullOrEmpty(radioInfo.HardwareIdString))
            {
                return _xmlCalibrationParameters.GetTableValues(table, tier.GetDefaultHardwareId(), 9999);
            }

            var radioDescription = new RadioDescription(radioInfo);
            return _xmlCalibrationParameters.GetTableValues(table, radioDescription.HardwareId, radioDescription.Version);
        }


        public Dictionary<string, string> GetTable(string band, string hardwareId, short harwdareVersion, string table, string radioOption, bool printTable= false)
        {
            // "Default" becomes "00" because the option is appended to the hardware id key below.
            if(radioOption == "Default")
            {
                radioOption = "00";
            }

            string hwid = string.Empty;
            // An id that contains a dash is taken as complete and cut at its first space.
            // Otherwise the key is built as id-band-option, e.g. id X, band B1 and option Default
            // give X-B100.
            if (hardwareId.Contains("-"))
            {
                int indexOfSpace = hardwareId.IndexOf(' ');
                if (indexOfSpace < 0)
                    hwid = hardwareId;
                else 
                    hwid = hardwareId.Substring(0, indexOfSpace);// Sometimes this property contains more than just the hardwareId, it may contain version, sv etc.
            }
            else
            {
                hwid = hardwareId + "-" + band + radioOption;
            }
            // Convert.ToUInt32 throws OverflowException for a negative version.
            return _xmlCalibrationParameters.GetTableValues(table, hwid, Convert.ToUInt32(harwdareVersion));
        }


        public bool IsConnectedRadioSupported(ICalTier tier)
        {
            var radioDescription = GetConnectedHardwareIdAndVersion(tier);
            // The radio's single version is passed as both version arguments; Any returns true as
            // soon as one supported hardware entry contains it.
            var connectedHardware = new Hardware(radioDescription.HardwareId, radioDescription.Version, radioDescription.Version);

            return _xmlCalibrationParameters.SupportedHardwares.Any(supported => connectedHardware.IsContainedBy(supported));
        }


        public string Version
        {
            get
            {
                // Only parameters loaded from generated text report their own version; a plain XML
                // file reports the fixed marker [XML].
                if(!_xmlCalibrationParameters.UsingGeneratedXml)
                {
                    return "[XML]";
                }
                else
                {
                    return _xmlCalibrationParameters.ParametersVersion;
                }
            }
        }

        private struct RadioDescription
        {
            public string HardwareId;
            public uint Version;

            public RadioDescription(IRadioInfo radioInfo)
            {
                // Keeps only the text before the first space, so "X Y" yields the id "X";
                // HardwareRevision must parse as an unsigned integer.
                var indexOfSpace = radioInfo.HardwareIdString.IndexOf(' ');
                HardwareId = indexOfSpace < 0 ? radioInfo.HardwareIdString : radioInfo.HardwareIdString.Substring(0, indexOfSpace);
                Version = Convert.ToUInt32(radioInfo.HardwareRevision);
            }
        }
    }
}
