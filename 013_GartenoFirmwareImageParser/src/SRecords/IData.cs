using System.Collections.Generic;

namespace Garteno.FirmwareImageParser.SRecords
{
	/// <summary>
	/// The data record takes the form S313AAAAAAAA(DD)CC
	/// </summary>
	public interface IData : ISRecord
	{
		uint StartAddress { get; }
		uint DataLength { get; }
		/// <summary>
		/// Number of data words held in this record.
		/// </summary>
		uint WordCount { get; }
		/// <summary>
		/// Number of bytes used for the address field, which differs by record type.
		/// </summary>
		int StartAddressByteCount { get; }
		uint EndAddress { get; }

		IEnumerable<byte> DataPayload { get; }
	}
}
