using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Security.Cryptography;
using System.Text;
using Microsoft.VisualBasic;
using Types;
using Properties = TerminalSupportSoftwareResources.Properties;

namespace DataProvider
{
	/// <summary>
	/// Reads and writes configuration data files. A file is text in lines (CRLF): the header, one
	/// "Label=value" line each (Radio=TM8000, Date=, Tier=, DBVer=, HWVer=, Build=, PartitionMap=,
	/// Band=, Password=), then "###", the comments and "###". Sections follow, each its title, a
	/// line "---", its lines and "###": one a partition, titled "Partition Type = " and the
	/// partition type ("01" the main database, see modProjectGlobals.PartitionType), whose lines
	/// are the text packets of its items as the radio takes them (see clsBinDataBuffer), item 1
	/// first; and the sections other parts append, as the voice annunciations. A file with a
	/// password holds its SHA-1 (hex); without one the Password line is empty.
	/// </summary>
	internal static class modReadWrite
	{
		private const string cPASSWORDLABEL = "Password=";
		private const string NewLine = "\r\n";

		/// <summary>
		/// Bytes of item data a packet of a file carries.
		/// </summary>
		private const int FilePacketLength = 32;

		public static bool CreateEmptyFileWithHeader(string filename, string tier, string dbVersion, string hwVersion,
			string build, string partitionMap, string band, string fleetData, string comments, string password)
		{
			var text = new StringBuilder();
			text.Append(modProjectConstants.cRADIOLABEL_PHX + NewLine);
			text.Append(modProjectConstants.cDATELABEL + DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") + NewLine);
			text.Append(modProjectConstants.cTIERLABEL + tier + NewLine);
			text.Append(modProjectConstants.cDBVERLABEL + dbVersion + NewLine);
			text.Append(modProjectConstants.cHWVERLABEL + hwVersion + NewLine);
			text.Append(modProjectConstants.cBUILDLABEL + build + NewLine);
			text.Append(modProjectConstants.cPARTITIONMAPLABEL + partitionMap + NewLine);
			text.Append(modProjectConstants.cBANDLABEL + band + NewLine);
			text.Append(cPASSWORDLABEL + Hash(password) + NewLine);
			text.Append(modProjectConstants.cCOMMENTSEP + NewLine);
			if (!string.IsNullOrEmpty(comments))
			{
				text.Append(comments + NewLine);
			}
			text.Append(modProjectConstants.cCOMMENTSEP + NewLine);
			if (!string.IsNullOrEmpty(fleetData))
			{
				text.Append(Section("Fleet Data", new[] { fleetData }));
			}
			File.WriteAllText(filename, text.ToString());
			return true;
		}

		/// <summary>
		/// Appends the partition's section: its items 1 and 2 made anew, then the packets of every
		/// item the radio stores.
		/// </summary>
		public static bool AppendPartition(string filename, clsDbPartition partition)
		{
			string type = modProjectGlobals.PartitionType(partition.DeviceType, partition.PartitionNumber);
			if (type == modProjectConstants.cPARTITION_TYPE_INVALID)
			{
				return true;
			}
			partition.GeneratePhoenixItemOne();
			partition.GeneratePhoenixItemTwo();
			var lines = new List<string>();
			foreach (clsDbItem item in new[] { partition.Items[1], partition.Items[2] }.Concat(partition.RadioItems))
			{
				item.SetDataToBuffer();
				string packet = null;
				for (int packetId = 0; item.BinData.PacketAscii(item.ItemID, packetId, FilePacketLength, ref packet); packetId = packetId % 127 + 1)
				{
					lines.Add(packet);
				}
			}
			File.AppendAllText(filename, Section(modProjectConstants.cPARTITION_NAME + type, lines));
			return true;
		}

		/// <summary>
		/// Reads a data file into the partitions. Items the file does not hold (as those of a
		/// newer schema) start with their initial records. The values read are committed.
		/// </summary>
		public static bool ReadFile(string filename, IcolDbPartitions partitions, string password)
		{
			if (!File.Exists(filename))
			{
				modProjectGlobals.gobjMsg.MsgBox(string.Format(Properties.Resources.Info_FileDoesNotExist, filename), MsgBoxStyle.Critical);
				return false;
			}
			string[] lines = File.ReadAllText(filename).Split(new[] { NewLine, "\n" }, StringSplitOptions.None);
			int header = Array.IndexOf(lines, modProjectConstants.cCOMMENTSEP);
			if (header < 0 || lines[0] != modProjectConstants.cRADIOLABEL_PHX ||
				!lines.Take(header).Any(l => l.StartsWith(modProjectConstants.cDBVERLABEL)))
			{
				modProjectGlobals.gobjMsg.MsgBox(Properties.Resources.Info_NotValidGartenoDataFile, MsgBoxStyle.Critical);
				return false;
			}
			string stored = lines.Take(header).Where(l => l.StartsWith(cPASSWORDLABEL)).Select(l => l.Substring(cPASSWORDLABEL.Length)).FirstOrDefault();
			if (!string.IsNullOrEmpty(stored) && stored != Hash(password))
			{
				modProjectGlobals.gobjMsg.MsgBox(Properties.Resources.IncorrectPassword, MsgBoxStyle.Critical);
				return false;
			}

			var allItems = partitions.Cast<IdbPartition>().SelectMany(p => p.Items.Cast<clsDbItem>()).ToList();
			foreach (clsDbItem item in allItems)
			{
				item.EmptyItem(true);
			}
			var read = new HashSet<clsDbItem>();
			// Past the comments, the sections.
			int line = Array.IndexOf(lines, modProjectConstants.cCOMMENTSEP, header + 1) + 1;
			while (line > 0 && line + 1 < lines.Length && lines[line + 1] == modProjectConstants.cDATASEP)
			{
				string title = lines[line];
				int end = Array.IndexOf(lines, modProjectConstants.cCOMMENTSEP, line + 2);
				if (end < 0)
				{
					modProjectGlobals.gobjMsg.MsgBox(Properties.Resources.Info_NotValidGartenoDataFile, MsgBoxStyle.Critical);
					return false;
				}
				if (title.StartsWith(modProjectConstants.cPARTITION_NAME))
				{
					string type = title.Substring(modProjectConstants.cPARTITION_NAME.Length);
					foreach (clsDbPartition partition in partitions.Cast<clsDbPartition>()
						.Where(p => modProjectGlobals.SamePartition(modProjectGlobals.PartitionType(p.DeviceType, p.PartitionNumber), type)))
					{
						if (!ReadPartition(partition, lines.Skip(line + 2).Take(end - line - 2), read))
						{
							return false;
						}
					}
				}
				line = end + 1;
			}

			foreach (clsDbItem item in allItems.Where(i => !read.Contains(i)))
			{
				while (item.RecordCount < item.InitialRecords)
				{
					item.AddRecord(false);
				}
			}
			foreach (clsDbItem item in allItems)
			{
				item.Commit();
			}
			return true;
		}

		/// <summary>
		/// The header of a data file, each label (without its '=') to its value; null when the file
		/// is not a data file.
		/// </summary>
		public static Dictionary<string, string> ReadHeader(string filename)
		{
			string[] lines = File.ReadAllText(filename).Split(new[] { NewLine, "\n" }, StringSplitOptions.None);
			int header = Array.IndexOf(lines, modProjectConstants.cCOMMENTSEP);
			if (header < 0 || lines[0] != modProjectConstants.cRADIOLABEL_PHX ||
				!lines.Take(header).Any(l => l.StartsWith(modProjectConstants.cDBVERLABEL)))
			{
				return null;
			}
			var values = new Dictionary<string, string>();
			foreach (string line in lines.Take(header).Where(l => l.Contains("=")))
			{
				string label = line.Substring(0, line.IndexOf('='));
				if (!values.ContainsKey(label))
				{
					values.Add(label, line.Substring(label.Length + 1));
				}
			}
			return values;
		}

		/// <summary>
		/// The lines of the section of a data file with the given title (as "Fleet Data"); null when
		/// the file has none.
		/// </summary>
		public static string[] ReadSection(string filename, string title)
		{
			string[] lines = File.ReadAllText(filename).Split(new[] { NewLine, "\n" }, StringSplitOptions.None);
			int header = Array.IndexOf(lines, modProjectConstants.cCOMMENTSEP);
			int line = header < 0 ? 0 : Array.IndexOf(lines, modProjectConstants.cCOMMENTSEP, header + 1) + 1;
			while (line > 0 && line + 1 < lines.Length && lines[line + 1] == modProjectConstants.cDATASEP)
			{
				int end = Array.IndexOf(lines, modProjectConstants.cCOMMENTSEP, line + 2);
				if (end < 0)
				{
					return null;
				}
				if (lines[line] == title)
				{
					return lines.Skip(line + 2).Take(end - line - 2).ToArray();
				}
				line = end + 1;
			}
			return null;
		}

		/// <summary>
		/// Takes the packets of the partition's items, item 1 first for the record counts of the
		/// others; items the schema does not know are passed over.
		/// </summary>
		private static bool ReadPartition(clsDbPartition partition, IEnumerable<string> packets, HashSet<clsDbItem> read)
		{
			var data = new Dictionary<int, StringBuilder>();
			foreach (string packet in packets.Where(p => p.Length >= 2))
			{
				int itemId = Convert.ToInt32(packet.Substring(0, 2), 16);
				if (!data.ContainsKey(itemId))
				{
					data[itemId] = new StringBuilder();
				}
				data[itemId].Append(packet + "\r");
			}
			foreach (int itemId in data.Keys.OrderBy(id => id))
			{
				if (!partition.Items.Exists(itemId))
				{
					continue;
				}
				var item = (clsDbItem)partition.Items[itemId];
				string message = string.Empty;
				item.BinData.Length = 0;
				item.BinData.CursorPos = 0;
				if (!item.BinData.ParseASCII(data[itemId].ToString(), ref message))
				{
					modProjectGlobals.gobjMsg.MsgBox(string.Format(Properties.Resources.Info_InvalidRPIPacketAttemptingOpenFile, item.Description) + Environment.NewLine + message, MsgBoxStyle.Critical);
					return false;
				}
				item.GetDataFromBuffer(modPhoenixRPIProcessing.RecordCountOf(item, partition));
				read.Add(item);
			}
			return true;
		}

		/// <summary>
		/// The partitions in the order they are read and programmed: by device, then by number.
		/// </summary>
		public static IdbPartition[] SortedPartitions(Iprovider provider, ref bool sortedAlready)
		{
			sortedAlready = true;
			return provider.colPartitions.Cast<IdbPartition>().OrderBy(p => p.DeviceType).ThenBy(p => p.PartitionNumber).ToArray();
		}

		private static string Section(string title, IEnumerable<string> lines)
		{
			var text = new StringBuilder(title + NewLine + modProjectConstants.cDATASEP + NewLine);
			foreach (string line in lines)
			{
				text.Append(line + NewLine);
			}
			return text + modProjectConstants.cCOMMENTSEP + NewLine;
		}

		private static string Hash(string password)
		{
			if (string.IsNullOrEmpty(password))
			{
				return string.Empty;
			}
			using (var sha1 = SHA1.Create())
			{
				return string.Concat(sha1.ComputeHash(Encoding.UTF8.GetBytes(password)).Select(b => b.ToString("X2")));
			}
		}
	}
}
