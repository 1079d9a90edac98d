namespace Garteno.FirmwareImageParser.SRecords
{
	/// <summary>
	/// S-Record Data Record as described in the Motorola S-record format.
	/// </summary>
	public class S1Record : Data
	{
		/// <summary>
		/// Creates a new Data Record.
		/// </summary>
		/// <param name="count">The byte count.</param>
		/// <param name="payload">The payload.</param>
		/// <param name="checkSum">The checksum.</param>
		public S1Record(byte count, LazyArray payload, byte checkSum, byte dataWidth)
			: base(count, payload, checkSum, 2, SRecordType.S1, dataWidth)
		{
		}
	}
}
