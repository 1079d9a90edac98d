/*
 * Declares a packet-level command that selects a device's memory and returns a bool.
 */
using Garteno.Protocols.UpgradeApplication.Products;

namespace Garteno.Protocols.UpgradeApplication.Commander.Commands
{
    public interface ISelectMemoryCommander : IPacketLevelCommander
    {
        bool SelectMemory(IDevice device);
    }
}
