using System.Text.RegularExpressions;
using Garteno.Protocols.UpgradeApplication.Packets.Fields;
using Garteno.Protocols.UpgradeApplication.Products;
using Resources = UpgradeApplicationResources.Properties.Resources;

namespace Garteno.UpgradeApplication.UserInterface.Facade
{
    /// <summary>
    /// One image a configuration report found: a row of the window's grid and of the console's
    /// report. It keeps the device and component it came from, so that it can be erased.
    /// </summary>
    public class ConfigBindingSource
    {
        public ConfigBindingSource(IDevice device, IProductFirmwareComponent component)
        {
            Device = device;
            Component = component;
        }

        internal IDevice Device { get; private set; }
        internal IProductFirmwareComponent Component { get; private set; }

        /// <summary>
        /// What the image is, told by its Q code: QMA2B boot code, QMA2F FPGA, TMAB2 the hardware
        /// id, SCT the system configuration table, any other the application.
        /// </summary>
        public string ConfigType
        {
            get
            {
                var qCode = Component.QCode ?? string.Empty;
                if (Regex.IsMatch(qCode, @"^Q[A-Z]{2}\d+F"))
                {
                    return Resources.ConfigType_FPGA;
                }
                if (Regex.IsMatch(qCode, @"^Q[A-Z]{2}\d+B"))
                {
                    return Resources.ConfigType_BootCode;
                }
                if (Regex.IsMatch(qCode, @"^[TD][A-Z]{3}\d"))
                {
                    return Resources.ConfigType_HardwareId;
                }
                if (qCode.StartsWith("SCT"))
                {
                    return Resources.ConfigType_SystemConfigurationTable;
                }
                return Resources.ConfigType_Application;
            }
        }

        public string CodeAndVersion
        {
            get { return Component.Id; }
        }

        public string Status
        {
            get
            {
                switch (Component.CodeDefinitionStatus)
                {
                    case CodeStatus.IsOk:
                        return Resources.Status_IsOk;
                    case CodeStatus.HasNoSegments:
                        return Resources.Status_HasNoSegments;
                    case CodeStatus.IsInvalid:
                        return Resources.Status_IsInvalid;
                    case CodeStatus.WasNotFound:
                        return Resources.Status_WasNotFound;
                    default:
                        return Resources.Status_WasNotValidated;
                }
            }
        }

        public string TargetHardware
        {
            get { return LookupTargetHardware(Device.HardwareId, string.Empty); }
        }

        public int NetworkId
        {
            get { return Device.NetworkId; }
        }

        public OperationMode OperationMode
        {
            get { return Component.OperationMode; }
        }

        public string OperationModeDescription
        {
            get
            {
                switch (OperationMode)
                {
                    case OperationMode.Active:
                        return Resources.OperationMode_Active;
                    case OperationMode.Inactive:
                        return Resources.OperationMode_Inactive;
                    case OperationMode.Backup:
                        return Resources.OperationMode_Backup;
                    case OperationMode.Rejected:
                        return Resources.OperationMode_Rejected;
                    case OperationMode.Unknown:
                        return Resources.OperationMode_Unknown;
                    default:
                        return string.Empty;
                }
            }
        }

        /// <summary>
        /// The hardware a device is, from its hardware id component: TMAB2_1.0 gives TMAB2. A device
        /// that reported none gives the default.
        /// </summary>
        public static string LookupTargetHardware(string hardwareId, string defaultValue)
        {
            if (string.IsNullOrEmpty(hardwareId))
            {
                return defaultValue;
            }
            var separator = hardwareId.IndexOf('_');
            return separator > 0 ? hardwareId.Substring(0, separator) : hardwareId;
        }
    }
}
