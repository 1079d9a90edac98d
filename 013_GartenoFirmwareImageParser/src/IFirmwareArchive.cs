/*
 * Read-only result of a parsed firmware archive: manifest values plus S-record components.
 */
using System.Collections.Generic;
namespace Garteno.FirmwareImageParser
{
	public interface IFirmwareArchive
	{
		string Id { get; }
		int ProgrammingDatabaseVersion { get; }
		int CalibrationDatabaseVersion { get; }
		IEnumerable<Feature> Features { get; }
		IEnumerable<IFirmwareComponent> Components { get; }
	}
}
