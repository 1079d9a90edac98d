using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using ComVectorLib1;
using Types;

namespace DataProvider
{
	/// <summary>
	/// An item of the configuration database: a table whose columns are its fields (clsDbField)
	/// and whose rows are the records, numbered from 1. Every field holds one value a record in its
	/// working vectors (Temp); Commit copies them to the committed ones (Shadow) and Rollback takes
	/// them back. For the radio the non-derived fields of each record are packed into BinData (see
	/// clsBinDataBuffer) in the order of the item's fields.
	/// </summary>
	public class clsDbItem : IdbItem
	{
		private readonly colDbFields _fields = new colDbFields();
		private readonly clsBinDataBuffer _binData = new clsBinDataBuffer();
		private int _initialRecords;

		public event EventHandler<EventArgs> RecordCountChanged;

		#region Definition

		public int ItemID { get; set; }

		/// <summary>
		/// The item's name in the radio's database, by which table defaults name it.
		/// </summary>
		public string FirmwareId { get; internal set; }

		public string Description { get; internal set; }

		public bool Derived { get; set; }

		public ItemAccessType Access { get; set; }

		public int MaxRecords { get; set; }

		public int MinRecords { get; set; }

		/// <summary>
		/// The records a new database starts with: as many as the record defaults give when they
		/// are used as initial records, else the schema's number.
		/// </summary>
		public int InitialRecords
		{
			get
			{
				if (UseRecordDefaultsAsInitialRecords)
				{
					return Fields.Cast<clsDbField>().Select(f => f.RecordDefArray.Length).DefaultIfEmpty(0).Max();
				}
				return _initialRecords;
			}
			internal set { _initialRecords = value; }
		}

		public bool UseRecordDefaultsAsInitialRecords { get; set; }

		/// <summary>
		/// The UIID of the field whose value the host keeps the cursor on; CursorFieldObj is that
		/// field, resolved when the schema is read.
		/// </summary>
		public string CursorFieldUIID { get; internal set; }

		internal IdbField CursorFieldObj { get; set; }

		public IcolDbFields Fields
		{
			get { return _fields; }
		}

		public IdbField this[string strKey]
		{
			get { return Field(strKey); }
		}

		/// <summary>
		/// The item's data as read from or to be written to the radio, as the hex of its packets.
		/// </summary>
		public string RPIString { get; set; }

		internal clsBinDataBuffer BinData
		{
			get { return _binData; }
		}

		/// <summary>
		/// Set when BinData holds data read from the radio that is not yet taken into the fields.
		/// </summary>
		internal bool PendingDecode { get; set; }

		#endregion

		#region Records

		public int RecordCount
		{
			get { return _fields.Count == 0 ? 0 : Math.Max(0, _fields.First().RecordCount); }
		}

		public IEnumerable<int> RecordNumbers
		{
			get { return Enumerable.Range(1, RecordCount); }
		}

		public int AddRecord()
		{
			return AddRecord(true);
		}

		/// <summary>
		/// Appends a record of default values (the record's own defaults where the table gives
		/// them) and returns its number; notify tells the host's rows of the new count.
		/// </summary>
		internal int AddRecord(bool notify)
		{
			int recordNumber = RecordCount + 1;
			foreach (clsDbField field in Fields)
			{
				InsertDefault(field, recordNumber, true);
			}
			if (notify)
			{
				OnRecordCountChanged();
			}
			return recordNumber;
		}

		public int AddRecordWithoutDefaults()
		{
			int recordNumber = RecordCount + 1;
			foreach (clsDbField field in Fields)
			{
				InsertDefault(field, recordNumber, false);
			}
			OnRecordCountChanged();
			return recordNumber;
		}

		public void InsertRecord(int lngRecordNr)
		{
			foreach (clsDbField field in Fields)
			{
				InsertDefault(field, lngRecordNr, true);
			}
			OnRecordCountChanged();
		}

		/// <summary>
		/// Inserts a copy of a record before the record lngDestRecord (or appends it after the
		/// last one).
		/// </summary>
		public bool InsertFrom(int lngSourceRecord, int lngDestRecord)
		{
			if (lngSourceRecord < 1 || lngSourceRecord > RecordCount || lngDestRecord < 1 || lngDestRecord > RecordCount + 1)
			{
				return false;
			}
			int source = lngSourceRecord >= lngDestRecord ? lngSourceRecord + 1 : lngSourceRecord;
			foreach (clsDbField field in Fields)
			{
				InsertDefault(field, lngDestRecord, false);
				CopyValue(field, source, field, lngDestRecord);
			}
			OnRecordCountChanged();
			return true;
		}

		public bool DeleteRecord(int recordNumber)
		{
			return DeleteRecords(new[] { recordNumber });
		}

		public bool DeleteRecords(IEnumerable<int> recordNumbers)
		{
			var records = recordNumbers.Distinct().OrderByDescending(r => r).ToList();
			if (records.Any(r => r < 1 || r > RecordCount))
			{
				return false;
			}
			foreach (int record in records)
			{
				foreach (clsDbField field in Fields)
				{
					RemoveValue(field, record);
				}
			}
			OnRecordCountChanged();
			return true;
		}

		public bool MoveRecordUp(int recordNumber)
		{
			if (recordNumber <= 1 || recordNumber > RecordCount)
			{
				return false;
			}
			foreach (IdbField field in Fields)
			{
				field.MoveRecordUp(recordNumber);
			}
			return true;
		}

		public bool MoveRecordDown(int recordNumber)
		{
			if (recordNumber < 1 || recordNumber >= RecordCount)
			{
				return false;
			}
			foreach (IdbField field in Fields)
			{
				field.MoveRecordDown(recordNumber);
			}
			return true;
		}

		public void EmptyItem(bool rebuildIdTrackers = true)
		{
			foreach (clsDbField field in Fields)
			{
				field.EraseAllTemp(rebuildIdTrackers);
			}
			OnRecordCountChanged();
		}

		/// <summary>
		/// Sets every field of the record to its default, but for the fields named.
		/// </summary>
		public void ResetToDefault(int recordNumber, params string[] fieldNamesToIgnore)
		{
			foreach (IdbField field in Fields)
			{
				if (!fieldNamesToIgnore.Any(n => IsNamed(field, n)) && field.VectorType != VType.VTUndefined)
				{
					field.ResetToDefault(recordNumber, true);
				}
			}
		}

		public void Rollback()
		{
			foreach (clsDbField field in Fields)
			{
				Replace(field, true);
			}
			OnRecordCountChanged();
		}

		internal void Commit()
		{
			foreach (clsDbField field in Fields)
			{
				Replace(field, false);
			}
		}

		/// <summary>
		/// Gives every field as many records as the item has, defaults filling the fields that have
		/// fewer (a field the data did not hold).
		/// </summary>
		public void RebuildItem()
		{
			int records = Fields.Cast<IdbField>().Select(f => f.RecordCount).DefaultIfEmpty(0).Max();
			foreach (clsDbField field in Fields)
			{
				while (field.VectorType != VType.VTUndefined && field.RecordCount < records)
				{
					InsertDefault(field, field.RecordCount + 1, true);
				}
			}
			OnRecordCountChanged();
		}

		public void RefreshUi()
		{
			if (modProjectGlobals.gblnUpdateUI && CursorFieldObj != null && !XpaCore.CommonGlobals.IsNullOrEmptyOrUndefined(CursorFieldObj.UIID))
			{
				modProjectGlobals.gobjMsg.RefreshGridByUIID(CursorFieldObj.UIID);
			}
		}

		private void OnRecordCountChanged()
		{
			var handler = RecordCountChanged;
			if (handler != null)
			{
				handler(this, EventArgs.Empty);
			}
		}

		#endregion

		#region Sorting

		public int SortValuesByField(params string[] fieldIds)
		{
			int cursorPos = 1;
			SortValuesByField(fieldIds.Select(Field).ToArray(), ref cursorPos);
			return cursorPos;
		}

		/// <summary>
		/// Orders the records by the fields given (the first one first); cursorPos follows its
		/// record to the place it is sorted to.
		/// </summary>
		public void SortValuesByField(IdbField[] fields, ref int cursorPos)
		{
			var order = RecordNumbers.OrderBy(r => 0);
			foreach (IdbField key in fields)
			{
				IdbField field = key;
				order = field.VectorType == VType.VTString
					? order.ThenBy(r => field.get_ValueString(r), field.NaturalSort ? (IComparer<string>)new XpaCore.NaturalSortComparer() : StringComparer.Ordinal)
					: order.ThenBy(r => field.get_ValueDouble(r));
			}
			int[] sorted = order.ToArray();
			foreach (clsDbField field in Fields)
			{
				IList values = Temp(field);
				if (values == null)
				{
					continue;
				}
				object[] before = values.Cast<object>().ToArray();
				for (int i = 0; i < sorted.Length; i++)
				{
					values[i] = before[sorted[i] - 1];
				}
			}
			int cursor = cursorPos;
			cursorPos = Array.IndexOf(sorted, cursor) + 1;
		}

		#endregion

		#region Searching

		public int CountMatchesLong(string strFieldName, int lngFind)
		{
			return Field(strFieldName).CountMatchesLong(lngFind);
		}

		public int CountMatchesDouble(string strFieldName, double dblFind)
		{
			return Field(strFieldName).CountMatchesDouble(dblFind);
		}

		public int CountMatchesString(string strFieldName, string strFind)
		{
			return Field(strFieldName).CountMatchesString(strFind);
		}

		public bool FindMatchesLong(string strFieldName, int lngVal, ref int[] lngRet)
		{
			return Field(strFieldName).FindMatchesLong(lngVal, ref lngRet);
		}

		public bool FindMatchesDouble(string strFieldName, double dblVal, ref int[] lngRet)
		{
			return Field(strFieldName).FindMatchesDouble(dblVal, ref lngRet);
		}

		public bool FindMatchesString(string strFieldName, string strVal, ref int[] lngRet)
		{
			return Field(strFieldName).FindMatchesString(strVal, ref lngRet);
		}

		public int[] FindMatches(string[] fields, object[] values)
		{
			return Matches(fields, values, false).ToArray();
		}

		public bool FindMatches(string[] fields, object[] values, ref int[] arrlngHits)
		{
			arrlngHits = FindMatches(fields, values);
			return arrlngHits.Length > 0;
		}

		public int FindMatch(string[] fields, object[] values, MatchType matchType)
		{
			return Pick(Matches(fields, values, false).ToList(), matchType);
		}

		public int FindMatch(string field, object value, MatchType matchType)
		{
			return FindMatch(new[] { field }, new[] { value }, matchType);
		}

		public int FindMatchIgnoreCase(string[] fields, object[] values, MatchType matchType)
		{
			return Pick(Matches(fields, values, true).ToList(), matchType);
		}

		public int FindMatchIgnoreCase(string field, object value, MatchType matchType)
		{
			return FindMatchIgnoreCase(new[] { field }, new[] { value }, matchType);
		}

		/// <summary>
		/// Finds the record holding the values in records sorted by those fields; 0 when none does.
		/// </summary>
		public int FindMatchBinary(string[] fields, object[] values)
		{
			IdbField[] keys = fields.Select(Field).ToArray();
			int low = 1, high = RecordCount;
			while (low <= high)
			{
				int middle = (low + high) / 2;
				int comparison = 0;
				for (int i = 0; i < keys.Length && comparison == 0; i++)
				{
					comparison = Compare(keys[i], middle, values[i]);
				}
				if (comparison == 0)
				{
					return middle;
				}
				if (comparison < 0)
				{
					low = middle + 1;
				}
				else
				{
					high = middle - 1;
				}
			}
			return 0;
		}

		public int FindMatchBinary(string field, object value, MatchType matchType)
		{
			return FindMatchBinary(new[] { field }, new[] { value });
		}

		/// <summary>
		/// The number of the first record holding the id, counted from 1 or from 0 as eBase says;
		/// -1 when no record holds it.
		/// </summary>
		public int FindRecNumOfId(string strFieldName, int lngID, CVOptBase eBase)
		{
			int record = Field(strFieldName).FindLong(lngID);
			return record == -1 ? -1 : record - 1 + (int)eBase;
		}

		public bool GetMatchingValuesListLong(string strFieldName, int[] lngListVals, ref int[] lngRecs)
		{
			return MatchingRecords(strFieldName, r => lngListVals.Contains(Field(strFieldName).get_ValueLong(r)), ref lngRecs);
		}

		public bool GetMatchingValuesListDouble(string strFieldName, double[] dblListVals, ref int[] lngRecs)
		{
			return MatchingRecords(strFieldName, r => dblListVals.Contains(Field(strFieldName).get_ValueDouble(r)), ref lngRecs);
		}

		public bool GetMatchingValuesListString(string strFieldName, string[] strListVals, ref int[] lngRecs)
		{
			return MatchingRecords(strFieldName, r => strListVals.Contains(Field(strFieldName).get_ValueString(r)), ref lngRecs);
		}

		public bool GetMatchingRecordsRangeLong(string strFieldName, int lngMin, int lngMax, ref int[] lngRecs)
		{
			return MatchingRecords(strFieldName, r => Field(strFieldName).get_ValueLong(r) >= lngMin && Field(strFieldName).get_ValueLong(r) <= lngMax, ref lngRecs);
		}

		public bool GetMatchingRecordsRangeDouble(string strFieldName, double dblMin, double dblMax, ref int[] lngRecs)
		{
			return MatchingRecords(strFieldName, r => Field(strFieldName).get_ValueDouble(r) >= dblMin && Field(strFieldName).get_ValueDouble(r) <= dblMax, ref lngRecs);
		}

		public object[] GetValuesAtRecNums(int[] lngMatchRec, string resultField)
		{
			IdbField field = Field(resultField);
			return lngMatchRec.Select(r => Value(field, r)).ToArray();
		}

		public object[,] GetValuesAtRecNums(int[] lngMatchRec, string[] resultFields)
		{
			var values = new object[lngMatchRec.Length, resultFields.Length];
			for (int i = 0; i < lngMatchRec.Length; i++)
			{
				for (int j = 0; j < resultFields.Length; j++)
				{
					values[i, j] = Value(Field(resultFields[j]), lngMatchRec[i]);
				}
			}
			return values;
		}

		/// <summary>
		/// The values of resultField at those of the records given whose filter field holds (or,
		/// reversed, does not hold) the value; false when there are none.
		/// </summary>
		public bool GetValuesAtRecNumsByFilterLong(string strFilterFieldName, int lngFilterVal, bool blnReverseFilter, int[] lngMatchRec, ref object[] retArray, string resultField)
		{
			IdbField filter = Field(strFilterFieldName);
			retArray = GetValuesAtRecNums(lngMatchRec.Where(r => (filter.get_ValueLong(r) == lngFilterVal) != blnReverseFilter).ToArray(), resultField);
			return retArray.Length > 0;
		}

		private IEnumerable<int> Matches(string[] fields, object[] values, bool ignoreCase)
		{
			IdbField[] keys = fields.Select(Field).ToArray();
			return RecordNumbers.Where(r => keys.Select((key, i) => Equal(key, r, values[i], ignoreCase)).All(equal => equal));
		}

		private static int Pick(List<int> records, MatchType matchType)
		{
			switch (matchType)
			{
				case MatchType.mtUnique:
					return records.Count == 1 ? records[0] : 0;
				case MatchType.mtLast:
					return records.Count > 0 ? records.Last() : 0;
				default:
					return records.Count > 0 ? records[0] : 0;
			}
		}

		private bool MatchingRecords(string fieldName, Func<int, bool> matches, ref int[] records)
		{
			records = RecordNumbers.Where(matches).ToArray();
			return records.Length > 0;
		}

		private static bool Equal(IdbField field, int record, object value, bool ignoreCase)
		{
			if (field.VectorType == VType.VTString)
			{
				return string.Equals(field.get_ValueString(record), Convert.ToString(value), ignoreCase ? StringComparison.OrdinalIgnoreCase : StringComparison.Ordinal);
			}
			return field.get_ValueDouble(record) == Convert.ToDouble(value);
		}

		private static int Compare(IdbField field, int record, object value)
		{
			if (field.VectorType == VType.VTString)
			{
				return string.CompareOrdinal(field.get_ValueString(record), Convert.ToString(value));
			}
			return field.get_ValueDouble(record).CompareTo(Convert.ToDouble(value));
		}

		#endregion

		#region Changing and filtering records

		public void UpdateRecordsLong(string strFieldName, int[] lngRecs, int lngVal)
		{
			foreach (int record in lngRecs)
			{
				Field(strFieldName).set_ValueLong(record, lngVal);
			}
		}

		public void UpdateRecordsDouble(string strFieldName, int[] lngRecs, double dblVal)
		{
			foreach (int record in lngRecs)
			{
				Field(strFieldName).set_ValueDouble(record, dblVal);
			}
		}

		public void UpdateRecordsString(string strFieldName, int[] lngRecs, string strVal)
		{
			foreach (int record in lngRecs)
			{
				Field(strFieldName).set_ValueString(record, strVal);
			}
		}

		/// <summary>
		/// In the records whose parent field holds parentId, changes the child field's oldValue to
		/// newValue.
		/// </summary>
		public void ChangeFieldValues(string parentFieldId, int parentId, string childFieldId, int oldValue, int newValue)
		{
			IdbField parent = Field(parentFieldId);
			IdbField child = Field(childFieldId);
			foreach (int record in RecordNumbers.Where(r => parent.get_ValueLong(r) == parentId && child.get_ValueLong(r) == oldValue).ToList())
			{
				child.set_ValueLong(record, newValue);
			}
		}

		public void EmptyItemByFilterLong(string strFieldName, int lngVal, bool rebuildIdTrackers = true)
		{
			DeleteRecords(Field(strFieldName).FindMatchesLong(lngVal) ?? new int[0]);
		}

		public void EmptyItemByFilterDouble(string strFieldName, double dblVal, bool rebuildIdTrackers = true)
		{
			int[] records = null;
			Field(strFieldName).FindMatchesDouble(dblVal, ref records);
			DeleteRecords(records ?? new int[0]);
		}

		public void EmptyItemByFilterString(string strFieldName, string strVal, bool rebuildIdTrackers = true)
		{
			DeleteRecords(Field(strFieldName).FindMatchesString(strVal) ?? new int[0]);
		}

		public bool EmptyItemByFilter(string[] arrFields, object[] arrValues)
		{
			int[] records = FindMatches(arrFields, arrValues);
			return records.Length > 0 && DeleteRecords(records);
		}

		#endregion

		#region Copying

		public void CopyToItem(IdbItem objDestItem)
		{
			CopyRecordsToItem(objDestItem, RecordNumbers.ToArray(), string.Empty);
		}

		/// <summary>
		/// Appends the records to the destination; a field there matches a field here whose name
		/// differs from it only by the text difference (as "X" and "X_TRUNKED").
		/// </summary>
		public void CopyToItem(IdbItem objDestItem, string difference)
		{
			CopyRecordsToItem(objDestItem, RecordNumbers.ToArray(), difference);
		}

		public void CopyToItemByFilterLong(IdbItem objDestItem, string strFieldName, int lngVal)
		{
			CopyToItemByFilterLong(objDestItem, strFieldName, lngVal, string.Empty);
		}

		public void CopyToItemByFilterLong(IdbItem objDestItem, string strFieldName, int lngVal, string difference)
		{
			CopyRecordsToItem(objDestItem, Field(strFieldName).FindMatchesLong(lngVal) ?? new int[0], difference);
		}

		public void CopyToItemByFilterDouble(IdbItem objDestItem, string strFieldName, double dblVal)
		{
			int[] records = null;
			Field(strFieldName).FindMatchesDouble(dblVal, ref records);
			CopyRecordsToItem(objDestItem, records ?? new int[0], string.Empty);
		}

		public void CopyToItemByFilterString(IdbItem objDestItem, string strFieldName, string strVal)
		{
			CopyRecordsToItem(objDestItem, Field(strFieldName).FindMatchesString(strVal) ?? new int[0], string.Empty);
		}

		public bool CopyToItemByFilter(IdbItem objDestItem, string[] arrFields, object[] arrValues)
		{
			return CopyToItemByFilter(objDestItem, arrFields, arrValues, string.Empty);
		}

		public bool CopyToItemByFilter(IdbItem objDestItem, string[] arrFields, object[] arrValues, string difference)
		{
			int[] records = FindMatches(arrFields, arrValues);
			CopyRecordsToItem(objDestItem, records, difference);
			return records.Length > 0;
		}

		public void CopyRecordsToItem(IdbItem objDestItem, int[] lngRecs)
		{
			CopyRecordsToItem(objDestItem, lngRecs, string.Empty);
		}

		/// <summary>
		/// Copies a record into the destination's record lngDestRec, adding records there up to it.
		/// </summary>
		public void CopyRecordToItem(int lngSrcRec, IdbItem objDestItem, int lngDestRec)
		{
			var destination = (clsDbItem)objDestItem;
			while (destination.RecordCount < lngDestRec)
			{
				destination.AddRecord(true);
			}
			foreach (var pair in FieldPairs(destination, string.Empty))
			{
				CopyValue(pair.Key, lngSrcRec, pair.Value, lngDestRec);
			}
		}

		/// <summary>
		/// Replaces the destination's records with these.
		/// </summary>
		public void CopyToItemOverwrite(IdbItem objDestItem)
		{
			if (ReferenceEquals(objDestItem, this))
			{
				return;
			}
			objDestItem.EmptyItem(true);
			CopyToItem(objDestItem);
		}

		/// <summary>
		/// Appends the records that differ from the defaults in at least one field.
		/// </summary>
		public void CopyNonDefaultsToItem(IdbItem objDestItem)
		{
			CopyRecordsToItem(objDestItem, RecordNumbers.Where(r => Fields.Cast<IdbField>().Any(f => f.VectorType != VType.VTUndefined && !f.IsDefault(r))).ToArray(), string.Empty);
		}

		/// <summary>
		/// Copies into the destination's record the fields of the source record that are not at
		/// their defaults.
		/// </summary>
		public void CopyRecordNonDefaultsToItem(IdbItem objDestItem, int lngSrcInd, int lngDestInd)
		{
			foreach (var pair in FieldPairs((clsDbItem)objDestItem, string.Empty).Where(p => !p.Key.IsDefault(lngSrcInd)))
			{
				CopyValue(pair.Key, lngSrcInd, pair.Value, lngDestInd);
			}
		}

		private void CopyRecordsToItem(IdbItem objDestItem, int[] records, string difference)
		{
			var destination = (clsDbItem)objDestItem;
			var pairs = FieldPairs(destination, difference).ToList();
			foreach (int record in records)
			{
				int destinationRecord = destination.AddRecord(false);
				foreach (var pair in pairs)
				{
					CopyValue(pair.Key, record, pair.Value, destinationRecord);
				}
			}
			destination.OnRecordCountChanged();
		}

		private IEnumerable<KeyValuePair<clsDbField, clsDbField>> FieldPairs(clsDbItem destination, string difference)
		{
			foreach (clsDbField target in destination.Fields)
			{
				clsDbField source = Fields.Cast<clsDbField>().FirstOrDefault(f => SameName(f.FieldName, target.FieldName, difference));
				if (source != null)
				{
					yield return new KeyValuePair<clsDbField, clsDbField>(source, target);
				}
			}
		}

		private static bool SameName(string name, string otherName, string difference)
		{
			if (string.IsNullOrEmpty(difference))
			{
				return string.Equals(name, otherName, StringComparison.OrdinalIgnoreCase);
			}
			return string.Equals(name.Replace(difference, string.Empty), otherName.Replace(difference, string.Empty), StringComparison.OrdinalIgnoreCase);
		}

		#endregion

		#region Field values

		/// <summary>
		/// A field of the item by its name or its UIID; an undefined field when it has neither.
		/// </summary>
		internal IdbField Field(string id)
		{
			if (Fields.Exists(id))
			{
				return Fields[id];
			}
			return Fields.Cast<IdbField>().FirstOrDefault(f => string.Equals(f.UIID, id, StringComparison.OrdinalIgnoreCase))
				?? clsDbField.UndefinedField(id);
		}

		private static bool IsNamed(IdbField field, string id)
		{
			return string.Equals(field.FieldName, id, StringComparison.OrdinalIgnoreCase) || string.Equals(field.UIID, id, StringComparison.OrdinalIgnoreCase);
		}

		/// <summary>
		/// The working values of a field, indexed from 0; null for an undefined field.
		/// </summary>
		private static IList Temp(clsDbField field)
		{
			switch (field.VectorType)
			{
				case VType.VTLong:
					return field.mvlTemp;
				case VType.VTString:
					return field.mvsTemp;
				case VType.VTDouble:
					return field.mvdTemp;
				case VType.VTNumList:
					return field.mvvlTemp;
				case VType.VTDoubleList:
					return field.mvvdTemp;
			}
			return null;
		}

		private static IList Shadow(clsDbField field)
		{
			switch (field.VectorType)
			{
				case VType.VTLong:
					return field.mvlShadow;
				case VType.VTString:
					return field.mvsShadow;
				case VType.VTDouble:
					return field.mvdShadow;
				case VType.VTNumList:
					return field.mvvlShadow;
				case VType.VTDoubleList:
					return field.mvvdShadow;
			}
			return null;
		}

		/// <summary>
		/// Copies the working values to the committed ones, or back (rollback); lists are copied
		/// element by element so that neither side changes with the other.
		/// </summary>
		private static void Replace(clsDbField field, bool rollback)
		{
			IList from = rollback ? Shadow(field) : Temp(field);
			IList to = rollback ? Temp(field) : Shadow(field);
			if (from == null)
			{
				return;
			}
			to.Clear();
			foreach (object value in from)
			{
				to.Add(Copy(value));
			}
		}

		private static object Copy(object value)
		{
			var numbers = value as VLong;
			if (numbers != null)
			{
				var copy = new VLong { OptionBase = numbers.OptionBase };
				copy.AddRange(numbers);
				return copy;
			}
			var doubles = value as VDouble;
			if (doubles != null)
			{
				var copy = new VDouble { OptionBase = doubles.OptionBase };
				copy.AddRange(doubles);
				return copy;
			}
			return value;
		}

		private static object Value(IdbField field, int record)
		{
			switch (field.VectorType)
			{
				case VType.VTLong:
					return field.get_ValueLong(record);
				case VType.VTDouble:
					return field.get_ValueDouble(record);
				case VType.VTNumList:
					return field.get_ValueNumList(record);
				case VType.VTDoubleList:
					return field.get_ValueDblList(record);
			}
			return field.get_ValueString(record);
		}

		/// <summary>
		/// Puts a record of default values at recordNumber in the field (the record's own default
		/// with useRecordDefaults), the ID tracker and the host told of it.
		/// </summary>
		private static void InsertDefault(clsDbField field, int recordNumber, bool useRecordDefaults)
		{
			IList values = Temp(field);
			if (values == null)
			{
				return;
			}
			switch (field.VectorType)
			{
				case VType.VTLong:
				case VType.VTDouble:
					// -1 is no ID, so setting the default frees none.
					values.Insert(recordNumber - 1, field.VectorType == VType.VTLong ? (object)(-1) : -1.0);
					field.ResetToDefault(recordNumber, useRecordDefaults);
					break;
				case VType.VTString:
					values.Insert(recordNumber - 1, string.Empty);
					field.ResetToDefault(recordNumber, useRecordDefaults);
					break;
				case VType.VTNumList:
					values.Insert(recordNumber - 1, Copy(field.DefaultValueNumList ?? new VLong()));
					break;
				case VType.VTDoubleList:
					values.Insert(recordNumber - 1, Copy(field.DefaultValueDoubleList ?? new VDouble()));
					break;
			}
		}

		/// <summary>
		/// Removes a record from the field, giving its ID back to the field's ID tracker.
		/// </summary>
		private static void RemoveValue(clsDbField field, int recordNumber)
		{
			IList values = Temp(field);
			if (values == null)
			{
				return;
			}
			if (field.mblnUpdatesOtherFields && field.VectorType == VType.VTLong)
			{
				int id = field.mvlTemp[recordNumber];
				int used = field.mUsedIDTrackerIDs.Find(id);
				if (id != -1 && used != -1)
				{
					field.mUsedIDTrackerIDs.Remove(used);
					if (field.mAvailableIDTrackerIDs.Find(id) == -1)
					{
						field.mAvailableIDTrackerIDs.Add(id);
					}
				}
			}
			values.RemoveAt(recordNumber - 1);
		}

		private static void CopyValue(IdbField source, int sourceRecord, IdbField destination, int destinationRecord)
		{
			switch (destination.VectorType)
			{
				case VType.VTLong:
					destination.set_ValueLong(destinationRecord, source.get_ValueLong(sourceRecord));
					break;
				case VType.VTDouble:
					destination.set_ValueDouble(destinationRecord, source.get_ValueDouble(sourceRecord));
					break;
				case VType.VTString:
					destination.set_ValueString(destinationRecord, source.get_ValueString(sourceRecord));
					break;
				case VType.VTNumList:
					destination.set_ValueNumList(destinationRecord, (VLong)Copy(source.get_ValueNumList(sourceRecord)));
					break;
				case VType.VTDoubleList:
					destination.set_ValueDblList(destinationRecord, (VDouble)Copy(source.get_ValueDblList(sourceRecord) ?? new VDouble()));
					break;
			}
		}

		#endregion

		#region Radio data

		/// <summary>
		/// The bits a record takes at most: the sum of the sizes of the non-derived fields.
		/// </summary>
		internal int RecordLength()
		{
			return RadioFields.Sum(f => FieldBits(f));
		}

		/// <summary>
		/// Packs the records into BinData from its start; an item always takes at least one byte,
		/// so that an empty item is written too.
		/// </summary>
		internal void SetDataToBuffer()
		{
			BinData.Length = 0;
			BinData.BitPos = 0;
			var fields = RadioFields.ToList();
			foreach (int record in RecordNumbers)
			{
				foreach (clsDbField field in fields)
				{
					WriteField(field, record);
				}
			}
			BinData.WriteBits(0, (8 - BinData.BitPos % 8) % 8);
			BinData.Length = Math.Max(1, BinData.BitPos / 8);
			BinData.CursorPos = 0;
		}

		/// <summary>
		/// Replaces the records with the first recordCount records packed in BinData, as many as it
		/// holds; derived fields take their defaults.
		/// </summary>
		internal void GetDataFromBuffer(int recordCount)
		{
			foreach (clsDbField field in Fields)
			{
				field.EraseAllTemp(true);
			}
			BinData.BitPos = 0;
			var fields = RadioFields.ToList();
			int recordLength = RecordLength();
			for (int record = 1; record <= recordCount && recordLength > 0 && BinData.BitsLeft >= MinimumBits(fields); record++)
			{
				foreach (clsDbField field in fields)
				{
					ReadField(BinData, field);
				}
			}
			int records = fields.Count == 0 ? 0 : fields[0].RecordCount;
			foreach (clsDbField field in Fields.Cast<clsDbField>().Where(f => f.Derived))
			{
				while (field.VectorType != VType.VTUndefined && field.RecordCount < records)
				{
					InsertDefault(field, field.RecordCount + 1, true);
				}
			}
			PendingDecode = false;
			OnRecordCountChanged();
		}

		private IEnumerable<clsDbField> RadioFields
		{
			get { return Fields.Cast<clsDbField>().Where(f => !f.Derived && f.VectorType != VType.VTUndefined); }
		}

		private static bool IsString(clsDbField field)
		{
			return field.DataType == eDataType.String || field.DataType == eDataType.Label;
		}

		private static bool IsFixedLength(clsDbField field)
		{
			return field.DataType == eDataType.Label || field.DataType == eDataType.ArrayNum;
		}

		private static bool HasElements(clsDbField field)
		{
			return IsString(field) || field.DataType == eDataType.Array || field.DataType == eDataType.ArrayNum;
		}

		private static int ElementBits(clsDbField field)
		{
			return field.mlngLength > 0 ? field.mlngLength : 8;
		}

		/// <summary>
		/// The bits of the element count in front of a variable-length value.
		/// </summary>
		private static int CountBits(clsDbField field)
		{
			int bits = 1;
			while ((1L << bits) <= field.mlngMaxElements)
			{
				bits++;
			}
			return bits;
		}

		private static int FieldBits(clsDbField field)
		{
			if (!HasElements(field))
			{
				return field.mlngLength;
			}
			return (IsFixedLength(field) ? 0 : CountBits(field)) + field.mlngMaxElements * ElementBits(field);
		}

		private static int MinimumBits(IEnumerable<clsDbField> fields)
		{
			return fields.Sum(f => HasElements(f) ? (IsFixedLength(f) ? FieldBits(f) : CountBits(f)) : f.mlngLength);
		}

		private void WriteField(clsDbField field, int record)
		{
			if (!HasElements(field))
			{
				long value = field.VectorType == VType.VTDouble ? (long)Math.Round(field.get_ValueDouble(record)) : field.get_ValueLong(record);
				BinData.WriteBits(value, field.mlngLength);
				return;
			}
			List<long> elements = IsString(field)
				? field.get_ValueString(record).Select(c => (long)c).ToList()
				: (field.VectorType == VType.VTDoubleList
					? field.get_ValueDblList(record).Select(d => (long)Math.Round(d)).ToList()
					: field.get_ValueNumList(record).Select(n => (long)n).ToList());
			int count = Math.Min(elements.Count, field.mlngMaxElements);
			if (IsFixedLength(field))
			{
				count = field.mlngMaxElements;
			}
			else
			{
				BinData.WriteBits(count, CountBits(field));
			}
			for (int i = 0; i < count; i++)
			{
				BinData.WriteBits(i < elements.Count ? elements[i] : 0, ElementBits(field));
			}
		}

		/// <summary>
		/// Appends to the field the next value packed in the data.
		/// </summary>
		internal static void ReadField(clsBinDataBuffer data, clsDbField field)
		{
			bool signed = field.Min < 0;
			if (!HasElements(field))
			{
				long value = data.ReadBits(field.mlngLength, signed);
				if (field.VectorType == VType.VTDouble)
				{
					field.AddValueDouble(value);
				}
				else
				{
					field.AddValueLong((int)value);
				}
				return;
			}
			int count = IsFixedLength(field) ? field.mlngMaxElements : (int)data.ReadBits(CountBits(field));
			var elements = new List<long>();
			for (int i = 0; i < count; i++)
			{
				elements.Add(data.ReadBits(ElementBits(field), signed && !IsString(field)));
			}
			switch (field.VectorType)
			{
				case VType.VTString:
					string text = new string(elements.Select(c => (char)c).ToArray());
					field.mvsTemp.Add(field.DataType == eDataType.Label ? text.TrimEnd('\0') : text);
					break;
				case VType.VTNumList:
					var numbers = new VLong { OptionBase = CVOptBase.optBaseZero };
					numbers.AddRange(elements.Select(e => (int)e));
					field.mvvlTemp.Add(numbers);
					break;
				case VType.VTDoubleList:
					var doubles = new VDouble { OptionBase = CVOptBase.optBaseZero };
					doubles.AddRange(elements.Select(e => (double)e));
					field.mvvdTemp.Add(doubles);
					break;
			}
		}

		#endregion
	}
}
