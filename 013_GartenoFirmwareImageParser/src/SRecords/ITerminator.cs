/*
 * Terminating S-record with the execution address bytes and their count.
 */
using System.Collections.Generic;

namespace Garteno.FirmwareImageParser.SRecords
{
	public interface ITerminator : ISRecord
	{
		IEnumerable<byte> ExecutionAddress { get; }

		int AddressByteCount { get; }
	}
}
