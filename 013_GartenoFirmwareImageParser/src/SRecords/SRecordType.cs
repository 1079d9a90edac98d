/*
 * Keeps one shared instance for each S-record type, which the static S0 to S9 getters create
 * lazily. It also keeps a lookup table keyed by the two ASCII header characters, so IsSRecord can
 * tell whether a byte pair begins a known record. Upper-case 'S' and lower-case 's' headers map to
 * the same instance.
 */
using System.Text;

namespace Garteno.FirmwareImageParser.SRecords
{
	public class SRecordType : RecordType
	{
		#region --- Type List ---
		private static SRecordType _s0;
		private static SRecordType _s1;
		private static SRecordType _s2;
		private static SRecordType _s3;
		private static SRecordType _s5;
		private static SRecordType _s7;
		private static SRecordType _s8;
		private static SRecordType _s9;
		#endregion

		static SRecordType()
		{
			if (SRecordLookup == null)
			{
				// The dimensions cover ASCII codes up to 's' (115) and '9' (57), so every
				// registered header pair fits in the table.
				SRecordLookup = new SRecordType[116, 58];
				BuildSRecordLookup();
			}
		}

		public byte ByteValue { get; private set; }
    
		protected SRecordType(string sRecordTypeId) : base(sRecordTypeId)
		{
			// ByteValue is the ASCII code of the second character, so "S7" gives 0x37. This is the
			// byte that SRecord.Serialize writes and that SRecordFactory.Build uses as its index.
			ByteValue = Encoding.ASCII.GetBytes(new char[] { sRecordTypeId.ToCharArray()[1] })[0];
		}

		private static void BuildSRecordLookup()
		{
			SRecordLookup['S', '0'] = S0;
			SRecordLookup['s', '0'] = S0;
			SRecordLookup['S', '1'] = S1;
			SRecordLookup['s', '1'] = S1;
			SRecordLookup['S', '2'] = S2;
			SRecordLookup['s', '2'] = S2;
			SRecordLookup['S', '3'] = S3;
			SRecordLookup['s', '3'] = S3;
			SRecordLookup['S', '5'] = S5;
			SRecordLookup['s', '5'] = S5;
			SRecordLookup['S', '7'] = S7;
			SRecordLookup['s', '7'] = S7;
			SRecordLookup['S', '8'] = S8;
			SRecordLookup['s', '8'] = S8;
			SRecordLookup['S', '9'] = S9;
			SRecordLookup['s', '9'] = S9;
		}

		private static SRecordType[,] SRecordLookup { get; set; }

		public static bool IsSRecord(byte firstHeaderByte, byte secondHeaderByte)
		{
			var result = false; 
			// The bounds are checked before indexing, so a byte outside the table gives false
			// instead of an exception. Pairs inside the bounds that were never registered are null
			// and also give false.
			if (firstHeaderByte < 116 && secondHeaderByte < 58 && SRecordLookup[firstHeaderByte, secondHeaderByte] != null )
			{
				result = true;
			}
			return result;
	    }

		//initial record starting with "S0"
		public static SRecordType S0
		{
			// Each getter creates its instance on first use and returns that same object on every
			// later call.
			get { return _s0 ?? (_s0 = new SRecordType("S0")); }
		}

		//first data record starting with "S1"
		public static SRecordType S1
		{
			get { return _s1 ?? (_s1 = new SRecordType("S1")); }
		}
		//second data record starting with "S2"
		public static SRecordType S2
		{
			get { return _s2 ?? (_s2 = new SRecordType("S2")); }
		}
		//third data record starting with "S3"
		public static SRecordType S3
		{
			get { return _s3 ?? (_s3 = new SRecordType("S3")); }
		}
		//data count record starting with "S5"
		public static SRecordType S5
		{
			get { return _s5 ?? (_s5 = new SRecordType("S5")); }
		}
		//terminating record starting with "S7"
		public static SRecordType S7
		{
			get { return _s7 ?? (_s7 = new SRecordType("S7")); }
		}
		//terminating record starting with "S8"
		public static SRecordType S8
		{
			get { return _s8 ?? (_s8 = new SRecordType("S8")); }
		}
		//terminating record starting with "S9"
		public static SRecordType S9
		{
			get { return _s9 ?? (_s9 = new SRecordType("S9")); }
		}

   
    }
}
