using System.Collections.Generic;

namespace Garteno.FirmwareImageParser.SRecords
{
	/// <summary>
	/// Represents a contiguous block of data.
	/// </summary>
	public interface IContiguousDataBlock : IEnumerable<IData>
	{
		/// <summary>
		/// Start address.
		/// </summary>
		uint StartAddress { get; }

		/// <summary>
		/// End address.
		/// </summary>
		uint EndAddress { get; }

		/// <summary>
		/// Length of contiguous block in length of S Records.
		/// </summary>
		uint Length { get; }
	}
}
