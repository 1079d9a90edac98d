/*
 * Initial S-record giving the component's Q code and version.
 */
namespace Garteno.FirmwareImageParser.SRecords
{
	public interface IInitializer : ISRecord
	{
		string QCode { get; }

		string Version { get; }
	}
}
