namespace Garteno.FirmwareImageParser.SRecords
{
	/// <summary>
	/// S-record "Header" record as described in the Motorola S-record format.
	/// </summary>
	public class S0Record : SRecord, IInitializer
	{
		/// <summary>
		/// Creates a new Header Record.
		/// </summary>
		/// <param name="count">The byte count.</param>
		/// <param name="payload">The payload.</param>
		/// <param name="checksum">The checksum.</param>
		public S0Record(byte count, LazyArray payload, byte checksum)
			: base(count, payload, checksum, SRecordType.S0)
		{
			// Header text is read byte by byte, with width 8.
			var id = new SRecIDString(8, payload);
			QCode = id.QCode;
			Version = id.Version;
		}

		public string QCode { get; private set; }

		public string Version { get; private set; }
	}
}
