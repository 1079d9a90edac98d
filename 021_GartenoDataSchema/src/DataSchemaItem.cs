using System;
using System.Collections.Generic;
using System.Linq;
using Types;

namespace Garteno.DataSchema {
  /// <summary>
  /// Untyped base, so a row can keep a reference to its parent without knowing the row type.
  /// </summary>
  public abstract class DataSchemaItem {
    public abstract IdbItem DbItem { get; }
  }

  /// <summary>
  /// Wraps one partition item as a list of typed rows. Row N maps to record number N, counting from
  /// 1.
  /// </summary>
  public abstract class DataSchemaItem<RowType> : DataSchemaItem, IEnumerable<RowType>
     where RowType : Row, new() {
  
    /// <summary>
    /// The older generated tables wrap each field name in these; names are looked up as they stand.
    /// </summary>
    protected const string preamble = "", postamble = "";

    private List<RowType>       _rows = new List<RowType>();
    private IdbItem             _item;

    //----------------------------------------------------------------------------------------------
    public DataSchemaItem(int itemId, IdbPartition partition) {
      ItemId = itemId;
      Partition = partition;
    }

    //----------------------------------------------------------------------------------------------
    protected IdbField GetField(string fieldName) {
      // Returns null rather than throwing when the item or the field is absent, so field members
      // of subclasses may be null.
      return (Exists() && DbItem.Fields.Exists(fieldName)) ? DbItem.Fields[fieldName] : null;
    }

    //============================================================================================
    #region DataSchemaItemClass

    public int ItemId { get; private set; }

    public override IdbItem DbItem {
      get {
        // Lazy init of item instance
        if (_item == null) {
          // Loading the item also builds one row per existing record and subscribes to count
          // changes; this happens only once per instance.
          _item = Partition.Items[ItemId];
          // create rows for existing records
          foreach (var record in _item.RecordNumbers) {
            _rows.Add(new RowType { RecordNumber = record, ParentObject = this });
          }
          _item.RecordCountChanged += OnRecordCountChanged;
        }
        return _item;
      }
    }

    private void OnRecordCountChanged(object sender, EventArgs args) {
      // When record count changes (empty/resert), we just sync sizes of _rows to _item.Size
      UpdateRows();
    }

    /// <summary>
    /// Grows or trims the row list from the end to match the record count. New rows get
    /// RecordNumber = Count + 1, so with 3 rows and 5 records, records 4 and 5 are added.
    /// </summary>
    private void UpdateRows() {
      int newSize = DbItem.RecordCount;
      while (_rows.Count < newSize) {
        _rows.Add(new RowType() { RecordNumber = _rows.Count + 1, ParentObject = this });
      }
      while (_rows.Count > newSize) {
        _rows.RemoveAt(_rows.Count - 1);
      }
    }

    protected IdbPartition Partition { get; set; }

    #endregion // DataSchemaItemClass

    //============================================================================================
    #region LINQ support

    public RowType this[int recordNumber] {
      // Builds a fresh row on every call, without looking at the cached list or checking the
      // range.
      get { return new RowType { RecordNumber = recordNumber, ParentObject = this }; }
    }

    // Check row count, as Item.AddRecord() is out of our control
    private void CheckRowCount() {
      // Records can be added or removed outside this class without raising the event, so counts
      // are compared on every enumeration.
      if (_rows.Count != DbItem.RecordCount)
        UpdateRows();
    }

    private IEnumerable<RowType> Rows {
      get {
        CheckRowCount();
        return _rows;
      }
    }

    // Adds a new row at the end of this item; returns the new row
    public RowType Add() {
      // Relies on the record-count event having already grown the row list; the returned record
      // number is 1-based.
      int recordNumber = DbItem.AddRecord();
      return _rows[recordNumber - 1];
    }

    // Removes all rows specified in IEnumerable from this item and updates the row indicies
    public void RemoveRows(IEnumerable<RowType> rows) {
      // Removal of rows is in descending RecordNumber order, so that the indecies remain valid
      var recordNumbers = rows
        .OrderByDescending(row => row.RecordNumber)
        .Select(row => row.RecordNumber);
      // Deleting from the highest number down keeps lower record numbers valid, e.g. removing 2
      // and 5 deletes 5 first and then 2.
      foreach (var recordNumber in recordNumbers) {
        DbItem.DeleteRecord(recordNumber);
      }
    }

    // Builds a lookup table from the rows of this item using given idSelector; throws upon duplicate T keys
    public Dictionary<T, RowType> BuildLookup<T>(Func<RowType,T> idSelector) {
      // ToDictionary throws on a duplicate key.
      return this.ToDictionary(idSelector, r => r);
    }

    // Perform a specified action on each row of this item
    public void ForEach(Action<RowType> action) {
      foreach (RowType row in this)
        action(row);
    }

    #endregion // LINQ support

    //============================================================================================
    #region IEnumerable implementation

    public bool Exists() {
      // Queries the partition each time without loading the item.
      return Partition.Items.Exists(ItemId);
    }

    public void EmptyItem() {
      DbItem.EmptyItem(true);
    }

    public virtual IEnumerator<RowType> GetEnumerator() {
      return Rows.GetEnumerator();
    }
    System.Collections.IEnumerator System.Collections.IEnumerable.GetEnumerator() {
      return Rows.GetEnumerator();
    }

    #endregion // IEnumerable implementation
  }
}
