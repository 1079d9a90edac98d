/*
 * Fakes of the program's provider interfaces built over plain in-memory objects. Fake wraps an
 * object in a Castle DynamicProxy interface proxy that sends each call, by name and parameter
 * types, to a public method of that object. The backing classes therefore write only the members
 * tests reach, with accessors written as get_X, set_X or add_X methods. MemoryProvider keys
 * MemoryItems by item number; each item keeps its records as dictionaries from field ID to value,
 * which MemoryField reads and writes, and record numbers are 1-based throughout. MemoryMessenger
 * records prompts in Messages and pastes worksheet columns into items.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using Castle.DynamicProxy;
using Types;

namespace XpaCore.Tests
{
    /// <summary>
    /// Builds interface fakes whose calls go to the same-named methods of a plain object (property
    /// getters as get_X methods); a call the object has no method for fails the test.
    /// </summary>
    internal static class Fake
    {
        private static readonly ProxyGenerator Generator = new ProxyGenerator();

        public static T Of<T>(object backing, params Type[] more) where T : class
        {
            // Extra interfaces let one proxy stand for several, as the provider does for its
            // partitions; calls through any of them go to the same backing object.
            return (T)Generator.CreateInterfaceProxyWithoutTarget(typeof(T), more, new Dispatch(backing));
        }

        private sealed class Dispatch : IInterceptor
        {
            private readonly object _backing;

            public Dispatch(object backing)
            {
                _backing = backing;
            }

            public void Intercept(IInvocation invocation)
            {
                // Matching on the exact parameter types picks the right overload; a backing method
                // whose parameter types differ is not found.
                var types = invocation.Method.GetParameters().Select(p => p.ParameterType).ToArray();
                var method = _backing.GetType().GetMethod(invocation.Method.Name, BindingFlags.Public | BindingFlags.Instance, null, types, null);
                if (method == null)
                {
                    // The message names the interface and the member, so a failed test shows which
                    // one the backing class lacks.
                    throw new NotImplementedException(invocation.Method.DeclaringType.Name + "." + invocation.Method.Name);
                }
                try
                {
                    // Invoke wraps anything the backing method throws in a
                    // TargetInvocationException.
                    invocation.ReturnValue = method.Invoke(_backing, invocation.Arguments);
                }
                catch (TargetInvocationException e)
                {
                    // Rethrows the backing method's own exception, so tests that expect its type
                    // see it.
                    throw e.InnerException;
                }
            }
        }
    }

    /// <summary>
    /// An in-memory item: records of named values. Fields are declared up front.
    /// </summary>
    internal sealed class MemoryItem
    {
        /// <summary>
        /// Record N is entry N - 1; each record maps field IDs to values, and a field never set is
        /// simply absent.
        /// </summary>
        public readonly List<Dictionary<string, object>> Records = new List<Dictionary<string, object>>();
        /// <summary>
        /// Field fakes are declared in the constructor; looking up an undeclared field throws.
        /// </summary>
        public readonly Dictionary<string, IdbField> FieldsByName = new Dictionary<string, IdbField>(StringComparer.OrdinalIgnoreCase);
        public readonly IdbItem Item;
        public int Id;
        private readonly string _description;

        public MemoryItem(string description, params string[] fields)
        {
            _description = description;
            // The item fake sends IdbItem calls back to this object.
            Item = Fake.Of<IdbItem>(this);
            foreach (var field in fields)
            {
                FieldsByName[field] = Fake.Of<IdbField>(new MemoryField(this, field));
            }
        }

        public int get_RecordCount() { return Records.Count; }
        /// <summary>
        /// Record numbers run from 1 to the count at the time of the call, as a fixed list.
        /// </summary>
        public IEnumerable<int> get_RecordNumbers() { return Enumerable.Range(1, Records.Count).ToList(); }
        public int get_MaxRecords() { return 1000; }
        public string get_Description() { return _description; }
        public int get_ItemID() { return Id; }
        /// <summary>
        /// A new wrapper on each call, all over the same field table.
        /// </summary>
        public IcolDbFields get_Fields() { return Fake.Of<IcolDbFields>(new MemoryFields(this)); }
        public IdbField get_Item(string key) { return FieldsByName[key]; }
        /// <summary>
        /// The tracker flag is ignored.
        /// </summary>
        public void EmptyItem(bool rebuildIdTrackers) { Records.Clear(); }
        public void RefreshUi() { }
        public void add_RecordCountChanged(EventHandler<EventArgs> handler) { }
        public void remove_RecordCountChanged(EventHandler<EventArgs> handler) { }

        public int AddRecord()
        {
            Records.Add(new Dictionary<string, object>(StringComparer.OrdinalIgnoreCase));
            // The count after adding is the new record's 1-based number.
            return Records.Count;
        }

        public void CopyToItem(IdbItem destination)
        {
            foreach (var record in get_RecordNumbers())
            {
                // Copies are appended to the destination, after any records it already holds.
                CopyRecord(record, destination);
            }
        }

        public void CopyToItemByFilterLong(IdbItem destination, string field, int value)
        {
            // Compares the field's numeric value; a record without a value reads 0, so a filter on
            // 0 matches it.
            foreach (var record in get_RecordNumbers().Where(r => FieldsByName[field].get_ValueLong(r) == value))
            {
                CopyRecord(record, destination);
            }
        }

        public void EmptyItemByFilterLong(string field, int value, bool rebuildIdTrackers)
        {
            // The same rule holds here: a value of 0 removes records that never set the field, and
            // stored values go through Convert.ToInt32, so "5" and 5 both match 5.
            Records.RemoveAll(r => Convert.ToInt32(r.ContainsKey(field) ? r[field] : 0) == value);
        }

        public int SortValuesByField(string[] fieldIds)
        {
            // The constant key only starts an ordered sequence so that ThenBy can chain any number
            // of fields; the sort is stable, so equal records keep their order.
            var sorted = Records.OrderBy(r => 0);
            foreach (var field in fieldIds)
            {
                sorted = sorted.ThenBy(r => Convert.ToInt32(r.ContainsKey(field) ? r[field] : 0));
            }
            // The query reads Records lazily, so it is materialised before Records is cleared.
            var list = sorted.ToList();
            Records.Clear();
            Records.AddRange(list);
            // Always reports 0.
            return 0;
        }

        private void CopyRecord(int record, IdbItem destination)
        {
            int added = destination.AddRecord();
            // Only values that were set are copied, and only into fields the destination declares;
            // each goes across as text, e.g. 7 becomes "7", which this fake's get_ValueLong reads
            // back as 7.
            foreach (var value in Records[record - 1])
            {
                if (destination.Fields.Exists(value.Key))
                {
                    destination[value.Key].set_ValueString(added, Convert.ToString(value.Value));
                }
            }
        }
    }

    internal sealed class MemoryFields
    {
        private readonly MemoryItem _item;

        public MemoryFields(MemoryItem item)
        {
            _item = item;
        }

        public IdbField get_Item(string key) { return _item.FieldsByName[key]; }
        public bool Exists(string key) { return _item.FieldsByName.ContainsKey(key); }
        public IEnumerator GetEnumerator() { return _item.FieldsByName.Values.GetEnumerator(); }
    }

    internal sealed class MemoryField
    {
        private readonly MemoryItem _item;
        private readonly string _uiid;

        public MemoryField(MemoryItem item, string uiid)
        {
            _item = item;
            _uiid = uiid;
        }

        private object Get(int record)
        {
            object value;
            // A value never written reads as null.
            return _item.Records[record - 1].TryGetValue(_uiid, out value) ? value : null;
        }

        public string get_UIID() { return _uiid; }
        /// <summary>
        /// Unset reads as 0; a stored string is parsed, so set_ValueString(r, "40") then reads back
        /// as 40.
        /// </summary>
        public int get_ValueLong(int record) { return Convert.ToInt32(Get(record) ?? 0); }
        public void set_ValueLong(int record, int value) { _item.Records[record - 1][_uiid] = value; }
        /// <summary>
        /// Unset reads as an empty string.
        /// </summary>
        public string get_ValueString(int record) { return Convert.ToString(Get(record) ?? string.Empty); }
        public void set_ValueString(int record, string value) { _item.Records[record - 1][_uiid] = value; }
        /// <summary>
        /// Returns the first record holding the value, or -1 if none does.
        /// </summary>
        public int FindLong(int value) { return _item.get_RecordNumbers().Where(r => get_ValueLong(r) == value).DefaultIfEmpty(-1).First(); }

        public void SwapValuesLong(int a, int b)
        {
            // Matching records are listed before any write, so a record changed from a to b is not
            // changed back in the same pass; if a equals b, each match is set to its own value.
            foreach (var record in _item.get_RecordNumbers().Where(r => get_ValueLong(r) == a || get_ValueLong(r) == b).ToList())
            {
                set_ValueLong(record, get_ValueLong(record) == a ? b : a);
            }
        }
    }

    /// <summary>
    /// A provider over in-memory items, created empty on first use. Its torso and head partitions
    /// are the provider itself.
    /// </summary>
    internal sealed class MemoryProvider
    {
        public readonly Dictionary<int, MemoryItem> ItemsByNumber = new Dictionary<int, MemoryItem>();
        public readonly Iprovider Provider;
        public bool Committed;
        public bool RolledBack;
        private readonly string _tierName;

        public MemoryProvider(string tierName)
        {
            _tierName = tierName;
            // The proxy also implements IdbPartition, so both partitions are this same proxy.
            Provider = Fake.Of<Iprovider>(this, typeof(IdbPartition));
        }

        public MemoryItem Add(int number, string description, params string[] fields)
        {
            // Replaces any item already under that number, records included.
            return ItemsByNumber[number] = new MemoryItem(description, fields) { Id = number };
        }

        /// <summary>
        /// A new collection wrapper on each call, over the shared item table.
        /// </summary>
        public IcolDbItems get_Items() { return Fake.Of<IcolDbItems>(new MemoryItems(this)); }
        public IdbPartition get_TorsoPartition() { return (IdbPartition)Provider; }
        public IdbPartition get_HeadPartition() { return (IdbPartition)Provider; }
        public string get_TierName() { return _tierName; }
        public bool get_UpdateUIOnFieldChange() { return true; }
        public void set_UpdateUIOnFieldChange(bool value) { }
        public bool DoesFieldExist(string fieldId) { return ItemsByNumber.Values.Any(i => i.FieldsByName.ContainsKey(fieldId)); }
        /// <summary>
        /// These only set flags for tests to read; no values are kept or restored.
        /// </summary>
        public void Commit() { Committed = true; }
        public void Rollback() { RolledBack = true; }
        public void RemoveAnnunciation(int slotId) { }
        public string GetVoiceAnnunciationFileName(int slotNumber) { return string.Empty; }
    }

    internal sealed class MemoryItems
    {
        private readonly MemoryProvider _provider;

        public MemoryItems(MemoryProvider provider)
        {
            _provider = provider;
        }

        public IdbItem get_Item(int key)
        {
            if (!_provider.ItemsByNumber.ContainsKey(key))
            {
                // Reaching an unknown number through Items creates an empty item with no fields,
                // so later field lookups on it throw.
                _provider.Add(key, "Item " + key);
            }
            return _provider.ItemsByNumber[key].Item;
        }

        public bool Exists(int key) { return _provider.ItemsByNumber.ContainsKey(key); }
    }

    /// <summary>
    /// The messenger of the program as the importers use it: field labels, progress, and pasting
    /// worksheet columns into the grid's item (new records) or into a given record.
    /// </summary>
    internal sealed class MemoryMessenger
    {
        public readonly ITransMessage Messenger;
        public readonly List<string> Messages = new List<string>();
        private readonly MemoryProvider _provider;
        private readonly Dictionary<string, string> _labels;
        private readonly Dictionary<string, int> _gridItems;

        public MemoryMessenger(MemoryProvider provider, Dictionary<string, string> labels, Dictionary<string, int> gridItems)
        {
            _provider = provider;
            _labels = labels;
            _gridItems = gridItems;
            Messenger = Fake.Of<ITransMessage>(this);
        }

        public string GetFieldLabel(string uiid)
        {
            string label;
            // Without a label, the field ID itself is returned.
            return _labels.TryGetValue(uiid, out label) ? label : uiid;
        }

        public IComboImportHelper BuildComboHelper(Iprovider provider, string uiid) { return null; }
        public void RaiseProcessingStart(string message) { }
        public void RaiseProcessingProgress(string message, int percentage) { }
        public void RaiseProcessingEnd() { }
        public void ResetShowMessagesWhilePasting() { }
        public void RefreshGridByUIID(string uiid) { }
        public void UpdateNavigatorByGridId(string gridId) { }
        /// <summary>
        /// The to-do list is kept as one message: the prompt, a colon, then the items joined by
        /// commas.
        /// </summary>
        public void ShowTodoList(string prompt, IEnumerable<string> items) { Messages.Add(prompt + ": " + string.Join(", ", items)); }

        public Microsoft.VisualBasic.MsgBoxResult MsgBox(string prompt, Microsoft.VisualBasic.MsgBoxStyle buttons, object[] args)
        {
            // The prompt is formatted with the arguments, and the box always answers Ok.
            Messages.Add(string.Format(prompt, args));
            return Microsoft.VisualBasic.MsgBoxResult.Ok;
        }

        public bool PasteData(Iprovider provider, IEnumerable<IColumnImportHelper> columns, int firstRow, int rowCount, string gridId, string message, string worksheetName)
        {
            // The grid ID maps to an item number through the given table; an unmapped ID throws.
            var item = _provider.ItemsByNumber[_gridItems[gridId]].Item;
            // firstRow is 1-based: firstRow 2 with rowCount 3 reads column values 1 to 3 and
            // appends three records.
            for (int row = firstRow - 1; row < firstRow - 1 + rowCount; row++)
            {
                int record = item.AddRecord();
                foreach (var column in columns)
                {
                    item[column.Uiid].set_ValueString(record, column.Values[row]);
                }
            }
            return true;
        }

        public bool PasteData(Iprovider provider, IEnumerable<IColumnImportHelper> columns, int rowCount, string gridId, string message, string worksheetName)
        {
            // Starts from the first worksheet row.
            return PasteData(provider, columns, 1, rowCount, gridId, message, worksheetName);
        }

        public bool PasteDataToRecord(Iprovider provider, int recordNumber, int dataRowIndex, IEnumerable<IColumnImportHelper> columns, string worksheetName, bool showMessages)
        {
            foreach (var column in columns)
            {
                // Takes the first item that declares the column's field and already has that
                // record; if none matches, First throws.
                var item = _provider.ItemsByNumber.Values.First(i => i.FieldsByName.ContainsKey(column.Uiid) && i.Records.Count >= recordNumber);
                item.FieldsByName[column.Uiid].set_ValueString(recordNumber, column.Values[dataRowIndex]);
            }
            // Always reports success.
            return true;
        }
    }
}
