using System.Collections.Generic;

namespace Garteno.FirmwareImageParser.SRecords
{
	/// <summary>
	/// S-Record Data Count record as described in the Motorola S-record format. The number described is the number of S1, S2 and
	/// S3 records describe in the Datagram. This means the sum of all data counts of each type. 
	/// </summary>
	public class S5Record : SRecord, IDataCounter
	{
		/// <summary>
		/// Creates a new S-Data-Count Record.
		/// </summary>
		/// <param name="count">The byte count.</param>
		/// <param name="payload">The payload.</param>
		/// <param name="checksum">The checksum.</param>
		public S5Record(byte count, LazyArray payload, byte checksum)
			: base(count, payload, checksum, SRecordType.S5)
		{
			// DataCount is set only for a two-byte payload and stays null otherwise.
			if (PayloadList.Length == 2)
			{
				DataCount = Payload;
			}
		}

		/// <summary>
		/// The data count.
		/// </summary>
		public IEnumerable<byte> DataCount { get; private set; }
	}
}
