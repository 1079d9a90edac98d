using System;
using System.Linq;
using System.Text;
using Properties = TerminalSupportSoftwareResources.Properties;

namespace DataProvider
{
	/// <summary>
	/// The bytes of an item as the radio holds them, with a byte cursor for packets and a bit cursor
	/// for the field values packed into them. Values are packed least significant bit first, so a
	/// 16-bit value at the start of an item is its low byte, then its high byte.
	/// </summary>
	/// <remarks>
	/// A text packet is the line "IISSLL" + data + "CC": the item id, the sequence number (0, then
	/// 1 to 127 and round to 1 again) and the data length in bytes, each as two hex digits, the
	/// data as hex and the checksum of all the characters before it (GenerateCheckSum). A binary
	/// reply is [A0 or A1][item id][length, two bytes big-endian][data][with A1 a checksum byte] and
	/// the prompt '&gt;'.
	/// </remarks>
	public class clsBinDataBuffer
	{
		private const int MaxSequenceNumber = 127;

		private byte[] _data = new byte[0];
		private int _length;

		public int Length
		{
			get { return _length; }
			set
			{
				if (value > _data.Length)
				{
					Array.Resize(ref _data, value);
				}
				_length = value;
			}
		}

		/// <summary>
		/// The byte that the next packet, parse or byte copy starts at.
		/// </summary>
		public int CursorPos { get; set; }

		/// <summary>
		/// The bit that the next packed value starts at.
		/// </summary>
		internal int BitPos { get; set; }

		#region Packed values

		internal void WriteBits(long value, int bits)
		{
			for (int i = 0; i < bits; i++, BitPos++)
			{
				if (BitPos / 8 >= Length)
				{
					Length = BitPos / 8 + 1;
				}
				if (((value >> i) & 1) != 0)
				{
					_data[BitPos / 8] |= (byte)(1 << (BitPos % 8));
				}
				else
				{
					_data[BitPos / 8] &= (byte)~(1 << (BitPos % 8));
				}
			}
		}

		/// <summary>
		/// The next packed value; signed values are sign-extended from their top bit. Bits past the
		/// end of the data read as 0.
		/// </summary>
		internal long ReadBits(int bits, bool signed = false)
		{
			long value = 0;
			for (int i = 0; i < bits; i++, BitPos++)
			{
				if (BitPos / 8 < Length && (_data[BitPos / 8] >> (BitPos % 8) & 1) != 0)
				{
					value |= 1L << i;
				}
			}
			if (signed && bits > 0 && bits < 64 && (value >> (bits - 1) & 1) != 0)
			{
				value -= 1L << bits;
			}
			return value;
		}

		internal int BitsLeft
		{
			get { return Length * 8 - BitPos; }
		}

		#endregion

		#region Bytes

		/// <summary>
		/// Writes the low count bytes of value at the cursor, least significant first.
		/// </summary>
		public void WriteBytes(uint value, uint count)
		{
			for (int i = 0; i < count; i++)
			{
				WriteByte((byte)(value >> (8 * i)));
			}
		}

		public void WriteBytes(byte[] data, int offset, int count)
		{
			for (int i = 0; i < count; i++)
			{
				WriteByte(data[offset + i]);
			}
		}

		private void WriteByte(byte value)
		{
			if (CursorPos >= Length)
			{
				Length = CursorPos + 1;
			}
			_data[CursorPos++] = value;
		}

		public void ReadBytes(byte[] destination, int offset, int count)
		{
			Array.Copy(_data, CursorPos, destination, offset, count);
			CursorPos += count;
		}

		public void SwapEndianess()
		{
			Array.Reverse(_data, 0, Length);
		}

		#endregion

		#region Packets

		/// <summary>
		/// The next binary packet: header, up to count bytes of data from the cursor, then trailer
		/// spare bytes (the place of the closing CR). False when no data is left.
		/// </summary>
		public bool Packet(byte[] header, ref byte[] packet, int count, int trailer)
		{
			if (CursorPos >= Length)
			{
				return false;
			}
			int size = Math.Min(count, Length - CursorPos);
			packet = new byte[header.Length + size + trailer];
			header.CopyTo(packet, 0);
			Array.Copy(_data, CursorPos, packet, header.Length, size);
			CursorPos += size;
			return true;
		}

		/// <summary>
		/// The next text packet of the item, with up to maxLength bytes of data from the cursor.
		/// False when no data is left.
		/// </summary>
		public bool PacketAscii(int itemId, int packetId, int maxLength, ref string parcel)
		{
			if (CursorPos >= Length)
			{
				return false;
			}
			int size = Math.Min(maxLength, Length - CursorPos);
			var text = new StringBuilder();
			text.AppendFormat("{0:X2}{1:X2}{2:X2}", itemId & 0xFF, packetId, size);
			for (int i = 0; i < size; i++)
			{
				text.Append(_data[CursorPos++].ToString("X2"));
			}
			parcel = text + modProjectGlobals.GenerateCheckSum(text.ToString());
			return true;
		}

		/// <summary>
		/// Takes the data of the text packets of one item (lines separated by CR, a closing prompt
		/// ignored) into the buffer from the cursor; Length is then the end of that data. On a
		/// corrupt packet returns false with the reason in message.
		/// </summary>
		public bool ParseASCII(string packets, ref string message)
		{
			int itemId = -1;
			int expected = 0;
			foreach (string packet in (packets ?? string.Empty).Split('\r').Where(p => p.Length > 0 && p != ">"))
			{
				if (packet.Length < 8 || !IsHex(packet))
				{
					message = Properties.Resources.Info_InvalidResponseFromRadio;
					return false;
				}
				if (modProjectGlobals.GenerateCheckSum(packet.Substring(0, packet.Length - 2)) != packet.Substring(packet.Length - 2))
				{
					message = Properties.Resources.Info_PacketCheckSumInvalidReadingItem;
					return false;
				}
				int id = Convert.ToInt32(packet.Substring(0, 2), 16);
				int sequence = Convert.ToInt32(packet.Substring(2, 2), 16);
				int size = Convert.ToInt32(packet.Substring(4, 2), 16);
				if (itemId != -1 && id != itemId)
				{
					message = Properties.Resources.Info_IncorrectItemNumber;
					return false;
				}
				if (sequence != expected)
				{
					message = string.Format(Properties.Resources.Info_PacketCorrupt, expected, sequence);
					return false;
				}
				if (packet.Length != 2 * size + 8)
				{
					message = Properties.Resources.Info_DataLengthDoesNotMatchPacketHeader;
					return false;
				}
				itemId = id;
				expected = sequence % MaxSequenceNumber + 1;
				for (int i = 0; i < size; i++)
				{
					WriteByte(Convert.ToByte(packet.Substring(6 + 2 * i, 2), 16));
				}
			}
			Length = CursorPos;
			return true;
		}

		/// <summary>
		/// Takes the data of a binary reply for the item into the buffer from the cursor.
		/// </summary>
		public bool Parse(byte[] reply, int itemId, ref string message, ref string[] args)
		{
			return ParseBinary(reply, itemId, 1, ref message, ref args);
		}

		/// <summary>
		/// As Parse, for a voice annunciation slot, whose number takes two bytes (big-endian).
		/// </summary>
		public bool ParseSlot(byte[] reply, int slotId, ref string message, ref string[] args)
		{
			return ParseBinary(reply, slotId, 2, ref message, ref args);
		}

		private bool ParseBinary(byte[] reply, int id, int idBytes, ref string message, ref string[] args)
		{
			int header = 1 + idBytes + 2;
			if (reply == null || reply.Length < header ||
				(reply[0] != (byte)rpiBinaryPacketPrefixes.WithoutChecksum && reply[0] != (byte)rpiBinaryPacketPrefixes.WithChecksum))
			{
				message = Properties.Resources.Info_InvalidResponseFromRadio;
				return false;
			}
			if (BigEndian(reply, 1, idBytes) != id)
			{
				message = Properties.Resources.Info_IncorrectItemNumber;
				return false;
			}
			int size = BigEndian(reply, 1 + idBytes, 2);
			bool withChecksum = reply[0] == (byte)rpiBinaryPacketPrefixes.WithChecksum;
			if (reply.Length < header + size + (withChecksum ? 1 : 0))
			{
				message = Properties.Resources.Info_DataIncompleteReadingItem;
				args = new[] { id.ToString() };
				return false;
			}
			if (withChecksum && (byte)reply.Take(header + size).Sum(b => b) != reply[header + size])
			{
				message = Properties.Resources.Info_PacketCheckSumInvalidReadingItem;
				return false;
			}
			WriteBytes(reply, header, size);
			Length = CursorPos;
			return true;
		}

		private static int BigEndian(byte[] data, int offset, int count)
		{
			int value = 0;
			for (int i = 0; i < count; i++)
			{
				value = (value << 8) | data[offset + i];
			}
			return value;
		}

		private static bool IsHex(string text)
		{
			return text.All(Uri.IsHexDigit);
		}

		#endregion
	}
}
