using System.Collections.Generic;

namespace Garteno.FirmwareImageParser
{
	/// <summary>
	/// An Extended component is based on an SRecord but contains information about its memory devices, etc
	/// </summary>
	public interface IExtendedComponent : IComponent
	{
		/// <summary>
		/// Memory devices this component maps onto.
		/// </summary>
		IEnumerable<IMemoryDevice> MemoryDevices { get; }
		byte TargetNetworkId { get; }
	}
}
