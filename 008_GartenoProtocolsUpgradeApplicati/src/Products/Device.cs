using System;
using System.Collections.Generic;
using System.Linq;
using System.Text.RegularExpressions;
using Garteno.Protocols.UpgradeApplication.Packets.Fields;
using Garteno.Utilities;

namespace Garteno.Protocols.UpgradeApplication.Products
{
    /// <summary>
    /// Contains details about a device.
    /// </summary>
    public class Device : IDevice, IEquatable<IDevice>
    {
        public byte Id { get; protected set; }

        public byte NetworkId { get; protected set; }

        public string HardwareId { get; set; }

        public bool ReadWriteProtectionSupported { get; internal set; }

        public IEnumerable<byte> FlashId { get; set; }

        // Used as the mfg_id value
        public string FlashIdString 
        { 
            get
            {
                // An empty FlashId gives an empty string, which the constructor sets by default.
                // This property throws if FlashId is set to null.
                return new HexFormat().Format(FlashId.ToArray()).ToUpper();
            } 
        }

        public bool IsFpga2C5
        {
            get
            {
                // Address 1 in the radio is the GARTENO 2C5 FPGA - we know
                // the 2C5 supports the TB9300. This check may not be in the
                // future.
                return (Id      == 0x01 && 
                        NetworkId == 0x01 && 
                        FlashId.Count() > 0 &&
                        IsTM8100Hardware);
            }
        }

        private bool IsTM8100Hardware
        {
            get
            {
                // This is an unanchored match, so the pattern can occur anywhere in the string. A
                // HardwareId of null makes Regex.IsMatch throw.
                return Regex.IsMatch(HardwareId, "[TD]MA[BD]1");
            }
        }

        public bool HasComponentId(string id)
        {
            bool hasComponent = false;

            foreach (IProductFirmwareComponent component in Configuration)
            {
                // This is a substring match, not equality, so a short id matches any component
                // whose Id contains it.
                if (component.Id.Contains(id))
                {
                    hasComponent = true;
                    break;
                }
            }

            return hasComponent;
        }

        private List<IProductFirmwareComponent> ConfigurationList { get; set; }

        public IEnumerable<IFlashBlock> FlashBlocks { get; set; }

        public IList<IProductFirmwareComponent> Configuration
        {
            get 
            { 
                return ConfigurationList; 
            }
        }

        /// <summary>
        /// Adds high-level information about a product.
        /// </summary>
        /// <param name="firmwareId">The firmware ID.</param>
        /// <param name="codeDefinitionTableAddress">The address of the code definition table.</param>
        /// <param name="codeStatusReport">Whether the component has a segment or segments.</param>
        /// <param name="algorithmId">The algorithm between the IA -> IC.</param>
        /// <param name="groupId">The group identifier.</param>
        /// <param name="operationMode">The operation mode, whether image or file.</param>
        /// <returns>The product firmware component that was added.</returns>
        public IProductFirmwareComponent AddFirmwareComponent(
            string firmwareId, uint codeDefinitionTableAddress, 
            CodeStatus codeStatusReport, byte algorithmId, uint groupId, 
            OperationMode operationMode)
        {
            ProductFirmwareComponent c = new ProductFirmwareComponent(firmwareId,
                                                                      codeDefinitionTableAddress,
                                                                      codeStatusReport,
                                                                      algorithmId,
                                                                      groupId,
                                                                      operationMode);


            // Duplicates are found through ProductFirmwareComponent's Equals, which compares the
            // reported values.
            if (ConfigurationList.Contains(c) == false)
            {
                // This may not be right - we need to have the 2053 check its components
                // for id / version, but, can we really check this? Is the hardware ID
                // kept by the 2049?
                if (c.Id.ToUpper().StartsWith("T") && 
                    c.CodeDefinitionStatus != CodeStatus.HasNoSegments)
                {
                    HardwareId = c.Id;
                }

                
                ConfigurationList.Add(c);

                return c;
            }
            else
            {
                // Returns the instance already stored, so callers keep working with the one held
                // in the list.
                return ConfigurationList[ConfigurationList.IndexOf(c)];
            }
        }

        public bool HasHardwareIdConfiguration
        {
            get
            {
                // Unlike the HardwareId assignment, this ignores the segment status.
                return Configuration.Any(c => c.Id.ToUpper().StartsWith("T"));
            }
        }

        public Device(byte deviceId, byte networkId)
        {
            Id = deviceId;
            NetworkId = networkId;
            HardwareId = String.Empty;
            ConfigurationList = new List<IProductFirmwareComponent>();
            FlashBlocks = new List<IFlashBlock>();
            ReadWriteProtectionSupported = true;
            FlashId = new byte[0];
        }

        /// <summary>
        /// Indicates whether the current object is equal to another object of the same type.
        /// </summary>
        /// <param name="other">An object to compare with this object.</param>
        /// <returns>true if the current object is equal to the <paramref name="other"/> parameter; otherwise, false.</returns>
        public override bool Equals(object other)
        {
            IDevice d = other as IDevice;
            if (d == null) return false;
            return Equals(d);
        }

        /// <summary>
        /// Indicates whether the current object is equal to another object of the same type.
        /// </summary>
        /// <param name="other">An object to compare with this object.</param>
        /// <returns>true if the current object is equal to the <paramref name="other"/> parameter; otherwise, false.</returns>
        public bool Equals(IDevice other)
        {
            // Configuration is compared by order, so the same components in a different order are
            // unequal. The caller must not pass null.
            if (other.Id == this.Id &&
                other.Configuration.SequenceEqual(this.Configuration) &&
                ((other.FlashBlocks != null &&
                    other.FlashBlocks.SequenceEqual(this.FlashBlocks)) || (other.FlashBlocks == null && this.FlashBlocks == null)) &&
                ((other.FlashId != null &&
                    other.FlashId.SequenceEqual(this.FlashId)) || (other.FlashId == null && this.FlashId == null)) &&
                other.FlashIdString == this.FlashIdString &&
                other.HardwareId == this.HardwareId &&
                other.HasHardwareIdConfiguration == this.HasHardwareIdConfiguration &&
                other.IsFpga2C5 == this.IsFpga2C5 &&
                other.NetworkId == this.NetworkId &&
                other.ReadWriteProtectionSupported == this.ReadWriteProtectionSupported)
                return true;

            // Equal devices share Id and NetworkId, so the hash below stays consistent with
            // Equals.
            return false;
        }

        /// <summary>
        /// Serves as a hash function for a particular type.
        /// </summary>
        /// <returns>
        /// A hash code for the current  <see cref="T:System.Object"/>.
        /// </returns>
        public override int GetHashCode()
        {
            // NetworkId and DeviceId are a byte, so a byte fits into a short, so we can stuff
            // the two together into an Int32 as below.
            return (this.Id << 16 | this.NetworkId);
        }

        /// <summary>
        /// Gets whether the device should have the select command issued.
        /// 
        /// There are some conditions that need to be met before the select command is
        /// issued - there are devices (TM8100 and some others) that don't support the
        /// command, and (some) radios don't enter the bootloader with the command.
        /// 
        /// UPGRADE-333: backplane wasn't selected. Skip the SELECT when device 0x00 is available,
        /// because it's the backplane.
        /// </summary>
        public bool SkipSelectCommand
        {
            get
            {
                // The select is skipped only for device 0 on network 0 with TM8100-style hardware.
                return this.Id == 0x00 && this.NetworkId == 0x00 && this.IsTM8100Hardware;
            }
        }

        public SystemConfigurationTableIdentity SystemConfigurationTableIdentity { get; internal set; }
    }
}
