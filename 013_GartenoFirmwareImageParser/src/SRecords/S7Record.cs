namespace Garteno.FirmwareImageParser.SRecords
{
	/// <summary>
	/// S-Record Termination record as described in the Motorola S-record format.
	/// </summary>
	public class S7Record : Terminator
	{
		//Create Terminator with 4 byte number for destination address
		public S7Record(byte count, LazyArray payload, byte checksum) : base(count, payload, checksum, 4, SRecordType.S7)
		{
		}
	}
}
