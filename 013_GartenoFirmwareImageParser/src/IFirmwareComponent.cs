using Garteno.FirmwareImageParser.SRecords;

namespace Garteno.FirmwareImageParser
{
	/// <summary>
	/// An actual firmware component created from an SRecord.
	/// </summary>
	public interface IFirmwareComponent : IExtendedComponent
	{
		/// <summary>
		/// Writes the component to the given file path.
		/// </summary>
		void Serialize(string path);

		/// <summary>
		/// Returns the same content as an in-memory byte array.
		/// </summary>
		byte[] Serialize();

		void AddMemoryDevice(IMemoryDevice memoryDevice);

		/// <summary>
		/// Width of one data word, used when grouping records into contiguous blocks.
		/// </summary>
		byte DataWidth { get; set; }

		ISRecordCollection SRecords { get; }

		/// <summary>
		/// Add an SRecord and perform some analysis
		/// </summary>
		/// <param name="sRecord"></param>
		void AddSRecord(ISRecord sRecord);

		/// <summary>
		/// Did we reach an end of file record? i.e. was the file terminated
		/// </summary>
		bool IsTerminated { get; }

		/// <summary>
		/// Checks whether the contents of the program section and data section do not overlap, etc and the file is terminated
		/// </summary>
		/// <returns></returns>
		bool Validate();

		/// <summary>
		/// Serializes with data records written in S2 form, whose addresses take three bytes.
		/// </summary>
		byte[] SerializeAsS2Format();
	}
}
