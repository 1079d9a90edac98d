/*
 * Manifest-described component that knows its path and writes itself as text.
 */
using System.IO;

namespace Garteno.FirmwareImageParser
{
	public interface IManifestComponent : IExtendedComponent
	{
		string Path { get; }

		void Serialize(StreamWriter stream);
	}
}
