using System;

namespace Garteno.Protocols.UpgradeApplication.Products
{
    /// <summary>
    /// Describes a system configuration table identity.
    /// </summary>
    /// <remarks>
    /// UPGRADE-317: Introduced 05/11/2012
    /// </remarks>
    public class SystemConfigurationTableIdentity
    {
        /// <summary>
        /// The start address of table in main storage.
        /// </summary>
        public UInt32 StartAddress { get; private set; }

        /// <summary>
        /// The name of the module component.
        /// </summary>
        public string ModuleName { get; private set; }

        /// <summary>
        /// The device housing this table.
        /// </summary>
        public byte MemoryDeviceId { get; private set; }

        /// <summary>
        /// Creates system configuration table identity out of nested user
        /// configurable sections.
        /// </summary>
        /// <param name="memoryDevice">The device containing the identity.</param>
        /// <param name="start">The start address in the device.</param>
        /// <param name="module">The module name.</param>
        public SystemConfigurationTableIdentity(byte memoryDevice, UInt32 start, String module)
        {
            // The values are set only here, so the identity can't change after it is built.
            this.MemoryDeviceId = memoryDevice;
            this.StartAddress = start;
            this.ModuleName = module;
        }
    }
}
