using System;
using Microsoft.VisualBasic;
using Types;

namespace DataProvider
{
	/// <summary>
	/// Takes data the radio sent in reply to a read (RPI) into the database's items and fields.
	/// </summary>
	internal static class modPhoenixRPIProcessing
	{
		/// <summary>
		/// Takes into the item the data of its RPIString (the hex of the data of its packets): as
		/// many records as item 1 of the partition gives it, or, for items 1 and 2, as the data
		/// holds.
		/// </summary>
		public static void GetDataFromRPIstring(IdbItem item, IdbPartition partition)
		{
			var dbItem = (clsDbItem)item;
			string hex = item.RPIString ?? string.Empty;
			dbItem.BinData.Length = 0;
			dbItem.BinData.CursorPos = 0;
			for (int i = 0; i + 1 < hex.Length; i += 2)
			{
				dbItem.BinData.WriteBytes(Convert.ToUInt32(hex.Substring(i, 2), 16), 1);
			}
			dbItem.GetDataFromBuffer(RecordCountOf(item, partition));
		}

		/// <summary>
		/// Takes the values of one field of recordCount records, the reply to a field read ("rs"),
		/// into the field in place of the values it had.
		/// </summary>
		public static void SetFieldData(Iinterrogation interrogator, IdbField field, string reply, int recordCount)
		{
			var data = new clsBinDataBuffer();
			string message = string.Empty;
			if (!data.ParseASCII(reply, ref message))
			{
				MsgBoxResult answer = MsgBoxResult.Ok;
				interrogator.RaiseErrorMessage(message, MsgBoxStyle.Exclamation, ref answer);
				return;
			}
			var dbField = (clsDbField)field;
			dbField.EraseAllTemp(true);
			data.BitPos = 0;
			for (int record = 1; record <= recordCount && data.BitsLeft > 0; record++)
			{
				clsDbItem.ReadField(data, dbField);
			}
		}

		internal static int RecordCountOf(IdbItem item, IdbPartition partition)
		{
			if (item.ItemID == 1 || item.ItemID == 2)
			{
				return item.MaxRecords;
			}
			IdbItem table = partition.Items[1];
			int record = table.Fields["ItemID"].FindLong(item.ItemID);
			return record == -1 ? 0 : table.Fields["CurrentRecordCount"].get_ValueLong(record);
		}
	}
}
