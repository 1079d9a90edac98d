using System.Collections.Generic;
using System;
using ComVectorLib1;

namespace Types
{
  /// <summary>
  /// Table of records for one item, addressed by record number. Fields are reached by key or
  /// through the Fields collection.
  /// </summary>
  public interface IdbItem
  {
    int RecordCount { get; }

    IEnumerable<int> RecordNumbers { get; }

    /// <summary>
    /// MaxRecords and MinRecords are settable bounds on RecordCount. Whether add and delete enforce
    /// them depends on the implementation.
    /// </summary>
    int MaxRecords { get; set; }

    int MinRecords { get; set; }

    int InitialRecords { get; }

    bool UseRecordDefaultsAsInitialRecords { get; set; }

    int ItemID { get; set; }

    string Description { get; }

    bool Derived { get; set; }

    /// <summary>
    /// DispId 0 makes Fields the default member for COM late-bound callers.
    /// </summary>
    [System.Runtime.InteropServices.DispId(0)]
    IcolDbFields Fields { get; }

    ItemAccessType Access { get; set; }

    string RPIString { get; set; }

    /// <summary>
    /// Sorts the Item by first the specified field and then the following fields
    /// </summary>
    /// <param name="fieldIds">The fields by which to sort.</param>
    /// <returns>Returns the number of fields successfully sorted.</returns>
    int SortValuesByField(params string[] fieldIds);

    /// <summary>
    /// Sorts the Item by the specified fields.
    /// </summary>
    /// <param name="fields">The fields by which to sort.</param>
    /// <param name="cursorPos">The row number that the cursor should be on after the sort completes.</param>
    void SortValuesByField(IdbField[] fields, ref int cursorPos);

    /// <summary>
    /// InsertRecord places a record at a position, while AddRecord returns the number of a record
    /// it appends.
    /// </summary>
    void InsertRecord(int lngRecordNr);

    /// <summary>
    /// Adds a record without setting the defaults of the fields, so that
    /// previously set field values are not overwritten.
    /// </summary>
    /// <returns>The record number of the new record.</returns>
    int AddRecordWithoutDefaults();

    /// <summary>
    /// Adds the record with defaults.
    /// </summary>
    /// <returns>The record number of the new record.</returns>
    int AddRecord();

    bool DeleteRecord(int recordNumber);

    bool DeleteRecords(IEnumerable<int> recordNumbers);

    bool InsertFrom(int lngSourceRecord, int lngDestRecord);

    int CountMatchesLong(string strFieldName, int lngFind);

    /// <summary>
    /// The search value is a double, as in the other Double methods.
    /// </summary>
    int CountMatchesDouble(string strFieldName, double dblFind);

    int CountMatchesString(string strFieldName, string strFind);

    void CopyToItem(IdbItem objDestItem);

    /// <summary>
    /// The overloads with a difference string pass it through to the copy; the shown code gives no
    /// meaning for it.
    /// </summary>
    void CopyToItem(IdbItem objDestItem, string difference);

    /// <summary>
    /// rebuildIdTrackers defaults to true. Pass false when emptying several items in a row and
    /// rebuild once at the end.
    /// </summary>
    void EmptyItem(bool rebuildIdTrackers = true);

    void EmptyItemByFilterLong(string strFieldName, int lngVal, bool rebuildIdTrackers = true);

    void EmptyItemByFilterDouble(string strFieldName, double dblVal, bool rebuildIdTrackers = true);

    void EmptyItemByFilterString(string strFieldName, string strVal, bool rebuildIdTrackers = true);

    void CopyToItemByFilterLong(IdbItem objDestItem, string strFieldName, int lngVal);

    void CopyToItemByFilterLong(IdbItem objDestItem, string strFieldName, int lngVal, string difference);

    void CopyToItemByFilterDouble(IdbItem objDestItem, string strFieldName, double dblVal);

    void CopyToItemByFilterString(IdbItem objDestItem, string strFieldName, string strVal);

    void CopyRecordsToItem(IdbItem objDestItem, int[] lngRecs);

    void CopyRecordToItem(int lngSrcRec, IdbItem objDestItem, int lngDestRec);

    /// <summary>
    /// The Find and GetMatching methods return the hit record numbers through the ref array. The
    /// bool result reports the outcome separately.
    /// </summary>
    bool FindMatchesLong(string strFieldName, int lngVal, ref int[] lngRet);

    bool FindMatchesDouble(string strFieldName, double dblVal, ref int[] lngRet);

    bool FindMatchesString(string strFieldName, string strVal, ref int[] lngRet);

    void UpdateRecordsLong(string strFieldName, int[] lngRecs, int lngVal);

    void UpdateRecordsDouble(string strFieldName, int[] lngRecs, double dblVal);

    void UpdateRecordsString(string strFieldName, int[] lngRecs, string strVal);

    /// <summary>
    /// Remaps references in a child field from oldValue to newValue for one parent, so dependent
    /// records keep pointing at the right parent after its ID changes.
    /// </summary>
    void ChangeFieldValues(string parentFieldId, int parentId, string childFieldId, int oldValue, int newValue);

    object[] GetValuesAtRecNums(int[] lngMatchRec, string resultField);

    object[,] GetValuesAtRecNums(int[] lngMatchRec, string[] resultFields);

    bool GetValuesAtRecNumsByFilterLong(string strFilterFieldName, int lngFilterVal, bool blnReverseFilter, int[] lngMatchRec, ref object[] retArray, string resultField);

    bool GetMatchingValuesListLong(string strFieldName, int[] lngListVals, ref int[] lngRecs);

    bool GetMatchingValuesListDouble(string strFieldName, double[] dblListVals, ref int[] lngRecs);

    bool GetMatchingValuesListString(string strFieldName, string[] strListVals, ref int[] lngRecs);

    /// <summary>
    /// eBase is a CVOptBase; the shown code does not say how it affects the record number returned.
    /// </summary>
    int FindRecNumOfId(string strFieldName, int lngID, CVOptBase eBase);

    bool GetMatchingRecordsRangeLong(string strFieldName, int lngMin, int lngMax, ref int[] lngRecs);

    bool GetMatchingRecordsRangeDouble(string strFieldName, double dblMin, double dblMax, ref int[] lngRecs);

    void CopyNonDefaultsToItem(IdbItem objDestItem);

    void CopyRecordNonDefaultsToItem(IdbItem objDestItem, int lngSrcInd, int lngDestInd);

    void CopyToItemOverwrite(IdbItem objDestItem);

    /// <summary>
    /// FindMatchBinary is a separate entry point from FindMatch, which only adds MatchType to
    /// choose among hits.
    /// </summary>
    int FindMatchBinary(string[] fields, object[] values);

    int FindMatch(string[] fields, object[] values, MatchType matchType);

    int FindMatch(string field, object value, MatchType matchType);

    int FindMatchIgnoreCase(string[] fields, object[] values, MatchType matchType);

    int FindMatchIgnoreCase(string field, object value, MatchType matchType);

    int FindMatchBinary(string field, object value, MatchType matchType);

    int[] FindMatches(string[] fields, object[] values);

    bool FindMatches(string[] fields, object[] values, ref int[] arrlngHits);

    bool EmptyItemByFilter(string[] arrFields, object[] arrValues);

    bool CopyToItemByFilter(IdbItem objDestItem, string[] arrFields, object[] arrValues);

    bool CopyToItemByFilter(IdbItem objDestItem, string[] arrFields, object[] arrValues, string difference);

    string CursorFieldUIID { get; }

    IdbField this[string strKey] { get; }

    string FirmwareId { get; }

    bool MoveRecordUp(int recordNumber);

    bool MoveRecordDown(int recordNumber);

    void RefreshUi();

    /// <summary>
    /// Sets the specified record to the default values
    /// </summary>
    /// <param name="recordNumber">The record to reset.</param>
    /// <param name="fieldNamesToIgnore">The fields to ignore.</param>
    void ResetToDefault(int recordNumber, params string[] fieldNamesToIgnore);

    /// <summary>
    /// Raised when the number of records changes, so views can refresh their row counts.
    /// </summary>
    event EventHandler<EventArgs> RecordCountChanged;

    /// <summary>
    /// Rolls back everything in this item.
    /// </summary>
    void Rollback();

    /// <summary>
    /// Rebuilds the item.
    /// </summary>
    void RebuildItem();
  }
}
