using System.Collections.Generic;
using Resources = UpgradeApplicationResources.Properties.Resources;

namespace Garteno.UpgradeApplication.UserInterface.Facade
{
    /// <summary>
    /// The kind of radio a row of a multi-device configuration stands for. TMA and TMB mobiles may
    /// not be linked together; portables are not linked at all.
    /// </summary>
    public enum DeviceType
    {
        InvalidDevice,
        TMA,
        TMB,
        Portable
    }

    public static class DeviceTypes
    {
        /// <summary>
        /// The types a row may take, in the order a new row tries them.
        /// </summary>
        public static IEnumerable<DeviceType> All
        {
            get { return new[] { DeviceType.TMA, DeviceType.TMB }; }
        }

        public static bool IsTMA(DeviceType deviceType)
        {
            return deviceType == DeviceType.TMA;
        }

        public static bool IsTMB(DeviceType deviceType)
        {
            return deviceType == DeviceType.TMB;
        }

        public static bool IsPortable(DeviceType deviceType)
        {
            return deviceType == DeviceType.Portable;
        }

        /// <summary>
        /// The type of a radio from its hardware id, for example TMAB2 (a TMA mobile) or TPDB (a
        /// portable).
        /// </summary>
        public static DeviceType FromHardwareId(string hardwareId)
        {
            var id = (hardwareId ?? string.Empty).ToUpper();
            if (id.Length > 1 && id[1] == 'P')
            {
                return DeviceType.Portable;
            }
            if (id.StartsWith("TMA") || id.StartsWith("DMA"))
            {
                return DeviceType.TMA;
            }
            if (id.StartsWith("TMB") || id.StartsWith("DMB"))
            {
                return DeviceType.TMB;
            }
            return DeviceType.InvalidDevice;
        }

        internal static IDictionary<DeviceType, string> Names()
        {
            return new Dictionary<DeviceType, string>
            {
                { DeviceType.TMA, Resources.DeviceType_TMA },
                { DeviceType.TMB, Resources.DeviceType_TMB },
                { DeviceType.Portable, Resources.DeviceType_Portable },
                { DeviceType.InvalidDevice, Resources.DeviceType_InvalidDevice }
            };
        }
    }
}
