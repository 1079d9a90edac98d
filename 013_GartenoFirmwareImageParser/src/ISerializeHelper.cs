/*
 * Binary read and write helpers for primitive values. Each Read method takes a buffer and a start
 * offset and returns the value, with newOffset giving the position just past it, so calls can be
 * chained to walk a record; byte arrays are read from a LazyArray instead.
 */
using System.IO;

namespace Garteno.FirmwareImageParser
{
	internal interface ISerializeHelper
	{
		char ReadChar(byte[] buffer, int offset, out int newOffset);

		int ReadInt32(byte[] buffer, int offset, out int newOffset);

		string ReadString(byte[] buffer, int offset, out int newOffset);

		LazyArray ReadByteArray(LazyArray buffer, int offset, out int newOffset);

		void WriteChar(Stream writer, char toWrite);

		void WriteInt32(Stream writer, int toWrite);

		void WriteString(Stream writer, string toWrite);

		void WriteByteArray(Stream writer, byte[] toWrite);

		void WriteBool(Stream writer, bool toWrite);

		bool ReadBool(byte[] buffer, int offset, out int newOffset);

		byte[] ReadAllBytes(Stream stream);

		uint ReadUInt32(byte[] buffer, int offset, out int newOffset);

		void WriteUInt32(Stream stream, uint toWrite);

		byte ReadByte(byte[] buffer, int offset, out int newOffset);

		void WriteByte(Stream stream, byte toWrite);
	}
}
