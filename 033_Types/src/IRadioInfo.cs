/*
 * Describes what an interrogation found out about the connected radio, and
 * ITransMessage.GetLastDecodedConfigData returns it. Almost every member is read-only. Only
 * ProgTier, CalTier and ReadWriteProtectionEnabled can be set. RectifyConfigData takes the
 * caller's choice between the programming and calibration tier, and TierName reflects that choice.
 */
using System;

namespace Types
{
    /// <summary>
    /// What an interrogation learned about the connected radio: its identity, versions, band,
    /// hardware and protocol capabilities.
    /// </summary>
    public interface IRadioInfo
    {
        string ProgTier { get; set; }

        string CalTier { get; set; }

        bool InterrogationSuccessful { get; }

        bool ReadWriteProtectionEnabled { get; set; }

        string SoftwareCode { get; }

        string SoftwareVersion { get; }

        string IdealSchemaName { get; }

        string ActualSchemaName { get; }

        string CombinedSchemaName { get; }

        /// <summary>
        /// The programming or calibration tier, as chosen by RectifyConfigData.
        /// </summary>
        string TierName { get; }

        bool IsMobileTier();

        string RadioModel { get; }

        /// <summary>
        /// Pass true to pick the programming tier and false to pick the calibration tier. TierName
        /// is only meaningful after this call.
        /// </summary>
        void RectifyConfigData(bool isProgTier);

        string DatabaseVersion { get; }

        string CombinedDatabaseVersion { get; }

        string CalibrationDatabaseVersion { get; }

        string CombinedCalibrationDatabaseVersion { get; }

        string HardwareIdString { get; }

        string HardwareRevision { get; }

        string HardwareRevisionFull { get; }

        string ActualDatabaseVersion { get; }

        string ActualCalibrationDatabaseVersion { get; }

        string ControlHead { get; }

        int RPIVersion { get; }

        byte RPICapsMask { get; }

        int SerialNumber { get; }

        string PartitionSize { get; }

        string BandDescription { get; }

        int BandValue { get; }

        int DeviceId { get; }

        string ProductCode { get; }

        string ProductCodeFull { get; }

        bool SupportsWriteSelectedCommand { get; }

        bool SupportsIndividualWriteCommands { get; }

        int MaxPacketSize { get; }

        bool SupportsBinaryRpi { get; }

        /// <summary>
        /// The caller supplies a test that says, for each baud rate, whether its side supports that
        /// rate. The returned maximum therefore depends on that test as well as on the radio.
        /// </summary>
        int GetMaxBaudRate(Func<int, bool> isBaudRateSupported);

        bool SupportsExtendedErrorCodes { get; }

        string RadioOption { get; }

        string SingleProgrammingVersion { get; }

        string SingleCalibrationVersion { get; }

        string SingleSchemaName { get; }

        /// <summary>
        /// Nullable, so callers must handle a radio for which no build date was decoded.
        /// </summary>
        DateTime? BuildDate { get; }
    }
}
