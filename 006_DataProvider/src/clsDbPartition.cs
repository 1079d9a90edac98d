using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using Types;

namespace DataProvider
{
	/// <summary>
	/// One partition of a device's configuration database: its items (clsDbItem) as the schema
	/// defines them. Items 1 and 2 describe the others to the radio: item 1 holds a record for each
	/// item the radio stores (from item 3 on) with its record count and number of fields, item 2 a
	/// record for each of their fields with its type and size.
	/// </summary>
	public class clsDbPartition : IdbPartition
	{
		private readonly colDbItems _items = new colDbItems();

		public int PartitionNumber { get; set; }

		public int DeviceType { get; set; }

		public string Name { get; set; }

		public int Version { get; set; }

		public IcolDbItems Items
		{
			get { return _items; }
		}

		public IdbField get_Field(string fieldId)
		{
			return _items.Field(fieldId);
		}

		#region Schema

		/// <summary>
		/// Reads the ITEMS section of the schema: a header line naming the columns (ID, NAME,
		/// DESCRIPTION, MINRECORDS, MAXRECORDS, INITIALRECORDS, DERIVED, ACCESS, CURSORFIELD),
		/// then a tab-separated line an item.
		/// </summary>
		internal void ReadItems(string[] section, string tierName)
		{
			foreach (var cells in Table(section, string.Empty))
			{
				var item = new clsDbItem
				{
					ItemID = Number(cells, "ID"),
					FirmwareId = Text(cells, "NAME"),
					Description = Text(cells, "DESCRIPTION"),
					MinRecords = Number(cells, "MINRECORDS"),
					MaxRecords = Number(cells, "MAXRECORDS"),
					InitialRecords = Number(cells, "INITIALRECORDS"),
					Derived = Flag(cells, "DERIVED"),
					Access = string.Equals(Text(cells, "ACCESS"), "ReadOnly", StringComparison.OrdinalIgnoreCase) ? ItemAccessType.ReadOnly : ItemAccessType.ReadWrite,
					CursorFieldUIID = Text(cells, "CURSORFIELD")
				};
				_items.Add(item, item.ItemID.ToString(CultureInfo.InvariantCulture));
			}
		}

		/// <summary>
		/// Reads the FIELDS section of the schema: a header line naming the columns (ITEM, NAME,
		/// UIID, INDEX, TYPE (eDataType code), LENGTH (bits, of an element for strings and arrays),
		/// MINELEMENTS, MAXELEMENTS, MIN, MAX, STEP, DEFAULT, UNITS, VALIDATION, COMBOINDEX,
		/// COMBOITEMS, DERIVED, IDTRACKER, MAPPING), then a line a field of an item read before. A
		/// column named with a language, as "COMBOITEMS&lt;fr&gt;", stands in for the plain one in
		/// that language. Returns the fields read.
		/// </summary>
		internal IEnumerable<IdbField> ReadFields(string[] section, string language)
		{
			var fields = new List<IdbField>();
			foreach (var cells in Table(section, language))
			{
				int itemId = Number(cells, "ITEM");
				if (!_items.Exists(itemId))
				{
					continue;
				}
				var field = new clsDbField
				{
					ItemID = itemId,
					FieldName = Text(cells, "NAME"),
					UIID = Text(cells, "UIID"),
					Min = Real(cells, "MIN", 0),
					Max = Real(cells, "MAX", 0),
					Step = Real(cells, "STEP", 1),
					Units = Text(cells, "UNITS"),
					Validation = Text(cells, "VALIDATION"),
					ComboIndex = Text(cells, "COMBOINDEX"),
					ComboItems = Text(cells, "COMBOITEMS"),
					Derived = Flag(cells, "DERIVED"),
					MappingID = Number(cells, "MAPPING")
				};
				field.msngFieldIdx = (float)Real(cells, "INDEX", 0);
				field.mlngLength = Number(cells, "LENGTH");
				field.mlngMinElements = Number(cells, "MINELEMENTS");
				field.mlngMaxElements = Number(cells, "MAXELEMENTS");
				field.mstrIDTrackerUIIDs = Text(cells, "IDTRACKER");
				var type = (eDataType)Number(cells, "TYPE");
				field.DefaultValue = DefaultValue(type, Text(cells, "DEFAULT"));
				// Last: the type makes the value vectors, choosing them by the range and default.
				field.DataType = type;

				_items[itemId].Fields.Add(field, field.FieldName);
				if (!XpaCore.CommonGlobals.IsNullOrEmptyOrUndefined(field.UIID))
				{
					_items.AddUIID(field.UIID, itemId + "." + field.FieldName);
				}
				fields.Add(field);
			}
			return fields;
		}

		/// <summary>
		/// The lines of a schema section (the caller splits it at spaces) as cells by column name.
		/// </summary>
		private static IEnumerable<Dictionary<string, string>> Table(string[] section, string language)
		{
			string[] lines = string.Join(" ", section).Split(new[] { "\r\n", "\n" }, StringSplitOptions.None)
				.Where(line => line.Trim().Length > 0).ToArray();
			if (lines.Length == 0)
			{
				yield break;
			}
			string[] columns = lines[0].Trim().Split('\t');
			foreach (string line in lines.Skip(1))
			{
				string[] values = line.Split('\t');
				var cells = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
				for (int i = 0; i < columns.Length && i < values.Length; i++)
				{
					string column = columns[i];
					int tag = column.IndexOf('<');
					if (tag < 0)
					{
						if (!cells.ContainsKey(column))
						{
							cells[column] = values[i];
						}
					}
					else if (string.Equals(column.Substring(tag + 1).TrimEnd('>'), language, StringComparison.OrdinalIgnoreCase))
					{
						cells[column.Substring(0, tag)] = values[i];
					}
				}
				yield return cells;
			}
		}

		private static string Text(Dictionary<string, string> cells, string column)
		{
			string value;
			return cells.TryGetValue(column, out value) ? value.Trim() : string.Empty;
		}

		private static int Number(Dictionary<string, string> cells, string column)
		{
			return (int)Real(cells, column, 0);
		}

		private static double Real(Dictionary<string, string> cells, string column, double empty)
		{
			string text = Text(cells, column);
			return text.Length == 0 ? empty : double.Parse(text, CultureInfo.InvariantCulture);
		}

		private static bool Flag(Dictionary<string, string> cells, string column)
		{
			string text = Text(cells, column);
			return text == "1" || string.Equals(text, "True", StringComparison.OrdinalIgnoreCase);
		}

		/// <summary>
		/// A number for a numeric field (0 when none is given); the text for strings, and for arrays
		/// their "|"-separated elements.
		/// </summary>
		private static object DefaultValue(eDataType type, string text)
		{
			switch (type)
			{
				case eDataType.String:
				case eDataType.Label:
				case eDataType.Array:
				case eDataType.ArrayNum:
					return text;
			}
			double number = text.Length == 0 ? 0 : double.Parse(text, CultureInfo.InvariantCulture);
			return number == Math.Floor(number) && modProjectGlobals.DoesDoubleFitInLong(number) ? (object)(int)number : number;
		}

		#endregion

		#region Items 1 and 2

		/// <summary>
		/// The items the radio stores, after items 1 and 2, in order of their numbers.
		/// </summary>
		internal IEnumerable<clsDbItem> RadioItems
		{
			get
			{
				return _items.Cast<clsDbItem>().Where(i => !i.Derived && i.ItemID >= 3 && i.ItemID <= 0xFF).OrderBy(i => i.ItemID);
			}
		}

		public void GeneratePhoenixItemOne()
		{
			var table = (clsDbItem)_items[1];
			table.EmptyItem(true);
			foreach (clsDbItem item in RadioItems)
			{
				int record = table.AddRecord(false);
				table.Fields["ItemID"].set_ValueLong(record, item.ItemID);
				table.Fields["CurrentRecordCount"].set_ValueLong(record, item.RecordCount);
				table.Fields["NumberOfFieldGroups"].set_ValueLong(record, item.Fields.Cast<IdbField>().Count(f => !f.Derived));
			}
		}

		public void GeneratePhoenixItemTwo()
		{
			var table = (clsDbItem)_items[2];
			table.EmptyItem(true);
			foreach (clsDbItem item in RadioItems)
			{
				foreach (clsDbField field in item.Fields.Cast<clsDbField>().Where(f => !f.Derived))
				{
					int record = table.AddRecord(false);
					table.Fields["ItemID"].set_ValueLong(record, item.ItemID);
					table.Fields["FieldIndex"].set_ValueLong(record, field.Index);
					table.Fields["DataType"].set_ValueLong(record, (int)field.DataType);
					table.Fields["FieldLength"].set_ValueLong(record, field.mlngLength);
					table.Fields["MaxElements"].set_ValueLong(record, field.mlngMaxElements);
				}
			}
		}

		/// <summary>
		/// Takes into each item the data of its RPIString, read from the radio.
		/// </summary>
		public void GetDataFromRPIstrings()
		{
			foreach (IdbItem item in _items.Cast<IdbItem>().OrderBy(i => i.ItemID))
			{
				if (item.RPIString != null)
				{
					modPhoenixRPIProcessing.GetDataFromRPIstring(item, this);
				}
			}
		}

		#endregion

		#region Data

		public void Commit()
		{
			foreach (clsDbItem item in _items)
			{
				item.Commit();
			}
		}

		public void Rollback()
		{
			foreach (IdbItem item in _items)
			{
				item.Rollback();
			}
			InitialiseIDTrackerLists();
		}

		public void InitialiseIDTrackerLists()
		{
			foreach (IdbItem item in _items)
			{
				foreach (IdbField field in item.Fields)
				{
					field.InitialiseIdTracker(this);
				}
			}
		}

		public void ClearItemValues(int itemNr, bool blnRebuildIds = true)
		{
			if (_items.Exists(itemNr))
			{
				_items[itemNr].EmptyItem(blnRebuildIds);
			}
		}

		/// <summary>
		/// Copies the values of each item into the destination's item of the same number, field by
		/// field of the same name; returns "item.field" for each field that has no place there or
		/// whose values do not fit it.
		/// </summary>
		public IEnumerable<string> CopyToProvider(IdbPartition destination, bool copyDerived = true)
		{
			var unmatched = new List<string>();
			foreach (clsDbItem item in _items)
			{
				if (item.Derived && !copyDerived)
				{
					continue;
				}
				var fields = item.Fields.Cast<clsDbField>().Where(f => copyDerived || !f.Derived).ToList();
				if (!destination.Items.Exists(item.ItemID))
				{
					unmatched.AddRange(fields.Select(f => item.ItemID + "." + f.FieldName));
					continue;
				}
				var target = (clsDbItem)destination.Items[item.ItemID];
				target.EmptyItem(true);
				foreach (clsDbField field in fields)
				{
					if (!target.Fields.Exists(field.FieldName) || !field.CopyToField((clsDbField)target.Fields[field.FieldName]))
					{
						unmatched.Add(item.ItemID + "." + field.FieldName);
					}
				}
				target.RebuildItem();
				// An item holds at least the destination schema's minimum of records (defaults).
				while (target.RecordCount < target.MinRecords)
				{
					target.AddRecord();
				}
			}
			return unmatched;
		}

		public bool SaveFile(string FileName, string Tier, string DBVersion, string Comments, string password)
		{
			return modReadWrite.AppendPartition(FileName, this);
		}

		#endregion

		#region By UIID

		private IdbItem ItemOf(string uiid)
		{
			return _items.GetItemByUiid(uiid);
		}

		public string get_GetComboItemsStringByUIID(string UIID)
		{
			return get_Field(UIID).ComboItems;
		}

		public string GetComboIndexByUIID(string UIID)
		{
			return get_Field(UIID).ComboIndex;
		}

		public object GetDefaultValueByUIID(string UIID)
		{
			return get_Field(UIID).DefaultValue;
		}

		public double GetMaxRangeByUIID(string UIID)
		{
			return get_Field(UIID).Max;
		}

		public double GetMinRangeByUIID(string UIID)
		{
			return get_Field(UIID).Min;
		}

		public double GetStepByUIID(string UIID)
		{
			return get_Field(UIID).Step;
		}

		public string GetUnitsByUIID(string UIID)
		{
			return get_Field(UIID).Units;
		}

		public string GetUIValidationByUIID(string UIID)
		{
			return get_Field(UIID).Validation;
		}

		public string GetItemNameByItemNr(int itemId)
		{
			return _items.Exists(itemId) ? _items[itemId].Description : string.Empty;
		}

		public bool CopyRecordByUIID(string UIID, int SourceRecordNr, int DestRecordNr)
		{
			IdbItem item = ItemOf(UIID);
			if (SourceRecordNr < 1 || SourceRecordNr > item.RecordCount)
			{
				return false;
			}
			item.CopyRecordToItem(SourceRecordNr, item, DestRecordNr);
			return true;
		}

		public void SortByUIID(string uiid, ref int cursorPos)
		{
			ItemOf(uiid).SortValuesByField(new[] { get_Field(uiid) }, ref cursorPos);
		}

		public bool InsertRecordByUIID(string UIID, int RecordNr)
		{
			IdbItem item = ItemOf(UIID);
			if (RecordNr < 1 || RecordNr > item.RecordCount + 1)
			{
				return false;
			}
			item.InsertRecord(RecordNr);
			return true;
		}

		public bool DeleteRecordsByUIID(string uiid, IEnumerable<int> recordNumbers)
		{
			return ItemOf(uiid).DeleteRecords(recordNumbers);
		}

		public bool AddRecordByUIID(string UIID)
		{
			return _items.DoesUiidExist(UIID) && ItemOf(UIID).AddRecord() > 0;
		}

		#endregion
	}
}
