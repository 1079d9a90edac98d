/*
 * Holds one component's S-records and keeps the initial, data-count, terminating and most recently
 * added data records in named slots, alongside the full sequence, so callers can reach them
 * without scanning.
 */
using System.Collections.Generic;

namespace Garteno.FirmwareImageParser.SRecords
{
	public interface ISRecordCollection : IEnumerable<ISRecord>
	{
		void Serialize(System.IO.Stream writer);

		void AddDataRecord(IData sRecord);

		void AddSRecord(ISRecord sRecord);

		IDataCounter DataCountRecord { get; }

		IEnumerable<IData> DataRecords { get; }

		IInitializer InitialRecord { get; }

		ITerminator TerminatingRecord { get; }

		IData LastDataRecordAdded { get; }

		IEnumerable<ISRecord> SRecords { get; }
	}
}
