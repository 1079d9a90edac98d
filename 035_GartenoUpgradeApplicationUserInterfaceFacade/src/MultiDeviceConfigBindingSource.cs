using System.Collections.Generic;

namespace Garteno.UpgradeApplication.UserInterface.Facade
{
    /// <summary>
    /// One radio of a multi-device (linked) configuration: a row of the device configuration window,
    /// of its files and of the system configuration table written to each radio.
    /// </summary>
    public class MultiDeviceConfigBindingSource
    {
        /// <summary>
        /// The types a row may be given, with the names the window shows for them.
        /// </summary>
        public static readonly IDictionary<DeviceType, string> DeviceTypesDictionary = DeviceTypes.Names();

        public MultiDeviceConfigBindingSource()
        {
            Name = string.Empty;
        }

        public DeviceType DeviceType { get; set; }
        public string Name { get; set; }
        public int NetworkId { get; set; }
        public int Priority { get; set; }

        /// <summary>
        /// Set once this row's table has been written to its radio.
        /// </summary>
        public bool WrittenToDevice { get; set; }
    }
}
