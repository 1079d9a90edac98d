using System;
using System.Collections.Generic;

namespace Garteno.FirmwareImageParser.SRecords
{
	/// <summary>
	/// Base class for the S1, S2 and S3 data records.
	/// </summary>
	public abstract class Data : SRecord, IData
	{
		private ushort _bytesInWord;
		//Create base data record
		protected Data(byte count, LazyArray payload, byte checksum, int addressByteCount, SRecordType type, byte dataWidth) : base(count, payload, checksum, type)
		{
			if (dataWidth % 8 != 0) throw new ArgumentException("dataWidth must be a multiple of 8");
			// A dataWidth of 16 gives two bytes per word, which WordCount divides by.
			_bytesInWord = (ushort)(dataWidth / 8);
			StartAddressByteCount = addressByteCount;
			var dataLength = (PayloadList.Length - StartAddressByteCount);
			// A payload shorter than the address leaves StartAddress at 0 and DataPayload null.
			if (dataLength >= 0)
			{
				//read the start address out of the first X bytes, big endian, where X = the length entered into the constructor
				switch (StartAddressByteCount)
				{
					case 3:
						StartAddress = PayloadList.ReadUInt24BigEndian(0);
						break;
					case 2:
						StartAddress = PayloadList.ReadUInt16BigEndian(0);
						break;
					case 4:
						StartAddress = PayloadList.ReadUInt32BigEndian(0);
						break;

					default:
						throw new NotSupportedException("that start address size is not supported");
				}
				//skip over start address bytes, and place the rest into our data member
				DataPayload = PayloadList.Copy(StartAddressByteCount, dataLength);
			}
		}

		/// <summary>
		/// The destination address.
		/// </summary>
		public uint StartAddress { get; private set; }

		/// <summary>
		/// Length of the data payload in bytes
		/// For non-9-bit record, data payload is made up of words
		/// For 9-bit record, data is always made up of bytes
		/// </summary>
		public uint DataLength { get { return (uint)(Count - StartAddressByteCount - 1); } }

		/// <summary>
		/// Number of data words.
		/// For non-9-bit record, this is the true number of words.
		/// For 9-bit record, that number is half of this value, because there are leading 0x0's
		/// </summary>
		public uint WordCount { get { return (DataLength / _bytesInWord); } }

		/// <summary>
		/// End address.
		/// </summary>
		public uint EndAddress { get { return StartAddress + WordCount - 1; } }

		/// <summary>
		/// DataPayload for this S-Record.
		/// </summary>
		public IEnumerable<byte> DataPayload { get; private set; }

		/// <summary>
		/// This is the count of bytes in the Start that describes the address for the data
		/// </summary>
		public virtual int StartAddressByteCount { get; private set; }
	}
}
