/*
 * Holds a product's devices, allowing at most one device for each pair of device ID and network
 * ID.
 */
using System.Collections.Generic;
using System.Linq;
using Garteno.Utilities;

namespace Garteno.Protocols.UpgradeApplication.Products
{
    public class Product : IProduct
    {
        private List<IDevice> DevicesList { get; set; }

        public IEnumerable<IDevice> Devices
        { 
            get 
            {
                return DevicesList;
            }
        }

        public IDevice AddDevice(byte deviceId, byte networkId)
        {
            IDevice device = new Device(deviceId, networkId);
            // A new Device is built on every call but stored only when the pair is absent.
            if (DevicesList.Any<IDevice>(d => d.Id == deviceId && d.NetworkId == networkId) == false)
            {
                DevicesList.Add(device);
            }

            // Repeat calls therefore return the first stored instance, not the new one.
            return DevicesList.First<IDevice>(d => d.Id == deviceId && d.NetworkId == networkId);
        }

        public Product()
        {
            DevicesList = new List<IDevice>();
        }
    }
}
