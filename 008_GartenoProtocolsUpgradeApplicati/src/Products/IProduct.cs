/*
 * Declares a product as a set of devices, where AddDevice creates a device from its two ids.
 */
using System.Collections.Generic;

namespace Garteno.Protocols.UpgradeApplication.Products
{
    public interface IProduct
    {
        IEnumerable<IDevice> Devices { get; }

        IDevice AddDevice(byte deviceId, byte networkId);
    }
}
