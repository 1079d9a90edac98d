namespace Garteno.FirmwareImageParser.SRecords
{
	/// <summary>
	/// S-Record Termination record as described in the Motorola S-record format. 
	/// </summary>
	public class S8Record : Terminator
	{
		//Create Terminator with 3 byte number for destination address
		public S8Record(byte count, LazyArray payload, byte checksum) : base(count, payload, checksum, 3, SRecordType.S8)
		{
		}
	}
}
