namespace Garteno.FirmwareImageParser.SRecords
{
	/// <summary>
	/// S-Record Termination record as described in the Motorola S-record format. 
	/// </summary>
	public class S9Record : Terminator
	{
		//create terminator with 2byte number for destination address
		public S9Record(byte count, LazyArray payload, byte checksum) : base(count, payload, checksum, 2, SRecordType.S9)
		{
		}
	}
}
