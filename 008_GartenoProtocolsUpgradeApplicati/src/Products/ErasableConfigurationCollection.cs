using System.Collections.Generic;
using Garteno.Utilities;

namespace Garteno.Protocols.UpgradeApplication.Products
{
    /// <summary>
    /// This is a collection of pairs of devices and firmware components.
    /// 
    /// The configuration collection is used by the Erase method in AppFlasher (over in the
    /// upgrade program's namespace). The Erase method imposes rules on which devices and
    /// components may be erased - i.e., those that were configured on the last load and
    /// subsequent reports. See method Erase in AppFlasher...
    /// </summary>
    /// <remarks>
    /// This collection was introduced on 2013-03-22 for UPGRADE-329 (an erase failure.)
    /// </remarks>
    public class ErasableConfigurationCollection : List<Pair<IDevice, IProductFirmwareComponent>>, IErasableConfigurationCollection
    {
    }
}
