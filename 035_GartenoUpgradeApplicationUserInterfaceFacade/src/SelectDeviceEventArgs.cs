using System;
using System.Collections.Generic;

namespace Garteno.UpgradeApplication.UserInterface.Facade
{
    /// <summary>
    /// Asks which row of the configuration the connected radio is to become, before its table is
    /// written. The handler sets NetworkId to that row's network id, or Cancel.
    /// </summary>
    public class SelectDeviceEventArgs : EventArgs
    {
        public SelectDeviceEventArgs(IEnumerable<MultiDeviceConfigBindingSource> existingDevices,
                                     IEnumerable<MultiDeviceConfigBindingSource> configurationDevices)
        {
            ExistingDevices = existingDevices;
            ConfigurationDevices = configurationDevices;
        }

        /// <summary>The radios the last report found.</summary>
        public IEnumerable<MultiDeviceConfigBindingSource> ExistingDevices { get; private set; }

        /// <summary>The rows of the configuration.</summary>
        public IEnumerable<MultiDeviceConfigBindingSource> ConfigurationDevices { get; private set; }

        public bool Cancel { get; set; }
        public int NetworkId { get; set; }
    }
}
