using System;
using Types;

namespace DataProvider
{
	/// <summary>
	/// Process-wide state of the data provider: the host's message sink, the serial link settings
	/// and the radio's test-mode state, shared by every provider and interrogator.
	/// </summary>
	internal static class modProjectGlobals
	{
		/// <summary>
		/// The host's messenger, set by Iprovider.Initialise or by the first
		/// Interrogation.TransMessage.
		/// </summary>
		public static ITransMessage gobjMsg;

		/// <summary>
		/// Whether a field change is reported to the host (ITransMessage.UpdateUIField).
		/// </summary>
		public static bool gblnUpdateUI = true;

		/// <summary>
		/// Bytes of item data a packet carries; two hex characters a byte on the text link.
		/// </summary>
		public static int glngMaxPacketLength = 32;
		public static int glngMaxPacketLengthChars = 64;

		public static int glngBaudRate = 19200;

		/// <summary>
		/// A rate the user chose for the binary link; 0 lets the radio's capabilities decide.
		/// </summary>
		public static int glngOverrideBaudRate;

		public static ePhoenix_Radio_State Phoenix_State = ePhoenix_Radio_State.ePhoenix_Radio_Unknown;

		public static bool DoesDoubleFitInLong(double value)
		{
			return value >= int.MinValue && value <= int.MaxValue;
		}

		/// <summary>
		/// The checksum of a line of the text protocol: two upper-case hex digits that bring the sum
		/// of the line's character codes to a multiple of 256. "020A" gives "2D".
		/// </summary>
		public static string GenerateCheckSum(string line)
		{
			int sum = 0;
			foreach (char c in line)
			{
				sum += c;
			}
			return ((256 - sum % 256) % 256).ToString("X2");
		}

		/// <summary>
		/// The partition type code of a device's partition: the body holds calibration ("00") in 0,
		/// its main database ("01") in 1 and a control head's database ("03") in 2; a control head
		/// holds its own database ("02") in 0. Other partitions have no type.
		/// </summary>
		public static string PartitionType(int deviceType, int partitionNumber)
		{
			switch ((DeviceType)deviceType)
			{
				case DeviceType.Body:
					switch (partitionNumber)
					{
						case 0:
							return modProjectConstants.cPARTITION_TYPE_CALIBRATION;
						case 1:
							return modProjectConstants.cPARTITION_TYPE_TORSO;
						case 2:
							return modProjectConstants.cPARTITION_TYPE_POR_HEAD;
					}
					break;
				case DeviceType.Head:
					if (partitionNumber == 0)
					{
						return modProjectConstants.cPARTITION_TYPE_HEAD;
					}
					break;
			}
			return modProjectConstants.cPARTITION_TYPE_INVALID;
		}

		/// <summary>
		/// Partitions of the same known type hold the same data.
		/// </summary>
		public static bool SamePartition(string partitionType, string otherPartitionType)
		{
			return partitionType != modProjectConstants.cPARTITION_TYPE_INVALID && partitionType == otherPartitionType;
		}
	}
}
