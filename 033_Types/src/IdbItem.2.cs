namespace Types
{
    using System;
    using System.Collections.Generic;
    using System.Runtime.InteropServices;
    using Microsoft.VisualBasic;
    using ComVectorLib1;
    using Garteno.XpaPublicInterface;

    /// <summary>
    /// An item is a table of records, each holding the item's fields. Fields carries DispId(0), so
    /// COM or late-bound callers that use the item as a default member reach Fields. Record
    /// operations take a record number, and field lookups take a field name or id string.
    /// </summary>
    public interface IdbItem
    {
        /// <summary>
        /// Method to determine the size of the item in number of records                       
        /// </summary>
        int RecordCount { get; }

        /// <summary>
        /// Gives the record numbers themselves, which RecordCount alone does not.
        /// </summary>
        IEnumerable<int> RecordNumbers { get; }

        /// <summary>
        /// Max Records in a Table (for Add/Insert)                                  
        /// </summary>
        int MaxRecords { get; set; }

        /// <summary>
        /// Min Records in a Table (for Delete)
        /// </summary>
        int MinRecords { get; set; }

        /// <summary>
        ///  The number of records you will start with when the table is created.
        /// </summary>
        int InitialRecords { get; }

        bool UseRecordDefaultsAsInitialRecords { get; set; }

        /// <summary>
        ///  The identifier string assigned to the item.
        /// </summary>
        /// <returns></returns>
        int ItemID { get; set; }

        /// <summary>
        /// The description which is related to the Item Id.
        /// </summary>
        string Description { get; }

        /// <summary>
        /// Derived can be set. The CopyToProvider methods on IdbPartition and Iprovider take a
        /// copyDerived flag that defaults to true.
        /// </summary>
        bool Derived { get; set; }

        /// <summary>
        /// The collection of fields of the item. This is the default member of the item.
        /// </summary>
        [DispId(0)]
        IcolDbFields Fields { get; }

        /// <summary>
        /// ReadWrite is 0 in ItemAccessType, so an unset or default value means read-write access.
        /// </summary>
        ItemAccessType Access { get; set; }

        string RPIString { get; set; }

        /// <summary>
        /// Sorts the item by a list of fieldIDs
        /// </summary>
        /// <param name="fieldIds">The list of field numbers, starting with the most significant. The sort will guarantee that values will be in increasing order after the sort, unless overridden by a more significant field's value, or where multiple fields are sorted by the same field ID.</param>
        int SortValuesByField(params string[] fieldIds);

        /// <summary>
        /// Sorts the item by a list of fields
        /// </summary>
        /// <param name="fields">The list a fields, starting with the most significant. The sort will guarantee that values will be in increasing order after the sort, unless overridden by a more significant field's value, or where multiple fields are sorted by the same field identity.</param>
        /// <param name="cursorPos">The position of the cursor as indicated in the UI maybe set back to zero if the value that the cursor indicated at has been moved in the sort.</param>
        void SortValuesByField(IdbField[] fields, ref int cursorPos);

        /// <summary>
        ///  Method to insert a record that already has values in it.  When inserting a record all the record numbers higher than the insertion record are moved down to make room for the new insertion.
        /// </summary>
        /// <param name="lngRecordNr"></param>
        /// <returns></returns>
        void InsertRecord(int lngRecordNr);

        /// <summary>
        /// Method to add a blank record to the item, this may be filled in by other calls.
        /// </summary>
        /// <returns></returns>
        int AddRecordWithoutDefaults();

        /// <summary>
        /// Method to add a record and assign default values to it.
        /// </summary>
        /// <returns></returns>
        int AddRecord();

        /// <summary>
        /// Delete a single record, the record indices in the item are moved down to take up the space.
        /// </summary>
        /// <param name="recordNumber"></param>
        /// <returns></returns>
        bool DeleteRecord(int recordNumber);

        /// <summary>
        /// Delete multiple records, the record indices in the item are moved down to take up the space.
        /// The record indices are specified as a list (List(Of Integer)). This method starts deleting from the highest record number to ensure it does not run out of records. If the index is outside the Max and Min records limits it will not be deleted. This will have to be handled elsewhere in the Logic.
        /// </summary>
        /// <param name="recordNumbers"></param>
        /// <returns></returns>
        bool DeleteRecords(IEnumerable<int> recordNumbers);

        /// <summary>
        /// Copies the values from one record to another within the same item.
        /// </summary>
        /// <param name="lngSourceRecord"></param>
        /// <param name="lngDestRecord"></param>
        /// <returns></returns>
        bool InsertFrom(int lngSourceRecord, int lngDestRecord);

        /// <summary>
        /// determines how many records there are matching the given long
        /// </summary>
        /// <param name="strFieldName"></param>
        /// <param name="lngFind"></param>
        /// <returns></returns>
        int CountMatchesLong(string strFieldName, int lngFind);

        /// <summary>
        /// determines how many records there are matching the given double
        /// </summary>
        /// <param name="strFieldName"></param>
        /// <param name="dblFind"></param>
        /// <returns></returns>
        int CountMatchesDouble(string strFieldName, double dblFind);

        /// <summary>
        /// determines how many records there are matching the given string
        /// </summary>
        /// <param name="strFieldName"></param>
        /// <param name="strFind"></param>
        /// <returns></returns>
        int CountMatchesString(string strFieldName, string strFind);

        /// <summary>
        /// Copies the current item to the destination item
        /// </summary>
        /// <param name="objDestItem"></param>
        void CopyToItem(IdbItem objDestItem);

        /// <summary>
        /// Only CopyToItem, CopyToItemByFilterLong and the array form of CopyToItemByFilter have an
        /// overload with a trailing difference string.
        /// </summary>
        void CopyToItem(IdbItem objDestItem, string difference);

        /// <summary>
        /// Method to empty (or set to blank) all the field values of an item. You can pass it the boolean variable blnRebuildIds (defaul is true) as an optional parameter. This will ensure that the ids will be set only if they haven't been already (using RebuildIds). In the case of certain items as Databas which is rebuilt from the C code before each program. it results in an issue with the ids not being generated for an item without the Record0 field. Hence it must be avoided.
        /// </summary>
        /// <param name="rebuildIdTrackers"></param>
        void EmptyItem(bool rebuildIdTrackers = true);

        /// <summary>
        /// empties all the records who have the given long in the given field
        /// </summary>
        /// <param name="strFieldName"></param>
        /// <param name="lngVal"></param>
        /// <param name="rebuildIdTrackers"></param>
        void EmptyItemByFilterLong(string strFieldName, int lngVal, bool rebuildIdTrackers = true);

        /// <summary>
        /// empties all the records who have the given double in the given field
        /// </summary>
        /// <param name="strFieldName"></param>
        /// <param name="dblVal"></param>
        /// <param name="rebuildIdTrackers"></param>
        void EmptyItemByFilterDouble(string strFieldName, double dblVal, bool rebuildIdTrackers = true);

        /// <summary>
        /// empties all the records who have the given string in the given field
        /// </summary>
        /// <param name="strFieldName"></param>
        /// <param name="strVal"></param>
        /// <param name="rebuildIdTrackers"></param>
        void EmptyItemByFilterString(string strFieldName, string strVal, bool rebuildIdTrackers = true);

        /// <summary>
        /// copies all the matching records to a dest item object (given same def)
        /// </summary>
        /// <param name="objDestItem"></param>
        /// <param name="strFieldName"></param>
        /// <param name="lngVal"></param>
        void CopyToItemByFilterLong(IdbItem objDestItem, string strFieldName, int lngVal);

        /// <summary>
        /// The Double and String filter copies below have no difference overload.
        /// </summary>
        void CopyToItemByFilterLong(IdbItem objDestItem, string strFieldName, int lngVal, string difference);

        /// <summary>
        /// copies all the matching records to a dest item object (given same def)
        /// </summary>
        /// <param name="objDestItem"></param>
        /// <param name="strFieldName"></param>
        /// <param name="dblVal"></param>
        void CopyToItemByFilterDouble(IdbItem objDestItem, string strFieldName, double dblVal);

        /// <summary>
        /// copies all the matching records to a dest item object (given same def)
        /// </summary>
        /// <param name="objDestItem"></param>
        /// <param name="strFieldName"></param>
        /// <param name="strVal"></param>
        void CopyToItemByFilterString(IdbItem objDestItem, string strFieldName, string strVal);

        /// <summary>
        /// lngRecs lists the source records to copy. CopyRecordToItem below copies one record
        /// instead.
        /// </summary>
        void CopyRecordsToItem(IdbItem objDestItem, int[] lngRecs);

        /// <summary>
        /// Unlike CopyRecordsToItem, the caller chooses the destination record number here.
        /// </summary>
        void CopyRecordToItem(int lngSrcRec, IdbItem objDestItem, int lngDestRec);

        /// <summary>
        /// returns all matching record numbers, striaght one to one match no extension
        /// </summary>
        /// <param name="strFieldName"></param>
        /// <param name="lngVal"></param>
        /// <param name="lngRet"></param>
        /// <returns>an array of matching record numbers</returns>
        bool FindMatchesLong(string strFieldName, int lngVal, ref int[] lngRet);

        /// <summary>
        /// Same shape as FindMatchesLong: matching record numbers come back through ref lngRet, and
        /// the bool is the call's result.
        /// </summary>
        bool FindMatchesDouble(string strFieldName, double dblVal, ref int[] lngRet);

        bool FindMatchesString(string strFieldName, string strVal, ref int[] lngRet);

        /// <summary>
        /// lngRecs selects the records and lngVal is the single value used for all of them. The
        /// Double and String forms below follow the same pattern.
        /// </summary>
        void UpdateRecordsLong(string strFieldName, int[] lngRecs, int lngVal);

        void UpdateRecordsDouble(string strFieldName, int[] lngRecs, double dblVal);

        void UpdateRecordsString(string strFieldName, int[] lngRecs, string strVal);

        /// <summary>
        /// oldValue and newValue are int, so this form serves only integer-valued fields.
        /// </summary>
        void ChangeFieldValues(string parentFieldId, int parentId, string childFieldId, int oldValue, int newValue);

        /// <summary>
        /// The single-field form returns a one-dimensional array. The string[] overload returns
        /// object[,], so each value is addressed by both record and field position.
        /// </summary>
        object[] GetValuesAtRecNums(int[] lngMatchRec, string resultField);

        object[,] GetValuesAtRecNums(int[] lngMatchRec, string[] resultFields);

        /// <summary>
        /// Results come back through ref retArray rather than the return value. resultField names
        /// the one field read.
        /// </summary>
        bool GetValuesAtRecNumsByFilterLong(string strFilterFieldName, int lngFilterVal, bool blnReverseFilter, int[] lngMatchRec, ref object[] retArray, string resultField);

        /// <summary>
        /// will search for all values in the given list, ordering the rec matches the same as the original list
        /// </summary>
        /// <param name="strFieldName"></param>
        /// <param name="lngListVals"></param>
        /// <param name="lngRecs"></param>
        /// <returns></returns>
        bool GetMatchingValuesListLong(string strFieldName, int[] lngListVals, ref int[] lngRecs);

        /// <summary>
        /// The list forms take arrays of values to look up. Matching record numbers come back
        /// through ref lngRecs.
        /// </summary>
        bool GetMatchingValuesListDouble(string strFieldName, double[] dblListVals, ref int[] lngRecs);

        bool GetMatchingValuesListString(string strFieldName, string[] strListVals, ref int[] lngRecs);

        int FindRecNumOfId(string strFieldName, int lngID, CVOptBase eBase);

        /// <summary>
        /// main method for finding all values in the given range
        /// </summary>
        /// <param name="strFieldName"></param>
        /// <param name="lngMin"></param>
        /// <param name="lngMax"></param>
        /// <param name="lngRecs"></param>
        /// <returns></returns>
        bool GetMatchingRecordsRangeLong(string strFieldName, int lngMin, int lngMax, ref int[] lngRecs);

        /// <summary>
        /// Double counterpart of GetMatchingRecordsRangeLong. The bounds are doubles, but the
        /// results are still int record numbers returned through ref lngRecs.
        /// </summary>
        bool GetMatchingRecordsRangeDouble(string strFieldName, double dblMin, double dblMax, ref int[] lngRecs);

        /// <summary>
        /// This form works on the whole item. The form below works on one source and destination
        /// record pair.
        /// </summary>
        void CopyNonDefaultsToItem(IdbItem objDestItem);

        void CopyRecordNonDefaultsToItem(IdbItem objDestItem, int lngSrcInd, int lngDestInd);

        void CopyToItemOverwrite(IdbItem objDestItem);

        /// <summary>
        /// The array overloads take field names and values as pairs, so keep both arrays the same
        /// length and in matching order.
        /// </summary>
        int FindMatchBinary(string[] fields, object[] values);

        /// <summary>
        /// MatchType picks mtUnique, mtFirst or mtLast. The int result is a single record number.
        /// </summary>
        int FindMatch(string[] fields, object[] values, MatchType matchType);

        int FindMatch(string field, object value, MatchType matchType);

        /// <summary>
        /// The IgnoreCase forms take the same parameters as FindMatch.
        /// </summary>
        int FindMatchIgnoreCase(string[] fields, object[] values, MatchType matchType);

        int FindMatchIgnoreCase(string field, object value, MatchType matchType);

        int FindMatchBinary(string field, object value, MatchType matchType);

        /// <summary>
        /// Returns the hits directly. The overload below hands them back through ref arrlngHits and
        /// returns bool instead.
        /// </summary>
        int[] FindMatches(string[] fields, object[] values);

        bool FindMatches(string[] fields, object[] values, ref int[] arrlngHits);

        /// <summary>
        /// The filter arrays here pair fields and values in the same way as FindMatches.
        /// </summary>
        bool EmptyItemByFilter(string[] arrFields, object[] arrValues);

        bool CopyToItemByFilter(IdbItem objDestItem, string[] arrFields, object[] arrValues);

        bool CopyToItemByFilter(IdbItem objDestItem, string[] arrFields, object[] arrValues, string difference);

        string CursorFieldUIID { get; }

        /// <summary>
        /// Indexer by string key. The DispId(0) default member is Fields, not this indexer.
        /// </summary>
        IdbField this[string strKey] { get; }

        string FirmwareId { get; }

        /// <summary>
        /// MoveRecordUp and MoveRecordDown both report their outcome as bool.
        /// </summary>
        bool MoveRecordUp(int recordNumber);

        bool MoveRecordDown(int recordNumber);

        void RefreshUi();

        /// <summary>
        /// fieldNamesToIgnore is params, so it can be left out; it then arrives as an empty array.
        /// </summary>
        void ResetToDefault(int recordNumber, params string[] fieldNamesToIgnore);

        /// <summary>
        /// Raised with plain EventArgs, so handlers must read RecordCount themselves to learn the
        /// new size.
        /// </summary>
        event EventHandler<EventArgs> RecordCountChanged;

        /// <summary>
        /// IdbPartition and Iprovider pair Rollback with Commit. This interface has Rollback but no
        /// Commit.
        /// </summary>
        void Rollback();

        void RebuildItem();
    }
}
