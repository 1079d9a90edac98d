using System;

namespace Garteno.FirmwareImageParser.SRecords
{
	 public class SRecordFactory
	{
		static SRecordFactory()
		{
			// Table indexes are ASCII codes, which is why it has 58 slots: '9' is 57.
			if (SRecordBuilderLookup == null) BuildSRecordBuilderLookup();
			if (Converter == null) Converter = HexToBinary.GetConverter();
		}

		private static void BuildSRecordBuilderLookup()
		{
			SRecordBuilderLookup = new Func<byte, LazyArray, byte, byte, ISRecord>[58];
			SRecordBuilderLookup['0']= (count, payload, checksum, dataWidth) => new S0Record(count, payload, checksum);
			SRecordBuilderLookup['1'] = (count, payload, checksum, dataWidth) => new S1Record(count, payload, checksum, dataWidth);
			SRecordBuilderLookup['2'] = (count, payload, checksum, dataWidth) => new S2Record(count, payload, checksum, dataWidth);
			SRecordBuilderLookup['3'] = (count, payload, checksum, dataWidth) => new S3Record(count, payload, checksum, dataWidth);
			SRecordBuilderLookup['5'] = (count, payload, checksum, dataWidth) => new S5Record(count, payload, checksum);
			SRecordBuilderLookup['7'] = (count, payload, checksum, dataWidth) => new S7Record(count, payload, checksum);
			SRecordBuilderLookup['8'] = (count, payload, checksum, dataWidth) => new S8Record(count, payload, checksum);
			SRecordBuilderLookup['9'] = (count, payload, checksum, dataWidth) => new S9Record(count, payload, checksum);

		}

		private static HexToBinary Converter { get; set; }
		private static Func<byte, LazyArray, byte, byte, ISRecord>[] SRecordBuilderLookup { get; set; }

		/// <summary>
		/// Trys to create an S record from the buffer at the offset.
		/// </summary>
		/// <param name="buffer">The buffer to read from.</param>
		/// <param name="offset">The offset in the buffer to begin reading.</param>
		/// <param name="newOffset">The new offset in the buffer after reading an S Record.</param>
		/// <param name="sRecord">Returns the parsed S Record.</param>
		/// <returns>True if successfully parsed an S-Record false otherwise.</returns>
		public static bool TryBuild(byte[] buffer, int offset, byte dataWidth, out int newOffset, out ISRecord sRecord)
		{
			sRecord = null;
			int sumOfPayLoadBytes;
			var result = false;
			Func<byte, LazyArray, byte, byte, ISRecord> creator;
			result = TryGetBuilder(buffer, offset, dataWidth, out newOffset, out creator);
			if (result)
			{
				try
				{
					var count = GetCount(buffer, newOffset, out newOffset);
					// The count covers payload plus checksum, each byte as two hex digits, so
					// payload spans 2*(count-1) characters; count 0x05 gives 8 characters.
					var payload = GetPayload(buffer, newOffset, 2 * (count - 1), out newOffset, out sumOfPayLoadBytes);
					var checksum = GetChecksum(buffer, newOffset, out newOffset); //this ends the payload
					sRecord = creator(count, payload, checksum, dataWidth);
					//Assume there can be a newline after a Record
					NewLine.Get().IfNewLineSkip(buffer, newOffset, out newOffset);
					// The earlier stored record is returned in sRecord even when this check fails.
					var sumInt = unchecked((byte)(count + sumOfPayLoadBytes + checksum));
					if (0xFF == sumInt)
					{
						return true;
					}
					else
					{
						return ValidateDeviceConfigurationUtilityChecksum(count, payload, checksum);
					}
				}
				catch (IndexOutOfRangeException)
				{
					return false;
				}
				catch (OverflowException)
				{
					return false;
				}

			}

			return result;
		}

		//There have been instances where the S Record checksum is invalid because the checksum calculation from
		//Device Configuration Utility does not include the original and the condensed count values as part of the checksum. 
		//This verification emulates that folly. 
		private static bool ValidateDeviceConfigurationUtilityChecksum(byte count, LazyArray payload, byte expectedChecksum)
		{
			//No point validating if count is actually 0
			if (count == 0) return false;

			//Initialize the checksum with count
			ushort checksum = (ushort)((count << 8) | (payload[0]));

			//Starts from the second pair of bytes since the first one has already been counted
			for (int i = 2; i < payload.Length; i+=2)
			{
				//Pair 2 bytes together of checksum
				checksum += (ushort)((payload[i - 1] << 8) | payload[i]);
			}

			return ((0xFFFF - checksum) & 0xFF) == expectedChecksum;
		}
		public static ISRecord Build(byte count, LazyArray payload, byte checksum, byte type, byte dataWidth)
		{
			// An unknown type byte leaves a null slot and throws NullReferenceException; a byte of
			// 58 or more is out of range.
			return SRecordBuilderLookup[type](count, payload, checksum, dataWidth);
		}

		private static byte GetCount(byte[] buffer, int offset, out int newOffset)
		{
			var count = Converter.Convert(buffer, offset);
			newOffset = offset + (2);
			return count;
		}

		private static LazyArray GetPayload(byte[] buffer, int offset, int count, out int newOffset, out int sumOfBytes)
		{
			sumOfBytes = 0; //init to 0
			var result = new byte[count / 2];
			newOffset = offset;
			for (var i = 0; i < result.Length; i++)
			{
				var val = Converter.Convert(buffer, newOffset);
				result[i] = val;
				sumOfBytes += val;
				newOffset = newOffset + 2;
			}
			return new LazyArray(result, 0, result.Length);
		}

		private static byte GetChecksum(byte[] buffer, int offset, out int newOffset)
		{
			var val = Converter.Convert(buffer, offset);
			newOffset = offset + 2;
			return val;
		}

		private static bool TryGetBuilder(byte[] buffer, int offset, byte dataWidth, out int newOffset, out Func<byte, LazyArray, byte, byte, ISRecord> creator)
		{
			creator = null;
			// Only the digit after the leading character is checked; the first character itself is
			// not examined here.
			if (buffer[offset + 1] >= '0' && buffer[offset + 1] <= '9')
			{
				creator = SRecordBuilderLookup[buffer[offset + 1]];
			}
			newOffset = (offset + 2);
			return !(creator == null);
		}
	}
}
