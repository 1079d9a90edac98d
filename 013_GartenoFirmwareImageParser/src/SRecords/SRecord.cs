using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;

namespace Garteno.FirmwareImageParser.SRecords
{
	/// <summary>
	/// Represents an S-record as described in the Motorola S-record format.
	/// </summary>
	public abstract class SRecord : ISRecord
	{
		/// <summary>
		/// Shared by every record; the helper keeps no state between calls.
		/// </summary>
		private static ISerializeHelper SerializeHelper = new SerializeHelper();

		/// <summary>
		/// Creates a new S-Record.
		/// </summary>
		/// <param name="count">The byte count.</param>
		/// <param name="payload">The payload.</param>
		/// <param name="checksum">The checksum.</param>
		/// <param name="type">The record type.</param>
		protected SRecord(byte count, LazyArray payload, byte checksum, SRecordType type)
		{
			PayloadList = payload;
			Count = count;
			Checksum = checksum;
			Type = type;
		}

		/// <summary>
		/// Deserializes an SRecord from a byte buffer and returns the new offset.
		/// </summary>
		/// <param name="buffer">The source buffer.</param>
		/// <param name="offset">The offset at which to begin reading from the buffer.</param>
		/// <param name="newOffset">Out - the new current offset from the base buffer.</param>
		/// <returns>An SRecord read from the buffer.</returns>
		public static ISRecord Deserialize(byte[] buffer, int offset, byte dataWidth, out int newOffset)
		{
			newOffset = offset;
			var type = SerializeHelper.ReadByte(buffer, newOffset, out newOffset);
			var count = SerializeHelper.ReadByte(buffer, newOffset, out newOffset);
			// The byte array is read from the whole buffer at newOffset, so its returned offset
			// stays in buffer coordinates.
			var payload = SerializeHelper.ReadByteArray(new LazyArray(buffer, 0, buffer.Length), newOffset, out newOffset);
			var checksum = SerializeHelper.ReadByte(buffer, newOffset, out newOffset);

			// The type byte is the ASCII digit of the record type, which is also the index into
			// the builder table.
			return SRecordFactory.Build(count, payload, checksum, type, dataWidth);
		}

		/// <summary>
		/// Serializes this object and writes the resulting data to the specified stream.
		/// </summary>
		/// <param name="writer">The stream to write to.</param>
		public void Serialize(Stream writer)
		{
			// Written order must match Deserialize: type, count, length-prefixed payload,
			// checksum.
			writer.WriteByte(Type.ByteValue);
			writer.WriteByte(Count);
			SerializeHelper.WriteByteArray(writer, Payload.ToArray());
			writer.WriteByte(Checksum);
		}

		/// <summary>
		/// The byte count.
		/// </summary>
		public byte Count { get; private set; }

		/// <summary>
		/// Payload data.
		/// </summary>
		public IEnumerable<byte> Payload { get { return PayloadList; } }

		protected LazyArray PayloadList { get; set; }


		/// <summary>
		/// Checksum.
		/// </summary>
		public byte Checksum { get; private set; }

		/// <summary>
		/// The record type.
		/// </summary>
		public virtual SRecordType Type { get; private set; }

		/// <summary>
		/// Validates the S-record.
		/// </summary>
		/// <returns>True if valid, false otherwise.</returns>
		public bool Validate()
		{
			return ValidateChecksum();
		}

		private bool ValidateChecksum()
		{
			byte calculatedChecksum = 0x0;
			calculatedChecksum += Count;
			// Byte arithmetic wraps, so this is the sum modulo 256.
			foreach (var b in Payload) calculatedChecksum += b;
			calculatedChecksum += Checksum;
			// The stored checksum is the ones' complement of count plus payload, so adding it back
			// gives 0xFF; count 0x03 and payload 0x10,0x20 need checksum 0xCC.
			return calculatedChecksum == 0xFF;
		}

		public override string ToString()
		{
			var allBytes = new List<byte>();
			allBytes.Add(Count);
			allBytes.AddRange(Payload);
			allBytes.Add(Checksum);
			return Type.Value + BitConverter.ToString(allBytes.ToArray()).Replace("-", "");
		}
	}
}
