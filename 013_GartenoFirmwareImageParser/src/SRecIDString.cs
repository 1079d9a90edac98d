/*
 * Reads an identifier out of a record's bytes as text and splits it into QCode and Version. It
 * takes one character every dataWidth/8 bytes, skips zero bytes that come before the text, and
 * stops at the first zero byte after it.
 */
using System.Collections.Generic;
using System.Linq;
using System.Text;

namespace Garteno.FirmwareImageParser
{
	public class SRecIDString
	{
		public SRecIDString(int dataWidth, IEnumerable<byte> data) : this(dataWidth, data, '_') { }

		public SRecIDString(int dataWidth, IEnumerable<byte> data, char separator)
		{
			if (data != null && data.Count() > 0)
			{
				var chars = new StringBuilder();
				var divisor = dataWidth / 8;
				var dataArray = data.ToArray();
				var count = dataArray.Count();
				var i = 0;
				// With dataWidth 16, bytes 00 41 00 42 start at index 1 and step by 2, so only
				// 0x41 and 0x42 are read, giving "AB".
				if (dataArray[0] == 0x00)
				{
					// This is a two byte word
					i = 1;
				}
				while (i < count)
				{
					if (dataArray[i] != 0x00) chars.Append((char)dataArray[i]);
					else if (chars.Length > 0) break;
					i += divisor;
				}

				if (chars.Length > 0)
				{
					var id = chars.ToString();
					var pos = id.LastIndexOf(separator);
					// pos must be above 0: if there is no separator, or it is at index 0, the
					// whole text becomes QCode and Version stays null.
					if (pos > 0)
					{
						QCode = id.Substring(0, pos);
						Version = id.Substring(pos + 1);
					}
					else
					{
						QCode = id;
						Version = null;
					}
				}
			}
			else
			{
				QCode = null;
				Version = null;
			}
		}

		public string QCode { get; private set; }

		public string Version { get; private set; }
	}
}
