/*
 * Reads and writes a big-endian binary format over byte arrays and streams. Int32 values go most
 * significant byte first, chars take two bytes, strings and byte arrays are a 32-bit length
 * followed by their contents, and bools are a single 1 or 0 byte. Each Read method takes a start
 * offset and returns through newOffset the position just past what it consumed, so calls chain by
 * passing one call's newOffset into the next.
 */
using System.IO;

namespace Garteno.FirmwareImageParser
{
	public class SerializeHelper : ISerializeHelper
	{
		private static byte myTrue = 1;
		private static byte myFalse = 0;

		public string ReadString(byte[] buffer, int offset, out int newOffset)
		{
			var length = ReadInt32(buffer, offset, out newOffset);
			// Each char takes two bytes, so the length may be at most half of the bytes left. A
			// negative length, which comes from a high first byte, is also rejected.
			if (length < 0 || length > (buffer.Length - newOffset) / 2)
			{
				throw new InvalidDataException("String length exceeds the remaining buffer.");
			}
			var chars = new char[length];
			for (int i = 0; i < length; i++) chars[i] = ReadChar(buffer, newOffset, out newOffset);
			return new string(chars);
		}

		public LazyArray ReadByteArray(LazyArray buffer, int offset, out int newOffset)
		{
			int arrayLength = buffer.ReadInt32BigEndian(offset);
			newOffset = offset;
			newOffset += 4;
			// This check keeps Copy inside the buffer. A length of 0 gives an empty array and
			// moves the offset only past the 4-byte prefix.
			if (arrayLength < 0 || arrayLength > buffer.Length - newOffset)
			{
				throw new InvalidDataException("Byte array length exceeds the remaining buffer.");
			}

			var byteArray = buffer.Copy(newOffset, arrayLength);
			newOffset = newOffset + arrayLength;

			return byteArray;
		}

		public void WriteString(Stream writer, string toWrite)
		{
			char[] charArray = toWrite.ToCharArray();
			var length = charArray.Length;
			WriteInt32(writer, length);
			for (int i = 0; i < length; i++) WriteChar(writer, charArray[i]);
		}

		public void WriteChar(Stream writer, char toWrite)
		{
			writer.WriteByte((byte)((toWrite & 0xFF00) >> 8));
			writer.WriteByte((byte)(toWrite & 0x00FF));
		}

		public char ReadChar(byte[] buffer, int offset, out int newOffset)
		{
			newOffset = offset;
			// The two post-increments run left to right, so the first byte becomes the high byte
			// of the char.
			return (char)((buffer[newOffset++] << 8) | buffer[newOffset++]);
		}

		public int ReadInt32(byte[] buffer, int offset, out int newOffset)
		{
			newOffset = offset;
			var length = 0;
			length |= buffer[newOffset++] << 24;
			length |= buffer[newOffset++] << 16;
			length |= buffer[newOffset++] << 8;
			length |= buffer[newOffset++];
			return length;
		}

		public void WriteInt32(Stream writer, int toWrite)
		{
			// For example, 258 is written as 00 00 01 02.
			for (int i = 3; i >= 0; i--) writer.WriteByte((byte)((toWrite & (0xFF << i * 8)) >> i * 8));
		}

		public void WriteByteArray(Stream writer, byte[] toWrite)
		{
			var length = toWrite.Length;
			WriteInt32(writer, length);
			for (int i = 0; i < length; i++) writer.WriteByte(toWrite[i]);
		}

		public void WriteBool(Stream writer, bool toWrite)
		{
			if (toWrite) writer.WriteByte(myTrue);
			else writer.WriteByte(myFalse);
		}

		public bool ReadBool(byte[] buffer, int offset, out int newOffset)
		{
			newOffset = offset;
			var b = buffer[newOffset];
			newOffset = newOffset + 1;
			// Only the byte 1 reads as true; any other value reads as false.
			return b == myTrue;
		}

		public byte[] ReadAllBytes(Stream stream)
		{
			int length = (int)stream.Length;
			var buffer = new byte[length];
			stream.Read(buffer, 0, length);
			return buffer;
		}

		public uint ReadUInt32(byte[] buffer, int offset, out int newOffset)
		{
			newOffset = offset;
			var length = 0u;
			for (int i = 3; i >= 0; i--)
			{
				// Casting to uint before shifting stops a first byte of 0xFF from making the
				// result negative, which ReadInt32 would do.
				length |= unchecked((uint)buffer[newOffset]) << i * 8;
				newOffset = newOffset + 1;
			}

			return length;
		}

		public void WriteUInt32(Stream stream, uint toWrite)
		{
			for (int i = 3; i >= 0; i--) stream.WriteByte((byte)((toWrite & (0xFF << i * 8)) >> i * 8));
		}

		public byte ReadByte(byte[] buffer, int offset, out int newOffset)
		{
			newOffset = offset + 1;
			return buffer[offset];
		}

		public void WriteByte(Stream stream, byte toWrite)
		{
			stream.WriteByte(toWrite);
		}
	}
}
