using System.Collections.Generic;

namespace Garteno.FirmwareImageParser.SRecords
{
	/// <summary>
	/// A Data block is a series of consecutive data records
	/// </summary>
	public interface IContiguousDataBlock : IEnumerable<IData>
	{
		/// <summary>
		/// Addresses cover the whole run of consecutive data records.
		/// </summary>
		uint StartAddress { get; }

		uint Length { get; }

		uint EndAddress { get; }
	}
}
