using System.Collections.Generic;
using Garteno.Utilities;

namespace Garteno.Protocols.UpgradeApplication.Products
{
    /// <summary>
    /// Pairs of reported devices and the firmware components on them that are to be erased.
    /// </summary>
    public interface IErasableConfigurationCollection : IEnumerable<Pair<IDevice, IProductFirmwareComponent>>
    {
    }
}
