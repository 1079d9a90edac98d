using System.IO;

namespace Garteno.FirmwareImageParser
{
	public interface IMemoryDevice
	{
		/// <summary>
		/// The type of hardware from the originating component
		/// </summary>
		string HardwareType { get; }

		/// <summary>
		/// If the manifest had an ID this will be the ID number from it, otherwise it is the order of manifest. The order is always written to data.xml
		/// </summary>
		int Id { get; }

		/// <summary>
		/// Binary form, in contrast with the text form written by SerializeUnicode.
		/// </summary>
		void Serialize(Stream writer);

		void SerializeUnicode(StreamWriter writer);
	}
}
