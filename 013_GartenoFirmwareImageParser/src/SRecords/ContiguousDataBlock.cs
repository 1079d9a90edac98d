using System.Collections;
using System.Collections.Generic;


namespace Garteno.FirmwareImageParser.SRecords
{
	/// <summary>
	/// Represents a contiguous block of DataSRecords.
	/// </summary>
	public class ContiguousDataBlock : IContiguousDataBlock
	{
		/// <summary>
		/// Creates a new ContiguousDataBlock.
		/// </summary>
		/// <param name="sRecords">The source records.</param>
		public ContiguousDataBlock(IEnumerable<IData> sRecords)
		{
			// Requires at least one record; an empty sequence throws on the index below.
			SRecords = new List<IData>(sRecords);
			StartAddress = SRecords[0].StartAddress;
			Length = 0;
			foreach (var sRecord in SRecords)
			{
				// Length counts words, not bytes, matching the word-based record addresses.
				Length += sRecord.WordCount;
			}
		}

		private List<IData> SRecords { get; set; }

		/// <summary>
		/// Start address.
		/// </summary>
		public uint StartAddress { get; private set; }

		/// <summary>
		/// WordCount
		/// </summary>
		public uint Length { get; private set; }

		/// <summary>
		/// End address.
		/// </summary>
		public uint EndAddress { get { return StartAddress + Length - 1; } }

		/// <summary>
		/// Retrieves an enumerator.
		/// </summary>
		/// <returns>An IEnumerator.</returns>
		public IEnumerator<IData> GetEnumerator()
		{
			foreach (var sRecord in SRecords)
			{
				yield return sRecord;
			}
		}

		IEnumerator IEnumerable.GetEnumerator()
		{
			return GetEnumerator();
		}
	}
}
