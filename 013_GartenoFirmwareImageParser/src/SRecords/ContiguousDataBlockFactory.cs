/*
 * Sorts data records by StartAddress and groups them into blocks in which each record begins
 * exactly one word after the previous record's EndAddress. Any gap or overlap starts a new block.
 */
using System.Collections.Generic;
using System.Linq;

namespace Garteno.FirmwareImageParser.SRecords
{
	public class ContiguousDataBlockFactory : IContiguousDataBlockFactory
	{
		/// <param name="sRecords">Should contain only either 16 or 24/32 bit datarecords, not mixed</param>
		public IEnumerable<IContiguousDataBlock> Build(IEnumerable<IData> sRecords, int dataWidth)
		{
			var result = new List<IContiguousDataBlock>();
			var sorted = sRecords.OrderBy(data => data.StartAddress).ToArray();
			IList<IData> contiguousList = new List<IData>();
			contiguousList.Add(sorted[0]);
			for (int i = 0; i < sorted.Length - 1; i++)
			{
				// A record ending at 0x10F followed by one starting at 0x110 joins the block,
				// while one starting at 0x112 closes it.
				if ((sorted[i].EndAddress + 1) == sorted[i + 1].StartAddress)
				{
					contiguousList.Add(sorted[i + 1]);
				}
				else
				{
					result.Add(new ContiguousDataBlock(contiguousList));
					contiguousList = new List<IData>();
					contiguousList.Add(sorted[i + 1]);
				}
			}

			result.Add(new ContiguousDataBlock(contiguousList));

			return result;
		}
	}
}
