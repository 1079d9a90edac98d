using System.Collections.Generic;
using ComVectorLib1;

namespace Types
{
    /// <summary>
    /// One field of a database item: its schema (type, range, combo lists, defaults) and one value
    /// per record. Record numbers count from 1. The Value accessors keep the get_/set_ form of a
    /// parameterised property, so callers use them as methods.
    /// </summary>
    public interface IdbField
    {
        string ComboIndex { get; set; }

        string[] ComboIndexArray { get; }

        int[] ComboIndexValues { get; }

        string[] ComboItemArray { get; }

        string ComboItems { get; set; }

        int CountMatchesDouble(double dblFind);

        int CountMatchesLong(int lngFind);

        int CountMatchesString(string strFind);

        /// <summary>
        /// Setting the data type chooses the vector type and recreates the stored values.
        /// </summary>
        eDataType DataType { get; set; }

        double DefaultValueDouble { get; }

        VDouble DefaultValueDoubleList { get; }

        int DefaultValueLong { get; }

        string DefaultValueString { get; }

        VLong DefaultValueNumList { get; }

        void ResetToDefault(int recordNumber);

        void ResetToDefault(int recordNumber, bool useRecordDefaults);

        object DefaultValue { get; set; }

        string get_DefaultRecordValue(int lngRecordNr);

        bool Derived { get; set; }

        string FieldName { get; set; }

        int FindDouble(double dblFind, CVSearchDirection sdDirection = CVSearchDirection.searchForward);

        int FindLong(int lngFind, CVSearchDirection sdDirection);

        int FindLong(int lngFind);

        bool FindMatchesDouble(double dblFind, ref int[] lngRecs);

        bool FindMatchesLong(int lngFind, ref int[] lngRecs);

        int[] FindMatchesLong(int lngFind);

        bool FindMatchesRangeDouble(int dblMin, int dblMax, ref int[] lngRecs);

        bool FindMatchesRangeLong(int lngMin, int lngMax, ref int[] lngRecs);

        int[] FindMatchesString(string strFind);

        bool FindMatchesString(string strFind, ref int[] lngRecs);

        int FindString(string strFind);

        int FindString(string strFind, CVSearchDirection sdDirection);

        /// <summary>
        /// The combo item text for an enum value.
        /// </summary>
        string GetEnumString(int enumValue);

        /// <summary>
        /// Fills the used and unused ID lists of an ID tracker field from the partition.
        /// </summary>
        void InitialiseIdTracker(IdbPartition partition);

        int ItemID { get; set; }

        int MappingID { get; set; }

        double Max { get; set; }

        double Min { get; set; }

        string Pattern { get; }

        bool NaturalSort { get; }

        string RecordDefaults { get; set; }

        void ReplaceDouble(double dblFind, double dblReplace);

        void ReplaceLong(int lngFind, int lngReplace);

        void ReplaceString(string strFind, string strReplace);

        double Step { get; set; }

        int RecordCount { get; }

        VDouble get_ValueDblList(int lngRecordNr);

        void set_ValueDblList(int lngRecordNr, VDouble value);

        double get_ValueDouble(int lngRecordNr);

        void set_ValueDouble(int lngRecordNr, double value);

        /// <summary>
        /// The Unsafe accessors skip the type switch and the range checks: the field must hold the
        /// type they name and the record must exist.
        /// </summary>
        int get_ValueLongUnsafe(int recordNumber);

        void set_ValueLongUnsafe(int recordNumber, int value);

        int get_ValueLong(int lngRecordNr = 1);

        void set_ValueLong(int lngRecordNr, int value);

        VLong get_ValueNumListUnsafe(int recordNumber);

        void set_ValueNumListUnsafe(int recordNumber, VLong value);

        VLong get_ValueNumList(int lngRecordNr);

        void set_ValueNumList(int lngRecordNr, VLong value);

        string get_ValueStringUnsafe(int recordNumber);

        void set_ValueStringUnsafe(int recordNumber, string value);

        string get_ValueString(int lngRecordNr = 1);

        void set_ValueString(int lngRecordNr, string value);

        string UIID { get; set; }

        string Units { get; set; }

        VLong UnusedIDs { get; }

        VLong UsedIDs { get; }

        string Validation { get; set; }

        VType VectorType { get; }

        bool IsDefault(int recordNumber);

        IEnumerable<int> RecordNumbers { get; }

        int GetNextAvailableId(int recordToIgnore = -1, int valueToDisallow = -1, IEnumerable<int> validValues = null);

        bool HasSignBit();

        ushort Index { get; }

        void MoveRecordDown(int recordNumber);

        void MoveRecordUp(int recordNumber);

        void SwapValuesLong(int a, int b);

        void SwapValuesString(string a, string b);
    }
}
