/*
 * Turns a radio's multi-line interrogation reply into a clsRadioInfo: the first four
 * carriage-return lines are required, and lines five to ten are optional. Each hex field sits
 * between the first six and last two characters of its line and is converted by CommonGlobals
 * helpers. A badly shaped reply is reported through modProjectGlobals.gobjMsg and gives false, as
 * does any exception during parsing. A successful decode of anything but a control head is also
 * copied into a snapshot that LastDecoded returns.
 */
using System;
using System.Globalization;
using System.Linq;
using Microsoft.VisualBasic;
using XpaCore;

namespace DataProvider
{
    class ConfigurationDecoder
    {
        /// <summary>
        /// Snapshot filled through CloneTo, so it is a separate object from the radioInfo passed to
        /// DecodeConfigData.
        /// </summary>
        private clsRadioInfo _lastDecoded = new clsRadioInfo();

        internal clsRadioInfo LastDecoded { get { return _lastDecoded; } }

        internal void ClearLastDecoded()
        {
            // A fresh instance replaces the old one instead of its fields being cleared, so a
            // reference taken earlier from LastDecoded keeps its old values.
            _lastDecoded = new clsRadioInfo();
        }

        /// <summary>
        /// Writes radioInfo field by field, so a false return after the tier check can leave it
        /// partly updated, with InterrogationSuccessful already true. A null configData throws from
        /// Split, which is outside the try block, so that exception reaches the caller.
        /// </summary>
        internal bool DecodeConfigData(string configData, clsRadioInfo radioInfo)
        {
            string[] configSplit = new string[0];
            String strHIS = String.Empty;
            String strSW = String.Empty;
            String strDBVersions = String.Empty;
            String strPartitionSize = String.Empty;
            String strBandCode = String.Empty;
            bool blnIsControlHead = false;
            string strRadioOption = String.Empty;
            string strBand = String.Empty;
            string strProgTier = String.Empty;
            string strCalTier = String.Empty;
            string strVersionString = String.Empty;

            configSplit = configData.Split('\r');
            // Splitting only on '\r' means a reply without one yields a single element and fails
            // here.
            if (configSplit.Count() < 4)
            {
                modProjectGlobals.gobjMsg.MsgBox(global::TerminalSupportSoftwareResources.Properties.Resources.cal_TheRadioIsNotRespondingCorrectlyToTheR00CommandRadioInterrogationCannotContinuePleaseCheckYourFi, MsgBoxStyle.Critical, new string[0]);
                return false;
            }

            // Eight characters is the least that keeps Length - 8 in the Mid calls below from
            // going negative; an eight-character line gives an empty field.
            if (configSplit[0].Length < 8 || configSplit[1].Length < 8 || configSplit[2].Length < 8 || configSplit[3].Length < 8)
            {
                modProjectGlobals.gobjMsg.MsgBox(global::TerminalSupportSoftwareResources.Properties.Resources.cal_TheRadioIsNotRespondingCorrectlyToTheR00CommandRadioInterrogationCannotContinuePleaseCheckYourFi, MsgBoxStyle.Critical, new string[0]);
                return false;
            }
            try
            {
                // Mid is 1-based, so start 7 with length Length - 8 drops six leading and two
                // trailing characters: a 20-character line gives positions 7 to 18.
                strHIS = CommonGlobals.ConvertHexToString(Strings.Mid(configSplit[0], 7, configSplit[0].Length - 8));
                // Backup attempt to default the radio
                if (!modRadioIdentification.ValidateHISRecord(ref strHIS))
                {
                    modProjectGlobals.gobjMsg.MsgBox(global::TerminalSupportSoftwareResources.Properties.Resources.Info_HardwareIdentificationStringNotDefinedUsingDefault, MsgBoxStyle.Critical, new string[0]);
                    // ValidateHISRecord takes strHIS by ref and can rewrite it; on failure this
                    // literal replaces it and decoding continues.
                    strHIS = "TMAB12-H601 0000";
                }

                strSW = CommonGlobals.ConvertHexToString(Strings.Mid(configSplit[1], 7, configSplit[1].Length - 8));
                strDBVersions = CommonGlobals.ConvertHexToString(Strings.Mid(configSplit[2], 7, configSplit[2].Length - 8));
                blnIsControlHead = modRadioIdentification.IsControlHead(strHIS);

                strCalTier = modRadioIdentification.GetCalTier(strHIS);
                strProgTier = modRadioIdentification.GetProgTier(strSW, strHIS);
                // An "Unsupported" tier stops the decode with false unless the device is a control
                // head.
                if (strCalTier == "Unsupported" || strProgTier == "Unsupported")
                {
                    if (!blnIsControlHead)
                    {
                        modProjectGlobals.gobjMsg.MsgBox(global::TerminalSupportSoftwareResources.Properties.Resources.Info_RadioCannotBeIdentified, MsgBoxStyle.Critical, new string[0]);
                        return false;
                    }
                }

                radioInfo.InterrogationSuccessful = true;

                // For control heads, keep the tiers already known and only
                // set them when none are known yet.
                if(String.IsNullOrEmpty(radioInfo.CalTier) || String.IsNullOrEmpty(radioInfo.ProgTier))
                {
                    radioInfo.CalTier = modRadioIdentification.GetCalTier(strHIS);
                    radioInfo.ProgTier = modRadioIdentification.GetProgTier(strSW, strHIS);
                }
                else if (!blnIsControlHead)
                {
                    radioInfo.CalTier = modRadioIdentification.GetCalTier(strHIS);
                    radioInfo.ProgTier = modRadioIdentification.GetProgTier(strSW, strHIS);
                }

                // The version field splits into its first four characters for programming and its
                // last four for calibration. Both setters clear clsRadioInfo's tier-type flag, so
                // RectifyConfigData is needed again before TierName is read.
                radioInfo.DatabaseVersion = Strings.Left(strDBVersions, 4);
                radioInfo.CalibrationDatabaseVersion = Strings.Right(strDBVersions, 4);

                // The partition size is always the eight characters from position 7, whatever the
                // line length.
                strPartitionSize = CommonGlobals.ConvertHexToNumeric(Strings.Mid(configSplit[3], 7, 8));
                radioInfo.PartitionSize = strPartitionSize;

                // Substring throws for software strings under nine characters, which the catch
                // turns into false. The version is the rest from the tenth character, with a
                // leading underscore dropped below.
                radioInfo.SoftwareCode = strSW.Substring(0, 9);
                radioInfo.SoftwareVersion = Strings.Mid(strSW, 10);

                // Fixed with regard to TB7100 codeplugs
                if (Strings.Left(radioInfo.SoftwareVersion, 1) == "_")
                {
                    radioInfo.SoftwareVersion = Strings.Mid(strSW, 11);
                }

                // Fix for product with unsupported band code
                strBandCode = Strings.Mid(strHIS, 8, 2);
                // The band code is positions 8 and 9 of the hardware string; "00" leaves
                // BandDescription at whatever the passed object already held.
                if (!(strBandCode == "00"))
                {
                    radioInfo.BandDescription = strBandCode;
                }

                strRadioOption = Strings.Mid(strHIS, 10, 2);
                radioInfo.RadioOption = strRadioOption;
                radioInfo.HardwareIdString = strHIS;

                // TMAB12-H60 0801
                if (Strings.InStrRev(strHIS, " ", -1, CompareMethod.Binary) > 0)
                {
                    // InStrRev gives the 1-based position of the last space, so for a string
                    // ending in " 0801" strBand is "0801" and ProductCodeFull is everything before
                    // that space.
                    strBand = Strings.Mid(strHIS, Strings.InStrRev(strHIS, " ", -1, CompareMethod.Binary) + 1);
                    radioInfo.HardwareRevisionFull = strBand + ", band " + strBandCode;
                    radioInfo.ProductCodeFull = Strings.Mid(strHIS, 1, (strHIS.Length) - (strBand.Length) - 1);
                }
                else
                {
                    radioInfo.HardwareRevisionFull = "band " + strBandCode;
                    radioInfo.ProductCodeFull = strHIS;
                }

                radioInfo.ControlHead = "Unknown";
                if (configSplit.Length > 4) // Check that 5th string is available
                {
                    if (configSplit[4].Length >= 16)
                    {
                        radioInfo.ControlHead = CommonGlobals.ConvertHexToString(Strings.Mid(configSplit[4], 7, 10));
                    }
                    else
                    {
                        // for some very old control heads the 10 characters are all padded with spaces instead of zeros,
                        // hence prefer an 'unknown' control head in these cases to a blank
                        radioInfo.ControlHead = "Unknown";
                    }
                }

                if (configSplit.Length > 5)
                {
                    radioInfo.SerialNumber = CommonGlobals.ConvertAsciiHexDecimalStringToInteger(Strings.Mid(configSplit[5], 7, configSplit[5].Length - 8));
                }

                if (configSplit.Length > 6)
                {
                    // Eight characters from position 7 are the RPI version, and the rest, minus
                    // the last two characters, is the capability mask. Convert.ToByte throws
                    // OverflowException for a mask above 255, which ends in false.
                    radioInfo.RPIVersion = CommonGlobals.ConvertAsciiHexDecimalStringToInteger(Strings.Mid(configSplit[6], 7, 8));
                    radioInfo.RPICapsMask = Convert.ToByte(CommonGlobals.ConvertAsciiHexStringToInteger(Strings.Mid(configSplit[6], 15, configSplit[6].Length - 16)));
                }
                else
                {
                    radioInfo.RPIVersion = 100; // version 1.00RPI corresponding to 32 byte basic packet
                }

                if (configSplit.Length > 7)
                {
                    radioInfo.ActualSchemaName = CommonGlobals.ConvertHexToString(Strings.Mid(configSplit[7], 7, configSplit[7].Length - 8));
                }

                if (configSplit.Length > 8)
                {
                    radioInfo.IdealSchemaName = CommonGlobals.ConvertHexToString(Strings.Mid(configSplit[8], 7, configSplit[8].Length - 8));
                }

                // Cleared first so that a missing tenth line or an unparsable date leaves null
                // rather than a value from an earlier decode.
                radioInfo.BuildDate = null;

                if (configSplit.Length > 9)
                {
                    strVersionString = CommonGlobals.ConvertHexToString(Strings.Mid(configSplit[9], 7, configSplit[9].Length - 8));

                    var date = new DateTime();

                    if(DateTime.TryParseExact(strVersionString, "yyyyMMdd", CultureInfo.InvariantCulture, DateTimeStyles.None, out date))
                    {
                        radioInfo.BuildDate = date;
                    }
                }

                // Control heads are left out, so LastDecoded keeps the last decoded device that is
                // not one.
                if (!blnIsControlHead)
                {
                    if (this._lastDecoded == null)
                    {
                        this._lastDecoded = new clsRadioInfo();
                    }
                    radioInfo.CloneTo(this._lastDecoded);
                }
            }
            catch (System.Exception)
            {
                // Exceptions end in false without a message, unlike the shape checks above.
                return false;
            }

            return true;
        }
    }
}
