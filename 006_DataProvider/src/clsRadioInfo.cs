/*
 * Holds the identity and capabilities of one interrogated radio, filled mostly through internal
 * setters by the configuration decoder and read through IRadioInfo. The programming and
 * calibration tiers select the model name in RadioModel and gate MaxPacketSize and GetMaxBaudRate,
 * while bits of RPICapsMask switch the individual capability flags. TierName only works after
 * RectifyConfigData has chosen which tier to report, and setting either database version clears
 * that choice again. CloneTo copies the stored values onto another instance, whose derived
 * properties then follow from them.
 */
using System;
using System.Linq;
using Microsoft.VisualBasic;
using XpaCore;
using Garteno.DataSchema;
using Types;

namespace DataProvider
{
    [Serializable]
    public class clsRadioInfo : IRadioInfo
    {
        /// <summary>
        /// Selects which tier TierName returns; it means nothing until _isTierTypeSet is true.
        /// </summary>
        private bool _isProgTier;
        private bool _isTierTypeSet;
        private string _databaseVersion = String.Empty;
        private string _calibrationDbVersion = String.Empty;
        private string _progTier = String.Empty;
        private string _calTier = String.Empty;

        public clsRadioInfo()
        {
            // Strings start empty rather than null so that the Combined, Single and truncating
            // properties can be read before any decode; HardwareRevisionFull starts as "0".
            SoftwareCode = String.Empty;
            SoftwareVersion = String.Empty;
            IdealSchemaName = String.Empty;
            ActualSchemaName = String.Empty;
            HardwareRevisionFull = "0"; //default
            HardwareIdString = String.Empty;
            ProductCodeFull = String.Empty;
            ActualDatabaseVersion = String.Empty;
            ActualCalibrationDatabaseVersion = String.Empty;
            ControlHead = String.Empty;
            PartitionSize = String.Empty;
            BandDescription = String.Empty;
            RadioOption = String.Empty;
        }

        public String ProgTier { get { return _progTier; } set { _progTier = value; } }

        public String CalTier { get { return _calTier; } set { _calTier = value; } }

        /// <summary>
        /// Gets or sets a value indicating whether the most recent radio interrogation was successful.
        /// </summary>
        public Boolean InterrogationSuccessful { get; internal set; }

        public bool ReadWriteProtectionEnabled { get; set; }

        public String SoftwareCode { get; internal set; }

        public String SoftwareVersion { get; internal set; }

        public String IdealSchemaName { get; internal set; }

        public String ActualSchemaName { get; internal set; }

        public String CombinedSchemaName
        {
            get
            {
                // The ideal name stands alone when both names match; otherwise the actual name is
                // appended in brackets after a space, so ideal "A" and actual "B" give "A (B)".
                return IdealSchemaName + (ActualSchemaName != IdealSchemaName ? " (" + ActualSchemaName + ")" : string.Empty);
            }
        }

        public String TierName
        {
            get
            {
                // Throws InvalidOperationException on a new instance until RectifyConfigData has
                // run, and again after DatabaseVersion or CalibrationDatabaseVersion is set.
                if (!_isTierTypeSet)
                {
                    throw new InvalidOperationException(TerminalSupportSoftwareResources.NotTranslated.Exception_DoNotKnowWhetherProgOrCalTier);
                }
                return _isProgTier ? _progTier : _calTier;
            }
        }

        public bool IsMobileTier()
        {
            // Goes through TierName, so it has the same precondition.
            return CommonGlobals.IsMobileTier(TierName);
        }

        public String RadioModel
        {
            get
            {
				// Looks up the programming tier first, then the calibration tier; any pair not
				// listed falls through to "Unsupported", while "TP9480" and "TM9480" match on the
				// programming tier alone. For example, TM9000 with "TMA HP" gives "TM9100 High
				// Power", but TM9000 with "TMB" gives "Unsupported".
				String model = "Unsupported";

				if (_progTier == "TB7100 Rx")
				{
					if (_calTier == "TMA (Unsupported)")
					{
						return "TB7100 Standard Receiver";
					}
					else if (_calTier == "TMA TB (Unsupported)")
					{
						return "TB7100 Trigger Base Receiver";
					}
				}
				else if (_progTier == "TB7100 Tx")
				{
					if (_calTier == "TMA (Unsupported)" || _calTier == "TMA TB (Unsupported)")
					{
						return "TB7100 Transmitter";
					}
					else if (_calTier == "TMA HP (Unsupported)")
					{
						return "TB7100 High Power Transmitter";
					}
				}
				else if (_progTier == "TM8100")
				{
					if (_calTier == "TMA (Unsupported)")
					{
						return "TM8100 Standard";
					}
					else if (_calTier == "TMA TB (Unsupported)")
					{
						return "TM8100 Trigger Base";
					}
					else if (_calTier == "TMA HP (Unsupported)")
					{
						return "TM8100 High Power";
					}
					else if (_calTier == "TMA HP TB (Unsupported)")
					{
						return "TM8100 High Power Trigger Base";
					}
                }
                else if (_progTier == "TM8200")
                {
                    if (_calTier == "TMA (Unsupported)")
                    {
                        return "TM8200 Standard";
                    }
                    else if (_calTier == "TMA TB (Unsupported)")
                    {
                        return "TM8200 Trigger Base";
                    }
                    else if (_calTier == "TMA HP (Unsupported)")
                    {
                        return "TM8200 High Power";
                    }
                    else if (_calTier == "TMA HP TB (Unsupported)")
                    {
                        return "TM8200 HP Trigger Base";
                    }
                }
				else if (_progTier == "TM9000")
				{
					if (_calTier == "TMA STD")
					{
						return "TM9100";
					}
					else if (_calTier == "TMA TB")
					{
						return "TM9100 Trigger Base";
					}
					else if (_calTier == "TMA HP")
					{
						return "TM9100 High Power";
					}
					else if (_calTier == "TMA HP TB")
					{
						return "TM9100 High Power Trigger Base";
					}
				}
				else if (_progTier == "TP9000")
				{
					if (_calTier == "TPA")
					{
						return "TP9100";
					}
				}
				else if (_progTier == "TM9400")
				{
					if (_calTier == "TMB")
					{
						return "TM9400";
					}
					else if (_calTier == "TMB TB")
					{
						return "TM9400 Trigger Base";
					}
					else if (_calTier == "TMB HP")
					{
						return "TM9400 High Power";
					}
					else if (_calTier == "TMB HP TB")
					{
						return "TM9400 High Power Trigger Base";
					}
				}
				else if (_progTier == "TP9400")
				{
					if (_calTier == "TPD")
					{
						return "TP9400";
					}
					else if (_calTier == "TPD IS 01")
					{
						return "TP9400 IS 01";
					}
					else if (_calTier == "TPD IS 02")
					{
						return "TP9400 IS 02";
					}
				}
				else if (_progTier == "TM9300")
				{
					if (_calTier == "TMB")
					{
						return "TM9300 Standard";
					}
					else if (_calTier == "TMB HP")
					{
						return "TM9300 High Power";
					}
					else if (_calTier == "TMB TB")
					{
						return "TM9300 Trigger Base";
					}
				}
				else if (_progTier == "TP9300")
				{
					if (_calTier == "TPD")
					{
						return "TP9300";
					}
					else if (_calTier == "TPD IS 01")
					{
						return "TP9300 IS 01";
					}
					else if (_calTier == "TPD IS 02")
					{
						return "TP9300 IS 02";
					}
				}
				else if (_progTier == "TP9480")
				{
					return "TP9480";
				}
				else if (_progTier == "TM9480")
				{
					return "TM9480";
				}

				return model;
            }
        }

        /// <summary>
        /// Marks the tier type as known so TierName stops throwing: true reports ProgTier and false
        /// reports CalTier. Call it after any database version is set, since those setters clear
        /// the flag.
        /// </summary>
        public void RectifyConfigData(bool isProgTier)
        {
            _isTierTypeSet = true;
            _isProgTier = isProgTier;
        }

        public String DatabaseVersion
        {
            get { return _databaseVersion; }
            internal set
            {
                _databaseVersion = value;
                // Since the decoder sets this on every decode, RectifyConfigData has to follow
                // each decode.
                _isTierTypeSet = false;
            }
        }

        public String CombinedDatabaseVersion
        {
            get
            {
                // Unlike CombinedSchemaName there is no space before the bracket: "0102" with an
                // actual version of "0103" gives "0102(0103)".
                return DatabaseVersion + (ActualDatabaseVersion == DatabaseVersion ? "" : "(" + ActualDatabaseVersion + ")");
            }
        }

        public String CalibrationDatabaseVersion
        {
            get { return _calibrationDbVersion; }
            internal set
            {
                _calibrationDbVersion = value;
                _isTierTypeSet = false;
            }
        }

        public String CombinedCalibrationDatabaseVersion
        {
            get
            {
                return CalibrationDatabaseVersion + (ActualCalibrationDatabaseVersion == CalibrationDatabaseVersion ? "" : "(" + ActualCalibrationDatabaseVersion + ")");
            }
        }

        public String HardwareIdString { get; internal set; }

        public String HardwareRevision
        {
            get
            {
                // Keeps at most the first four characters, so "0801, band 12" gives "0801";
                // shorter values such as the default "0" come back whole.
                return HardwareRevisionFull.Length <= 4 ? HardwareRevisionFull : HardwareRevisionFull.Substring(0, 4);
            }
        }

        public String HardwareRevisionFull { get; internal set; }

        public String ActualDatabaseVersion { get; internal set; }

        public String ActualCalibrationDatabaseVersion { get; internal set; }

        public String ControlHead { get; internal set; }

        public Int32 RPIVersion { get; internal set; }

        public Byte RPICapsMask { get; internal set; }

        public int SerialNumber { get; internal set; }

        public String PartitionSize { get; internal set; }

        public String BandDescription { get; internal set; }

        public int BandValue
        {
            get
            {
                pcapps_radiobands_t bandEnum;
                var bandEnumName = "PCAPPS_" + BandDescription;

                // The band text is appended to "PCAPPS_" to form an enum member name, and that
                // generic Enum.TryParse call matches the name case-sensitively.
                if(Enum.TryParse<pcapps_radiobands_t>(bandEnumName, out bandEnum))
                {
                    return (int)bandEnum;
                }

                // Any band text that names no member throws instead of returning a sentinel value.
                throw new NotSupportedException("Enum value does not exist");
            }
        }

        public Int32 DeviceId { get; internal set; }

        public string ProductCode
        {
            get
            {
                // Keeps at most the first six characters of ProductCodeFull.
                return ProductCodeFull.Length <= 6 ? ProductCodeFull : ProductCodeFull.Substring(0, 6);
            }
        }

        public string ProductCodeFull { get; internal set; }

        public bool SupportsWriteSelectedCommand
        {
            get
            {
                // Capability bits in RPICapsMask: 0x01 here, 0x02 for individual writes, 0x04 for
                // binary RPI, 0x40 for extended error codes, and 0x08, 0x10, 0x20 and 0x80 for the
                // baud rates read in GetMaxBaudRate.
                return ((RPICapsMask & 0x01) == 0x01);
            }
        }

        public bool SupportsIndividualWriteCommands
        {
            get
            {
                return ((RPICapsMask & 0x02) == 0x02);
            }
        }

        public int MaxPacketSize
        {
            get
            {
                var ret = 32;

                // 255 needs all three conditions: both tiers supported, RPIVersion of at least
                // 102, and mask bit 0x04. Otherwise the result is 32, so the decoder's fallback
                // RPIVersion of 100 always yields 32.
                if (_calTier != "Unsupported" && _progTier != "Unsupported" && RPIVersion >= 102 && (RPICapsMask & 0x04) == 0x04)
                {
                    ret = 255;
                }
       
                return ret;
            }
        }

        public bool SupportsBinaryRpi
        {
            get
            {
                return ((RPICapsMask & 0x04) == 0x04);
            }
        }

        /// <summary>
        /// Checks bits from fastest to slowest and returns the first match. The callback is only
        /// called when bit 0x80 is set, and a false answer lets the search continue, so mask 0xA0
        /// with a refusing callback gives 115200. An unsupported tier or no baud bits gives 19200.
        /// </summary>
        public int GetMaxBaudRate(Func<int, bool> isBaudRateSupported)
        {
            if (_calTier != "Unsupported" && _progTier != "Unsupported")
            {
                if ((RPICapsMask & 0x80) == 0x80 && isBaudRateSupported(460800))
                {
                    return 460800; //RPC Version  >=1.30 Unit supports 460.8K and also a function exists to confirm that the platform supports it.
                }
                else if ((RPICapsMask & 0x20) == 0x20)
                {
                    return 115200; //RPC Version  >=1.30 Unit supports 115.2K
                }
                else if ((RPICapsMask & 0x10) == 0x10)
                {
                    return 38400;  //RPC Version >= 1.10 Unit supports 38.4K
                }
                else if ((RPICapsMask & 0x08) == 0x08)
                {
                    return 28800;  //RPC Version >= 1.10 Unit supports 28.8K
                }
            }
            return 19200;
        }

        public bool SupportsExtendedErrorCodes
        {
            get
            {
                return ((RPICapsMask & 0x40) == 0x40);
            }
        }

        public string RadioOption { get; internal set; }

        public string SingleProgrammingVersion
        {
            get
            {
                return SingleVersionFromMultiple(DatabaseVersion);
            }
        }

        public string SingleCalibrationVersion
        {
            get
            {
                return SingleVersionFromMultiple(CalibrationDatabaseVersion);
            }
        }

        /// <summary>
        /// Reduces a list of versions to its first entry: splits on '|', takes the first part, then
        /// cuts it at the first ',' and then at the first '('. For example, "0102,0103|0200" gives
        /// "0102". A value with neither '|' nor ',' is returned unchanged, even if it holds a '('.
        /// </summary>
        private string SingleVersionFromMultiple(string dbVersion)
        {
            string strVersion = String.Empty;
            string[] strVersions = null;
            int intMarker = 0;

            if (Strings.InStr(1, dbVersion, "|", CompareMethod.Binary) != 0
             || Strings.InStr(1, dbVersion, ",", CompareMethod.Binary) != 0)
            {
                strVersions = dbVersion.Split('|');
                strVersion = strVersions[0];

                intMarker = Strings.InStr(strVersion, ",", CompareMethod.Binary);
                if (intMarker != 0)
                {
                    strVersion = Strings.Left(strVersion, intMarker - 1);
                }

                intMarker = Strings.InStr(strVersion, "(", CompareMethod.Binary);
                if (intMarker != 0)
                {
                    strVersion = Strings.Left(strVersion, intMarker - 1);
                }

                return strVersion;
            }
            return dbVersion;
        }

        public string SingleSchemaName
        {
            get
            {
                // Takes the first '|' part and, only when it contains '(', cuts before the bracket
                // and trims, so "Name (x)|Other" gives "Name"; without a bracket no trimming
                // happens.
                var strSchemaName = IdealSchemaName.Split('|').First();
                if (strSchemaName.Contains("("))
                {
                    strSchemaName = strSchemaName.Substring(0, strSchemaName.IndexOf("(")).Trim();
                }

                return strSchemaName;
            }
        }

        public DateTime? BuildDate { get; internal set; }

        /// <summary>
        /// Copies the stored values listed below onto other. _isProgTier is not copied, and setting
        /// the two database versions on other clears its tier-type flag, so other needs
        /// RectifyConfigData before its TierName is read.
        /// </summary>
        public void CloneTo(clsRadioInfo other)
        {
            other.ActualCalibrationDatabaseVersion = ActualCalibrationDatabaseVersion;
            other.ActualDatabaseVersion = ActualDatabaseVersion;
            other.ActualSchemaName = ActualSchemaName;
            other.BandDescription = BandDescription;
            other.BuildDate = BuildDate;
            other.CalibrationDatabaseVersion = CalibrationDatabaseVersion;
            other.CalTier = CalTier;
            other.ControlHead = ControlHead;
            other.DatabaseVersion = DatabaseVersion;
            other.DeviceId = DeviceId;
            other.HardwareIdString = HardwareIdString;
            other.HardwareRevisionFull = HardwareRevisionFull;
            other.IdealSchemaName = IdealSchemaName;
            other.InterrogationSuccessful = InterrogationSuccessful;
            other.PartitionSize = PartitionSize;
            other.ProductCodeFull = ProductCodeFull;
            other.ProgTier = ProgTier;
            other.RadioOption = RadioOption;
            other.ReadWriteProtectionEnabled = ReadWriteProtectionEnabled;
            other.RPICapsMask = RPICapsMask;
            other.RPIVersion = RPIVersion;
            other.SerialNumber = SerialNumber;
            other.SoftwareCode = SoftwareCode;
            other.SoftwareVersion = SoftwareVersion;
        }
    }
}
