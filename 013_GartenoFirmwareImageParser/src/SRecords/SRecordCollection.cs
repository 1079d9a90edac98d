using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;

namespace Garteno.FirmwareImageParser.SRecords
{
	/// <summary>
	/// Represents a collection of S records for a device.
	/// </summary>
	public class SRecordCollection : ISRecordCollection
	{
		/// <summary>
		/// S0, S5 and the terminator are each held once; a second one throws in its setter.
		/// </summary>
		private IInitializer _initialRecord;
		private IDataCounter _dataCountRecord;
		private ITerminator _terminatingRecord;
		private static SerializeHelper SerializeHelper = new SerializeHelper();

		public SRecordCollection()
		{
			DataRecordsList = new List<IData>();
		}

		/// <summary>
		/// Gets an enumerable list of SRecords.
		/// </summary>
		/// <returns>An enumerable list of SRecords.</returns>
		public IEnumerable<ISRecord> SRecords
		{
			get
			{
				// Rebuilt on each call in file order: header, data, count, terminator.
				var sRecords = new List<ISRecord>();
				if (InitialRecord != null)
				{
					sRecords.Add(InitialRecord);
				}
				foreach (var sRecord in DataRecords)
				{
					if (sRecord != null)
					{
						sRecords.Add(sRecord);
					}
				}
				if (DataCountRecord != null)
				{
					sRecords.Add(DataCountRecord);
				}
				if (TerminatingRecord != null)
				{
					sRecords.Add(TerminatingRecord);
				}
				return sRecords;
			}
		}

		/// <summary>
		/// Gets the WholeCollection initialization S record. Only one allowed.
		/// </summary>
		public IInitializer InitialRecord
		{
			get { return _initialRecord; }
			private set
			{
				if (_initialRecord != null)
				{
					throw new ArgumentOutOfRangeException(ToString() + ".-set_InitialRecord : This SRecordCollection has more than one S0 record.");
				}
				_initialRecord = value;
			}
		}

		/// <summary>
		/// Gets the WholeCollection collection of Data S records.
		/// </summary>
		public IEnumerable<IData> DataRecords
		{
			get { return DataRecordsList; }
		}

		/// <summary>
		/// Gets the WholeCollection Data count S record. Only one allowed.
		/// </summary>
		public IDataCounter DataCountRecord
		{
			get { return _dataCountRecord; }
			private set
			{
				if (_dataCountRecord != null)
				{
					throw new ArgumentOutOfRangeException(ToString() + ".-set_DataCountRecord : This SRecordCollection has more than one S5 record.");
				}
				_dataCountRecord = value;
			}
		}

		/// <summary>
		/// Gets the WholeCollection Terminating S record. Only one allowed.
		/// </summary>
		public ITerminator TerminatingRecord
		{
			get { return _terminatingRecord; }
			private set
			{
				if (_terminatingRecord != null)
				{
					throw new ArgumentOutOfRangeException(ToString() + ".-set_TerminatingRecord : This SRecordCollection has more than one S7, S8, or S9 record");
				}
				else if (!ValidateTerminator(value))
				{
					throw new ArgumentOutOfRangeException(ToString() + ".-set_TerminatingRecord : Incorrect Terminating record type.");
				}
				_terminatingRecord = value;
			}
		}

		private List<IData> DataRecordsList { get; set; }

		/// <summary>
		/// Requires a header and terminator; a null one throws here. The S5 record is preceded by a
		/// presence flag because it is optional.
		/// </summary>
		public void Serialize(Stream writer)
		{
			// S0 header record
			InitialRecord.Serialize(writer);

			// Data record collection
			SerializeHelper.WriteInt32(writer, DataRecordsList.Count);
			foreach (ISRecord sRecord in DataRecordsList)
			{
				sRecord.Serialize(writer);
			}

			// S5 Information records count record
			if (DataCountRecord == null)
			{
				SerializeHelper.WriteBool(writer, false);
			}
			else
			{
				SerializeHelper.WriteBool(writer, true);
				DataCountRecord.Serialize(writer);
			}

			TerminatingRecord.Serialize(writer);
		}

		public static ISRecordCollection Deserialize(byte[] buffer, int offset, byte dataWidth, out int newOffset)
		{
			newOffset = offset;

			var collection = new SRecordCollection();
			
			// S0 header record
			var headerRecord = SRecord.Deserialize(buffer, newOffset, dataWidth, out newOffset);
			// Read order mirrors Serialize, so the header goes in before data and the terminator
			// last, after data, as ValidateTerminator needs.
			collection.AddSRecord(headerRecord);

			// Data record collection
			var count = SerializeHelper.ReadInt32(buffer, newOffset, out newOffset);
			for (int i = 0; i < count; i++)
			{
				ISRecord sRecord = SRecord.Deserialize(buffer, newOffset, dataWidth, out newOffset);
				collection.AddSRecord(sRecord);
			}

			// S5 Information records count record
			var hasSRecord = SerializeHelper.ReadBool(buffer, newOffset, out newOffset);
			if (hasSRecord)
			{
				var dataCountRecord = SRecord.Deserialize(buffer, newOffset, dataWidth, out newOffset);
				collection.AddSRecord(dataCountRecord);
			}

			var terminatingRecord = SRecord.Deserialize(buffer, newOffset, dataWidth, out newOffset);
			collection.AddSRecord(terminatingRecord);

			return collection;
		}

		private bool ValidateTerminator(ITerminator terminator)
		{
			return LastDataRecordAdded == null || terminator.AddressByteCount.Equals(LastDataRecordAdded.StartAddressByteCount);
		}

		/// <summary>
		/// The last data record that was added into the data records
		/// </summary>
		public IData LastDataRecordAdded { get; private set; }

		/// <summary>
		/// This adds an ISRecord into this collection.
		/// </summary>
		/// <param name="sRecord">The data record to add to the list of S Records.</param>
		/// <exception cref="System.ArgumentOutOfRangeException"></exception>
		public void AddDataRecord(IData sRecord)
		{
			if (LastDataRecordAdded != null)
			{
				// All data records must share one address size, so S1, S2 and S3 cannot be mixed
				// in a collection.
				if (!LastDataRecordAdded.StartAddressByteCount.Equals(sRecord.StartAddressByteCount))
				{
					throw new ArgumentOutOfRangeException(string.Format("{0}.+AddDataRecord(IData) : S-record type mismatch - expected '{1}' but received '{2}'",
							ToString(), LastDataRecordAdded.Type.Value, sRecord.Type.Value));
				}
			}
			DataRecordsList.Add(sRecord);
			LastDataRecordAdded = sRecord;
		}

		/// <summary>
		/// This adds an ISRecord into this collection.
		/// </summary>
		/// <param name="sRecord">The sRecord to add.</param>
		public void AddSRecord(ISRecord sRecord)
		{
			var terminator = sRecord as ITerminator;
			var data = sRecord as IData;
			// Data is tested first; other types are matched by type, and anything unmatched is
			// silently ignored.
			if (data != null)
			{
				AddDataRecord(data);
			}
			else if (sRecord.Type.Equals(SRecordType.S0))
			{
				var initializer = sRecord as IInitializer;
				if (initializer != null)
				{
					InitialRecord = initializer;
				}
			}
			else if (sRecord.Type.Equals(SRecordType.S5))
			{
				var dataCounter = sRecord as IDataCounter;
				if (dataCounter != null)
				{
					DataCountRecord = dataCounter;
				}
			}
			else if (terminator != null)
			{
				TerminatingRecord = terminator;
			}
		}

		/// <summary>
		/// Retrieves an enumerator.
		/// </summary>
		/// <returns>An enumerator for the current list of S Records.</returns>
		public IEnumerator<ISRecord> GetEnumerator()
		{
			foreach (var sRecord in SRecords)
			{
				yield return sRecord;
			}
		}

		IEnumerator IEnumerable.GetEnumerator()
		{
			return GetEnumerator();
		}
	}
}
