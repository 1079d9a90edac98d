using System.Collections.Generic;

namespace Garteno.FirmwareImageParser
{
	/// <summary>
	/// This is the manifest.xml as described in SharedFirmwareLib, serializable and deserializable and able to 
	/// generate firmware components out of sections of the binary.
	/// </summary>
	public interface IFirmwareComponentManifest
	{
		/// <summary>
		/// These components are potentially in sections which belong to the manifest file
		/// </summary>
		IEnumerable<IManifestComponent> AvailableComponents { get; }

		/// <summary>
		/// Writes the manifest to the given file path.
		/// </summary>
		void Serialize(string path);
	}
}
