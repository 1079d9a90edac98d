using System.Collections.Generic;

namespace Garteno.FirmwareImageParser.SRecords
{
	/// <summary>
	/// Base class for the 7, 8, and 9 S-Records
	/// </summary>
	public abstract class Terminator : SRecord, ITerminator
	{
		//Create Base Terminator
		protected Terminator(byte count, LazyArray payload, byte checksum, int addressByteCount, SRecordType type) : base(count, payload, checksum, type)
		{
			AddressByteCount = addressByteCount;
			// ExecutionAddress stays null when the payload length does not match the address size
			// of the record type.
			if (PayloadList.Length == AddressByteCount) ExecutionAddress = Payload;
		}

		//If this is an SRecord that doesn't have a implemented AddressByteCount
		public virtual int AddressByteCount { get; private set; }

		/// <summary>
		/// This is the ExecutionAddress payload
		/// Usually this is either 0 byte 2byte, 3 byte or 4 byte
		/// </summary>
		public IEnumerable<byte> ExecutionAddress { get; private set; }
	}
}
