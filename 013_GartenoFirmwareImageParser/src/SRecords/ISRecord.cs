using System.Collections.Generic;

namespace Garteno.FirmwareImageParser.SRecords
{
	/// <summary>
	/// An ISRecord can be a header, data, or something else
	/// </summary>
	public interface ISRecord
	{
		SRecordType Type { get; }

		/// <summary>
		/// The total number of remaining bytes in the record (address, data, and checksum) 
		/// </summary>
		byte Count { get; }

		/// <summary>
		/// Raw bytes following the count field.
		/// </summary>
		IEnumerable<byte> Payload { get; }

		/// <summary>
		/// The LSB of the sum of the remaining bytes of the record
		/// </summary>
		byte Checksum { get; }

		/// <summary>
		/// Checks the record, such as its checksum against its content.
		/// </summary>
		bool Validate();

		void Serialize(System.IO.Stream writer);
	}
}
