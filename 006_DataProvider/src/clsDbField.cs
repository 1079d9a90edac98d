/*
 * Holds one field's value for every record in typed vectors from ComVectorLib1. The vector type is
 * long, string, double, list of longs or list of doubles, chosen from the data type together with
 * Min, Max and the default. Setting DataType must come after those values, because it calls
 * SetType, which creates fresh empty vectors. The typed getters and setters convert between the
 * caller's type and the stored one, and fall back to -1, 0, empty or false when the type or value
 * does not fit. Fields naming an ID-tracker UIID share used and available ID lists, which
 * InitialiseIdTracker builds and most value writes keep in step. Combo lists and per-record
 * defaults are split lazily from pipe-separated strings and cached until their setters clear the
 * cache.
 */
#pragma warning disable 108

using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using ComVectorLib1;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Types;
using XpaCore;
using static XpaCore.CommonGlobals;

namespace DataProvider
{
/// <summary>
/// Record numbers are one-based in every accessor, because SetType gives each record vector
/// optBaseOne; the number lists inside default values are zero-based instead, set in
/// BuildNumericArrayFromString.
/// </summary>
[Serializable]
public class clsDbField : IdbField
{
    
    #region Private Fields
    
    private int mlngItemId;
    
    private string mstrFieldName = string.Empty;

    /// <summary>
    /// Public float position of the field; Index converts it with Convert.ToUInt16, which rounds to
    /// nearest and throws OverflowException outside 0 to 65535.
    /// </summary>
    public float msngFieldIdx;

    private string mstrUIID = string.Empty;

    private string mstrValidation = string.Empty;

    /// <summary>
    /// Only the DataType setter writes this, and that same setter picks mVType, so the two change
    /// together.
    /// </summary>
    private eDataType mlngDatatype;

    /// <summary>
    /// Compared in HasSignBit with the bit count found for Max; Clone copies it directly.
    /// </summary>
    public int mlngLength;

    /// <summary>
    /// Min and Max pick long or double storage in the DataType setter, and also give the ID range
    /// for InitialiseIdTracker, SwapValuesLong and GetNextAvailableId.
    /// </summary>
    private double mdblMin;

    private double mdblMax;

    private double mdblStep;

    private string mstrUnits = string.Empty;

    /// <summary>
    /// Combo index and combo items are parallel pipe-separated strings: position n of one belongs
    /// to position n of the other once split.
    /// </summary>
    private string mstrComboIndex = string.Empty;

    private string mstrComboItems = string.Empty;

    /// <summary>
    /// UIID of the field owning the ID-tracker lists. Equal to this field's own UIID means this
    /// field owns them; empty means InitialiseIdTracker does nothing.
    /// </summary>
    public string mstrIDTrackerUIIDs = string.Empty;

    /// <summary>
    /// Pipe-separated per-record defaults, the first entry belonging to record 1, read through
    /// RecordDefArray.
    /// </summary>
    private string mstrRecordDefaults = string.Empty;

    private bool mblnDerived;



    /// <summary>
    /// Raw default as assigned through the DefaultValue setter; the getter and
    /// get_DefaultRecordValue derive their results from it.
    /// </summary>
    public object mvntDefaultValue;

    public int mlngMinElements;

    /// <summary>
    /// ArrayNum defaults are padded with their last element up to this count, and
    /// BuildNumericArrayFromString presets list capacity to it.
    /// </summary>
    public int mlngMaxElements;



    /// <summary>
    /// These references may point at the same VLong instances as other fields, so a change made
    /// through one field is seen by every field sharing them.
    /// </summary>
    public VLong mUsedIDTrackerIDs;

    public VLong mAvailableIDTrackerIDs;

    /// <summary>
    /// Selects which vector pair holds the records; every accessor switches on it, and it stays
    /// VTUndefined until SetType runs.
    /// </summary>
    private VType mVType = VType.VTUndefined;


    /// <summary>
    /// Each data kind has a Temp vector holding the live records, which the accessors read and
    /// write, and a Shadow vector that this class only creates, empties in EraseAll and copies in
    /// Clone.
    /// </summary>
    public VLong mvlShadow;

    public VLong mvlTemp;

    public VString mvsShadow;

    public VString mvsTemp;

    public VVLong mvvlShadow;

    public VVLong mvvlTemp;

    public VDouble mvdShadow;

    public VDouble mvdTemp;

    public VVDouble mvvdShadow;

    public VVDouble mvvdTemp;

    /// <summary>
    /// Set by InitialiseIdTracker and Clone; while true, value writes move IDs between the used and
    /// available lists through ChangeValue or the Add methods.
    /// </summary>
    public bool mblnUpdatesOtherFields;

    public int mlngMappingId;

    /// <summary>
    /// Cache of RecordDefaults split on "|", valid only while mblnRecDefSplit is true.
    /// </summary>
    private string[] marrRecDef;

    private bool mblnRecDefSplit;

    /// <summary>
    /// One flag covers both combo arrays, since SplitComboItems always splits the index and item
    /// strings together.
    /// </summary>
    private bool mblnComboItemsSplit;

    private string[] marrComboItems;

    private string[] marrComboIndex;

    /// <summary>
    /// Integer form of the combo index, parsed on the first read of ComboIndexValues and dropped
    /// when ComboIndex is set.
    /// </summary>
    private int[] marrComboIndexValues;

    /// <summary>
    /// Once true, BuildNumericArrayFromString reuses marrElements and no longer splits the string
    /// it is given.
    /// </summary>
    private bool mblnCached;

    private string[] marrElements;

    /// <summary>
    /// Null until NaturalSort is first read, then holds the answer for this field's UIID.
    /// </summary>
    private bool? _naturalSort;

    /// <summary>
    /// Typed forms of the default, filled on the first read of the matching DefaultValue property;
    /// null means not yet computed.
    /// </summary>
    private VDouble _defaultValueDoubleList;

    private string _defaultValueString;

    private VLong _defaultValueNumList;

    /// <summary>
    /// Built default, set on the first read of DefaultValue; the DefaultValue setter writes only
    /// mvntDefaultValue, so a value built earlier is kept.
    /// </summary>
    private object _defaultValue;
    #endregion
    
    #region Public Properties

    public string ComboIndex
    {
        get
        {
            return this.mstrComboIndex;
        }
        set
        {
            // Clearing the split flag and the parsed integers makes the next read of
            // ComboIndexArray or ComboIndexValues reparse the new string.
            this.mstrComboIndex = value;
            this.mblnComboItemsSplit = false;
            this.marrComboIndexValues = null;
        }
    }

    public string[] ComboIndexArray
    {
        get
        {
            // Both arrays are split together, so reading either one fills the other.
            if ((!this.mblnComboItemsSplit))
            {
                this.SplitComboItems();
            }
            // A copy is handed out so that callers cannot change the cached array.
            return (string[])this.marrComboIndex.Clone();
        }
    }
    public int[] ComboIndexValues
    {
        get
        {
            if (this.marrComboIndexValues == null)
            {
                // int.Parse throws FormatException for any entry that is not a whole number, so
                // ComboIndex must hold only integers when this is read. Unlike ComboIndexArray,
                // the cached array itself is returned.
                this.marrComboIndexValues = ComboIndexArray.Select(v => int.Parse(v)).ToArray();
            }
            return this.marrComboIndexValues;
        }
    }

    public string[] ComboItemArray
    {
        get
        {
            if ((!this.mblnComboItemsSplit))
            {
                this.SplitComboItems();
            }
            return (string[])this.marrComboItems.Clone();
        }
    }

    public string ComboItems
    {
        get
        {
            return this.mstrComboItems;
        }
        set
        {
            // Only the split flag is reset; the parsed index integers stay valid because they
            // depend on ComboIndex alone.
            this.mstrComboItems = value;
            this.mblnComboItemsSplit = false;
        }
    }

    /// <summary>
    /// Returns -1 rather than 0 when the value has no form in this field's vector type, so callers
    /// can tell "no match" from "not searchable". List and undefined types always give -1.
    /// </summary>
    public int CountMatchesDouble(double dblFind)
    {
        switch (this.mVType)
        {
            case VType.VTLong:
                if (modProjectGlobals.DoesDoubleFitInLong(dblFind))
                {
                    // Convert.ToInt32 rounds half to even, so 2.5 counts matches of 2 and 3.5
                    // counts matches of 4.
                    return this.mvlTemp.CountMatches(Convert.ToInt32(dblFind));
                }
                else
                {
                    break;
                }
            case VType.VTString:
                // The double is turned into text and compared as text with the stored strings.
                return this.mvsTemp.CountMatches(Convert.ToString(dblFind));
            case VType.VTDouble:
                return this.mvdTemp.CountMatches(dblFind);
            default:
                break;
        }
        return -1;
    }

    /// <summary>
    /// The long is turned into text for string fields and widened to double for double fields, so
    /// every scalar type can be searched.
    /// </summary>
    public int CountMatchesLong(int lngFind)
    {
        switch (this.mVType)
        {
            case VType.VTLong:
                return this.mvlTemp.CountMatches(lngFind);
            case VType.VTString:
                return this.mvsTemp.CountMatches(Convert.ToString(lngFind));
            case VType.VTDouble:
                return this.mvdTemp.CountMatches(System.Convert.ToDouble(lngFind));
            default:
                break;
        }
        return -1;
    }

    public int CountMatchesString(string strFind)
    {
        // A null search is treated as the empty string, which a long or double field then rejects
        // as not numeric.
        if (strFind == null) { strFind = string.Empty; }
        switch (this.mVType)
        {
            case VType.VTLong:
                // A long field accepts only text that is numeric, has no fractional part and fits:
                // "7.0" counts matches of 7, while "7.5" or "abc" return -1.
                if (IsNumeric(strFind) && Convert.ToDouble(strFind) % 1 == 0 && modProjectGlobals.DoesDoubleFitInLong(Convert.ToDouble(strFind)))
                {
                    return this.mvlTemp.CountMatches(Convert.ToInt32(Convert.ToDouble(strFind)));
                }
                else
                {
                    break;
                }
            case VType.VTString:
                return this.mvsTemp.CountMatches(strFind);
            case VType.VTDouble:
                // Double fields need only numeric text; fractional values are kept.
                if (IsNumeric(strFind))
                {
                    return this.mvdTemp.CountMatches(Convert.ToDouble(strFind));
                }
                else
                {
                    break;
                }
            default:
                break;
        }
        return -1;
    }

    public eDataType DataType
    {
        get
        {
            return this.mlngDatatype;
        }
        set
        {
            // Min, Max and the default must already be set, since they decide between long and
            // double storage. Each SetType call below replaces the vectors with new empty ones, so
            // any existing records are lost.
            double dblDefaultValue = default;
            this.mlngDatatype = value;
            // A default that is not numeric, such as a pipe-separated list, counts as 0 here, so
            // it never forces double storage.
            if ((IsNumeric(this.mvntDefaultValue)))
            {
                dblDefaultValue = Convert.ToDouble(this.mvntDefaultValue);
            }
            else
            {
                dblDefaultValue = 0.0;
            }
            switch (this.mlngDatatype)
            {
                case eDataType.Undefined:
                    {
                        this.SetType();
                        break;
                    }
                case eDataType.Integer:
                case eDataType.Enum:
                    {
                        // The non-short-circuit & evaluates all three checks. With Min 0, Max 100
                        // and default 5 the field stores longs; a Max that DoesDoubleFitInLong
                        // rejects switches it to doubles.
                        if (modProjectGlobals.DoesDoubleFitInLong(this.mdblMax) & modProjectGlobals.DoesDoubleFitInLong(this.mdblMin) & modProjectGlobals.DoesDoubleFitInLong(dblDefaultValue))
                        {
                            this.SetType(VType.VTLong);
                        }
                        else
                        {
                            this.SetType(VType.VTDouble);
                        }
                        break;
                    }
                case eDataType.String:
                case eDataType.Label:
                    {
                        this.SetType(VType.VTString);
                        break;
                    }
                // Bool makes no SetType call, so mVType and the vectors stay as they were; on a
                // new field that leaves VTUndefined with no vectors created.
                case eDataType.Bool:
                    break;
                case eDataType.Array:
                case eDataType.ArrayNum:
                    {
                        // Array types choose between a list of longs and a list of doubles by the
                        // same three checks.
                        if (modProjectGlobals.DoesDoubleFitInLong(this.mdblMax) & modProjectGlobals.DoesDoubleFitInLong(this.mdblMin) & modProjectGlobals.DoesDoubleFitInLong(dblDefaultValue))
                        {
                            this.SetType(VType.VTNumList);
                        }
                        else
                        {
                            this.SetType(VType.VTDoubleList);
                        }
                        break;
                    }
            }
        }
    }

    /// <summary>
    /// double.MaxValue marks "not yet computed"; the first read converts DefaultValue and stores
    /// the result.
    /// </summary>
    public double DefaultValueDouble => (this._defaultValueDouble == double.MaxValue) ? (this._defaultValueDouble = Convert.ToDouble(this.DefaultValue)) : this._defaultValueDouble;

    /// <summary>
    /// The cast succeeds only when DefaultValue built a VDouble, which happens for Array and
    /// ArrayNum fields stored as VTDoubleList.
    /// </summary>
    public VDouble DefaultValueDoubleList => (this._defaultValueDoubleList is null) ? (this._defaultValueDoubleList = (VDouble)this.DefaultValue) : this._defaultValueDoubleList;

    /// <summary>
    /// int.MaxValue marks "not yet computed", in the same way as the double cache above.
    /// </summary>
    public int DefaultValueLong => (this._defaultValueLong == int.MaxValue) ? (this._defaultValueLong = Convert.ToInt32(this.DefaultValue)) : this._defaultValueLong;

    /// <summary>
    /// Null marks "not yet computed"; the first read converts DefaultValue to text.
    /// </summary>
    public string DefaultValueString => (this._defaultValueString is null) ? (this._defaultValueString = Convert.ToString(this.DefaultValue)) : this._defaultValueString;

    public VLong DefaultValueNumList => (this._defaultValueNumList is null) ? (this._defaultValueNumList = (VLong)this.DefaultValue) : this._defaultValueNumList;

    public void ResetToDefault(int recordNumber) => this.ResetToDefault(recordNumber, false);

    public void ResetToDefault(int recordNumber, bool useRecordDefaults)
    {
        bool hasRecordDefaults = false;
        string recordDefault = null;
        // Per-record defaults are used only when asked for and at least one exists; a record
        // number past the list still falls back to the field default inside
        // get_DefaultRecordValue.
        if (useRecordDefaults && this.RecordDefArray.Any())
        {
            hasRecordDefaults = true;
            recordDefault = this.get_DefaultRecordValue(recordNumber);
        }
        // Writes go through the normal setters, so ID tracking and UI notification run as for any
        // other write. List types always take the field default and never a per-record one.
        switch (this.mVType)
        {
            case VType.VTLong:
                this.set_ValueLong(recordNumber, (hasRecordDefaults ? Convert.ToInt32(recordDefault) : this.DefaultValueLong));
                break;
            case VType.VTString:
                this.set_ValueString(recordNumber, (hasRecordDefaults ? recordDefault : this.DefaultValueString));
                break;
            case VType.VTDouble:
                this.set_ValueDouble(recordNumber, (hasRecordDefaults ? Convert.ToDouble(recordDefault) : this.DefaultValueDouble));
                break;
            case VType.VTNumList:
                this.set_ValueNumList(recordNumber, this.DefaultValueNumList);
                break;
            case VType.VTDoubleList:
                this.set_ValueDblList(recordNumber, this.DefaultValueDoubleList);
                break;
            default:
                // Any other vector type, including VTUndefined, throws NotSupportedException.
                throw new NotSupportedException();
        }
    }
    
    private string _defaultArrayValueString;

    public object DefaultValue
    {
        get
        {
            // The built value is cached; only a null result is rebuilt on the next read.
            if (this._defaultValue == null)
            {
                switch (this.mlngDatatype)
                {
                    // For Array the stored default string is split as it is, and each element
                    // becomes one list entry.
                    case eDataType.Array:
                    {
                        switch (this.mVType)
                        {
                            case VType.VTNumList:
                            {
                                var nums = new VLong();
                                // Convert.ToInt32 on a string throws FormatException for an
                                // element such as "2.5", so the default of a long-list field must
                                // hold whole numbers.
                                BuildNumericArrayFromString(nums, Convert.ToString(this.mvntDefaultValue), v => Convert.ToInt32(v));
                                this._defaultValue = nums;
                                break;
                            }
                            case VType.VTDoubleList:
                            {
                                var nums = new VDouble();
                                BuildNumericArrayFromString(nums, Convert.ToString(this.mvntDefaultValue), v => Convert.ToDouble(v));
                                this._defaultValue = nums;
                                break;
                            }
                        }
                        // When mVType is neither list type, _defaultValue stays null and null is
                        // returned.
                        return this._defaultValue;
                    }
                    case eDataType.ArrayNum:
                    {
                        // The padded string is built once. Its last element is repeated until
                        // there are mlngMaxElements: a default "1|2" split into two elements with
                        // mlngMaxElements 4 becomes "1|2|2|2", and with 2 or fewer nothing is
                        // added.
                        if (string.IsNullOrEmpty(this._defaultArrayValueString))
                        {
                            this._defaultArrayValueString = Convert.ToString(this.mvntDefaultValue);
                            var splitValues = CommonGlobals.SplitString(this._defaultArrayValueString, "|");
                            int lastIndex = splitValues.Length;
                            for (int i = lastIndex + 1; i <= this.mlngMaxElements; i++)
                            {
                                this._defaultArrayValueString = string.Concat(this._defaultArrayValueString, "|", splitValues[lastIndex - 1]);
                            }
                        }
                        switch (this.mVType)
                        {
                            case VType.VTNumList:
                            {
                                var nums = new VLong();
                                BuildNumericArrayFromString(nums, this._defaultArrayValueString, v => Convert.ToInt32(v));
                                this._defaultValue = nums;
                                break;
                            }
                            case VType.VTDoubleList:
                            {
                                var nums = new VDouble();
                                BuildNumericArrayFromString(nums, this._defaultArrayValueString, v => Convert.ToDouble(v));
                                this._defaultValue = nums;
                                break;
                            }
                        }
                        return this._defaultValue;
                    }
                }

                // Scalar types, and array types that returned above, aside, use the raw default
                // unchanged.
                this._defaultValue = this.mvntDefaultValue;
            }
            return this._defaultValue;
        }
        set
        {
            this.mvntDefaultValue = value;
        }
    }

    /// <summary>
    /// Record numbers are one-based: with RecordDefaults split into "5", "7" and "9", record 2
    /// gives "7", while record 0 or 4 falls back to the raw field default as text.
    /// </summary>
    public string get_DefaultRecordValue(int lngRecordNr)
    {
        return ((lngRecordNr > this.RecordDefArray.Length) || (lngRecordNr < 1))
            ? Convert.ToString(this.mvntDefaultValue)
            : this.RecordDefArray[lngRecordNr - 1];
    }

    public bool Derived
    {
        get
        {
            return this.mblnDerived;
        }
        set
        {
            this.mblnDerived = value;
        }
    }
    
    public string FieldName
    {
        get
        {
            return this.mstrFieldName;
        }
        set
        {
            this.mstrFieldName = value;
        }
    }

    /// <summary>
    /// Returns the position reported by the vector's Find, or -1 when the value has no form in this
    /// vector type.
    /// </summary>
    public int FindDouble(double dblFind, CVSearchDirection sdDirection = CVSearchDirection.searchForward)
    {
        switch (this.mVType)
        {
            case VType.VTLong:
                if (modProjectGlobals.DoesDoubleFitInLong(dblFind))
                {
                    return this.mvlTemp.Find(Convert.ToInt32(dblFind), sdDirection);
                }
                else
                {
                    break;
                }
            case VType.VTString:
                return this.mvsTemp.Find(Convert.ToString(dblFind), sdDirection);
            case VType.VTDouble:
                return this.mvdTemp.Find(dblFind, sdDirection);
            default:
                break;
        }
        return -1;
    }

    /// <summary>
    /// Same conversions as CountMatchesLong; a -1 result means either not found or not searchable.
    /// </summary>
    public int FindLong(int lngFind, CVSearchDirection sdDirection)
    {
        switch (this.mVType)
        {
            case VType.VTLong:
                return this.mvlTemp.Find(lngFind, sdDirection);
            case VType.VTString:
                return this.mvsTemp.Find(Convert.ToString(lngFind), sdDirection);
            case VType.VTDouble:
                return this.mvdTemp.Find(Convert.ToDouble(lngFind), sdDirection);
            default:
                break;
        }
        return -1;
    }

    public int FindLong(int lngFind)
    {
        return this.FindLong(lngFind, CVSearchDirection.searchForward);
    }

    /// <summary>
    /// lngRecs is passed by ref and handed to the vector as out; when the type does not fit, the
    /// method returns false and leaves the caller's array unchanged.
    /// </summary>
    public bool FindMatchesDouble(double dblFind, ref int[] lngRecs)
    {
        switch (this.mVType)
        {
            case VType.VTLong:
                if (modProjectGlobals.DoesDoubleFitInLong(dblFind))
                {
                    return this.mvlTemp.FindMatches(Convert.ToInt32(dblFind), out lngRecs);
                }
                else
                {
                    break;
                }
            case VType.VTString:
                return this.mvsTemp.FindMatches(Convert.ToString(dblFind), out lngRecs);
            case VType.VTDouble:
                return this.mvdTemp.FindMatches(dblFind, out lngRecs);
            default:
                break;
        }
        return false;
    }

    public bool FindMatchesLong(int lngFind, ref int[] lngRecs)
    {
        switch (this.mVType)
        {
            case VType.VTLong:
                return this.mvlTemp.FindMatches(lngFind, out lngRecs);
            case VType.VTString:
                return this.mvsTemp.FindMatches(Convert.ToString(lngFind), out lngRecs);
            case VType.VTDouble:
                return this.mvdTemp.FindMatches(Convert.ToDouble(lngFind), out lngRecs);
            default:
                break;
        }
        return false;
    }

    /// <summary>
    /// Returns whatever the ref overload left, which is null when the field's type cannot be
    /// searched.
    /// </summary>
    public int[] FindMatchesLong(int lngFind)
    {
        int[] lngRecs = default;
        this.FindMatchesLong(lngFind, ref lngRecs);
        return lngRecs;
    }

    /// <summary>
    /// Despite the names, the bounds arrive as int and are widened; string fields and list types
    /// cannot be searched by range and return false.
    /// </summary>
    public bool FindMatchesRangeDouble(int dblMin, int dblMax, ref int[] lngRecs)
    {
        switch (this.mVType)
        {
            case VType.VTLong:
                if (modProjectGlobals.DoesDoubleFitInLong(dblMin) & modProjectGlobals.DoesDoubleFitInLong(dblMax))
                {
                    return this.mvlTemp.FindMatchesRange(Convert.ToInt32(dblMin), Convert.ToInt32(dblMax), out lngRecs);
                }
                else
                {
                    break;
                }
            case VType.VTString:
                {
                    break;
                }
            case VType.VTDouble:
                return this.mvdTemp.FindMatchesRange(Convert.ToDouble(dblMin), Convert.ToDouble(dblMax), out lngRecs);
        }
        return false;
    }

    public bool FindMatchesRangeLong(int lngMin, int lngMax, ref int[] lngRecs)
    {
        switch (this.mVType)
        {
            case VType.VTLong:
                return this.mvlTemp.FindMatchesRange(lngMin, lngMax, out lngRecs);
            case VType.VTString:
                {
                    break;
                }
            case VType.VTDouble:
                return this.mvdTemp.FindMatchesRange(Convert.ToDouble(lngMin), Convert.ToDouble(lngMax), out lngRecs);
        }
        return false;
    }

    /// <summary>
    /// Returns null when the text cannot be searched in this field's type, as the ref overload then
    /// leaves the array untouched.
    /// </summary>
    public int[] FindMatchesString(string strFind)
    {
        int[] lngRecs = default;
        this.FindMatchesString(strFind, ref lngRecs);
        return lngRecs;
    }

    /// <summary>
    /// Conversion rules match FindString: long fields need integral numeric text that fits, double
    /// fields need numeric text.
    /// </summary>
    public bool FindMatchesString(string strFind, ref int[] lngRecs)
    {
        if (strFind == null) { strFind = string.Empty; }
        switch (this.mVType)
        {
            case VType.VTLong:
                if (IsNumeric(strFind) && Convert.ToDouble(strFind) % 1 == 0 && modProjectGlobals.DoesDoubleFitInLong(Convert.ToDouble(strFind)))
                {
                    return this.mvlTemp.FindMatches(Convert.ToInt32(Convert.ToDouble(strFind)), out lngRecs);
                }
                else
                {
                    break;
                }
            case VType.VTString:
                return this.mvsTemp.FindMatches(strFind, out lngRecs);
            case VType.VTDouble:
                if (IsNumeric(strFind))
                {
                    return this.mvdTemp.FindMatches(Convert.ToDouble(strFind), out lngRecs);
                }
                else
                {
                    break;
                }
            default:
                break;
        }
        return false;
    }

    public int FindString(string strFind)
    {
        return this.FindString(strFind, CVSearchDirection.searchForward);
    }

    /// <summary>
    /// Null becomes the empty string, which long and double fields reject, giving -1.
    /// </summary>
    public int FindString(string strFind, CVSearchDirection sdDirection)
    {
        if (strFind == null) { strFind = string.Empty; }
        switch (this.mVType)
        {
            case VType.VTLong:
                if (IsNumeric(strFind) && Convert.ToDouble(strFind) % 1 == 0 && modProjectGlobals.DoesDoubleFitInLong(Convert.ToDouble(strFind)))
                {
                    return this.mvlTemp.Find(Convert.ToInt32(Convert.ToDouble(strFind)), sdDirection);
                }
                else
                {
                    break;
                }
            case VType.VTString:
                return this.mvsTemp.Find(strFind, sdDirection);
            case VType.VTDouble:
                if (IsNumeric(strFind))
                {
                    return this.mvdTemp.Find(Convert.ToDouble(strFind), sdDirection);
                }
                else
                {
                    break;
                }
            default:
                break;
        }
        return -1;
    }

    /// <summary>
    /// Finds the first position whose combo index equals enumValue and returns the combo item at
    /// that position. With ComboIndex "0|1|5" and ComboItems "Off|On|Auto", enumValue 5 gives
    /// "Auto".
    /// </summary>
    public string GetEnumString(int enumValue)
    {
        IEnumerable<string> enumStrings =
            from indexInArray in Enumerable.Range(0, ComboIndexValues.Length)
            where enumValue == ComboIndexValues[indexInArray]
            select this.ComboItemArray[indexInArray];

        // First throws InvalidOperationException when no index matches enumValue.
        return enumStrings.First();
    }

    /// <summary>
    /// Builds the ID tracking lists for a field that names an ID-tracker UIID. If the field names
    /// itself, it owns the lists and refills them with every value from Min to Max, less the IDs of
    /// the fields already sharing them. Otherwise it shares the lists of the named field in the
    /// partition, and both fields end up holding the same VLong instances. Afterwards the field's own current values are moved from available to
    /// used, skipping -1, which means unset.
    /// </summary>
    public void InitialiseIdTracker(IdbPartition partition)
    {
        int lngRecord = 0;
        int lngVal = 0;
        int lngLoc = 0;
        // With an empty tracker UIID nothing happens, and mblnUpdatesOtherFields keeps its
        // previous value.
        if (Strings.StrComp(this.mstrIDTrackerUIIDs, "", CompareMethod.Binary) != 0)
        {
            this.mblnUpdatesOtherFields = true;
                    
            if (Strings.StrComp(this.mstrUIID, this.mstrIDTrackerUIIDs, CompareMethod.Binary) == 0)
            {
                // Existing lists are emptied and reused rather than replaced, so fields already
                // holding references to them keep sharing them.
                if (this.mAvailableIDTrackerIDs is null)
                {
                    this.mAvailableIDTrackerIDs = new VLong();
                    this.mUsedIDTrackerIDs = new VLong();
                }

                this.mAvailableIDTrackerIDs.Empty();
                this.mUsedIDTrackerIDs.Empty();
                this.mAvailableIDTrackerIDs.Capacity = Convert.ToInt32(this.mdblMax);
                this.mAvailableIDTrackerIDs.Capacity = Convert.ToInt32(this.mdblMax);
                        
                // Filling the available list with every ID from Min to Max makes each ID start out
                // as available before any field claims it.
                this.mAvailableIDTrackerIDs.Sorted = true;
                this.mUsedIDTrackerIDs.Sorted = true;
                this.mAvailableIDTrackerIDs.Fill(Convert.ToInt32(this.mdblMin), Convert.ToInt32(this.mdblMax));
                // The fields that already share these lists mark their IDs used again.
                foreach (IdbItem item in partition.Items)
                {
                    foreach (IdbField field in item.Fields)
                    {
                        if (field != this && field is clsDbField other && other.mUsedIDTrackerIDs == this.mUsedIDTrackerIDs)
                        {
                            // Each such field re-runs its own set-up, which moves its stored
                            // values from available to used in the shared lists.
                            other.InitialiseIdTracker(partition);
                        }
                    }
                }
            }
            else
            {
                // The named field is looked up in the partition and cast, so it must exist and be
                // a clsDbField. If it has no lists yet, this field creates them and hands the same
                // instances to it; otherwise it adopts the owner's.
                clsDbField fld = (clsDbField)partition.get_Field(this.mstrIDTrackerUIIDs);
                if (fld.mAvailableIDTrackerIDs is null)
                {
                    this.mAvailableIDTrackerIDs = new VLong();
                    this.mUsedIDTrackerIDs = new VLong();
                    fld.mAvailableIDTrackerIDs = this.mAvailableIDTrackerIDs;
                    fld.mUsedIDTrackerIDs = this.mUsedIDTrackerIDs;
                }
                else
                {
                    this.mAvailableIDTrackerIDs = fld.mAvailableIDTrackerIDs;
                    this.mUsedIDTrackerIDs = fld.mUsedIDTrackerIDs;
                }
            }
                    
            // Values come from the long vector; a value already missing from available or already
            // in used is not removed or added twice.
            for (lngRecord = 1; lngRecord <= this.mvlTemp.Count; lngRecord++)
            {
                lngVal = this.mvlTemp[lngRecord];
                if (lngVal != -1)
                {
                    lngLoc = this.mAvailableIDTrackerIDs.Find(lngVal);
                    if (lngLoc != -1)
                    {
                        this.mAvailableIDTrackerIDs.Remove(lngLoc);
                    }
                    if (this.mUsedIDTrackerIDs.Find(lngVal) == -1)
                    {
                        this.mUsedIDTrackerIDs.Add(lngVal);
                    }
                }
            }
        }
    }

    public int ItemID
    {
        get
        {
            return this.mlngItemId;
        }
        set
        {
            this.mlngItemId = value;
        }
    }

    public int MappingID
    {
        get
        {
            return this.mlngMappingId;
        }
        set
        {
            this.mlngMappingId = value;
        }
    }

    public double Max
    {
        get
        {
            return this.mdblMax;
        }
        set
        {
            this.mdblMax = value;
        }
    }

    public double Min
    {
        get
        {
            return this.mdblMin;
        }
        set
        {
            this.mdblMin = value;
        }
    }

    /// <summary>
    /// Returns the validation string as stored, while Validation returns it after DecodeRegEx.
    /// </summary>
    public string Pattern => this.mstrValidation;

    /// <summary>
    /// The UIID is asked once through NaturalSortComparer.ShouldBeUsed; later UIID changes do not
    /// alter the cached answer.
    /// </summary>
    public bool NaturalSort => (this._naturalSort ?? (this._naturalSort = NaturalSortComparer.ShouldBeUsed(this.UIID))) == true;

    public string RecordDefaults
    {
        get
        {
            return this.mstrRecordDefaults;
        }
        set
        {
            this.mstrRecordDefaults = value;
            // The split array is rebuilt on the next read of RecordDefArray.
            this.mblnRecDefSplit = false;
        }
    }

    public void ReplaceDouble(double dblFind, double dblReplace)
    {
        // Replacement goes straight to the Temp vector, without the ID-tracker moves or UI
        // notification that the set_Value methods perform; a value that does not fit the vector
        // type is ignored.
        switch (this.mVType)
        {
            case VType.VTLong:
                if (modProjectGlobals.DoesDoubleFitInLong(dblFind) & modProjectGlobals.DoesDoubleFitInLong(dblReplace))
                {
                    this.mvlTemp.Replace(Convert.ToInt32(dblFind), Convert.ToInt32(dblReplace));
                }
                break;
            case VType.VTString:
                this.mvsTemp.Replace(Convert.ToString(dblFind), Convert.ToString(dblReplace));
                break;
            case VType.VTDouble:
                this.mvdTemp.Replace(dblFind, dblReplace);
                break;
        }
    }

    /// <summary>
    /// Same direct replacement as ReplaceDouble, with the long turned into text or widened to
    /// double as needed.
    /// </summary>
    public void ReplaceLong(int lngFind, int lngReplace)
    {
        switch (this.mVType)
        {
            case VType.VTLong:
                this.mvlTemp.Replace(lngFind, lngReplace);
                break;
            case VType.VTString:
                this.mvsTemp.Replace(Convert.ToString(lngFind), Convert.ToString(lngReplace));
                break;
            case VType.VTDouble:
                this.mvdTemp.Replace(Convert.ToDouble(lngFind), Convert.ToDouble(lngReplace));
                break;
        }
    }

    public void ReplaceString(string strFind, string strReplace)
    {
        // Null find and replace strings become empty, which long and double fields reject as not
        // numeric.
        if (strFind == null) { strFind = string.Empty; }
        if (strReplace == null) { strReplace = string.Empty; }
        switch (this.mVType)
        {
            case VType.VTLong:
                if (IsNumeric(strFind) & IsNumeric(strReplace))
                {
                    this.mvlTemp.Replace(Convert.ToInt32(strFind), Convert.ToInt32(strReplace));
                }
                break;
            case VType.VTString:
                this.mvsTemp.Replace(strFind, strReplace);
                break;
            case VType.VTDouble:
                if (IsNumeric(strFind) & IsNumeric(strReplace))
                {
                    this.mvdTemp.Replace(Convert.ToDouble(strFind), Convert.ToDouble(strReplace));
                }
                break;
        }
    }

    public double Step
    {
        get
        {
            return this.mdblStep;
        }
        set
        {
            this.mdblStep = value;
        }
    }

    public int RecordCount
    {
        get
        {
            // Undefined and unset types give -1; RecordNumbers clamps that to an empty range.
            switch (this.mVType)
            {
                case VType.VTLong:
                    return this.mvlTemp.Count;
                case VType.VTString:
                    return this.mvsTemp.Count;
                case VType.VTDouble:
                    return this.mvdTemp.Count;
                case VType.VTNumList:
                    return this.mvvlTemp.Count;
                case VType.VTDoubleList:
                    return this.mvvdTemp.Count;
                default:
                    return -1;
            }
        }
    }

    /// <summary>
    /// An undefined field returns its placeholder record 1 whatever number is asked for; an
    /// out-of-range record gives a new empty VDouble; any other vector type gives null.
    /// </summary>
    public VDouble get_ValueDblList(int lngRecordNr)
    {
        try
        {
            switch (this.mVType)
            {
                case VType.VTUndefined:
                    return this.mvvdTemp[1];
                case VType.VTDoubleList:
                    return this.mvvdTemp[lngRecordNr];
            }
        }
        catch (ArgumentOutOfRangeException)
        {
            return new VDouble();
        }

        return null;
    }

    /// <summary>
    /// Only double-list fields store the value; other types ignore the call. List writes do no ID
    /// tracking or UI notification.
    /// </summary>
    public void set_ValueDblList(int lngRecordNr, VDouble value)
    {
        switch (this.mVType)
        {
            case VType.VTDoubleList:
                this.mvvdTemp[lngRecordNr] = value;
                break;
        }
    }

    /// <summary>
    /// Any exception, including a bad record number, yields -1, as does non-numeric text, so -1
    /// cannot be told apart from a stored -1. An undefined field reads mvdTemp[1], but SetType
    /// gives mvdTemp no placeholder, so that read fails and also gives -1.
    /// </summary>
    public double get_ValueDouble(int lngRecordNr)
    {
        string strVal = string.Empty;
        try
        {
            switch (this.mVType)
            {
                case VType.VTUndefined:
                    return this.mvdTemp[1];
                case VType.VTLong:
                    return this.mvlTemp[lngRecordNr];
                case VType.VTString:
                    strVal = this.mvsTemp[lngRecordNr];
                    if ((IsNumeric(strVal)))
                    {
                        return Convert.ToDouble(strVal);
                    }
                    else
                    {
                        break;
                    }
                case VType.VTDouble:
                    return this.mvdTemp[lngRecordNr];
            }

        }
        catch (Exception)
        {
            return -1;
        }
        return -1;
    }

    public void set_ValueDouble(int lngRecordNr, double value)
    {
        double oldValue = default;
        string strVal = string.Empty;
        // oldValue -1 tells ChangeValue there is no previous ID to release; it then only marks the
        // new value used.
        oldValue = -1;
        switch (this.mVType)
        {
            case VType.VTUndefined:
                break;
            case VType.VTLong:
                // A value that DoesDoubleFitInLong rejects is not written, and oldValue stays -1.
                if ((modProjectGlobals.DoesDoubleFitInLong(value)))
                {
                    oldValue = this.mvlTemp[lngRecordNr];
                    this.mvlTemp[lngRecordNr] = Convert.ToInt32(value);
                }
                break;
            // String fields store the double as text; previous text that is not numeric gives no
            // old ID.
            case VType.VTString:
                strVal = this.mvsTemp[lngRecordNr];
                if ((IsNumeric(strVal)))
                {
                    oldValue = Convert.ToDouble(strVal);
                }
                this.mvsTemp[lngRecordNr] = Convert.ToString(value);
                break;
            case VType.VTDouble:
                oldValue = this.mvdTemp[lngRecordNr];
                this.mvdTemp[lngRecordNr] = value;
                break;
        }
        // Both values are rounded with Convert.ToInt32, half to even, before tracking, so an old
        // value of 2.5 releases ID 2.
        if ((this.mblnUpdatesOtherFields))
        {
            switch (this.mVType)
            {
                case VType.VTLong:
                case VType.VTString:
                case VType.VTDouble:
                    this.ChangeValue(System.Convert.ToInt32(oldValue), Convert.ToInt32(value));
                    break;
            }
        }
        // The UI hears of the change only when the global update flag is on and the field has a
        // UIID; the double is passed boxed.
        if ((modProjectGlobals.gblnUpdateUI && !XpaCore.CommonGlobals.IsNullOrEmptyOrUndefined(this.mstrUIID)))
        {
            modProjectGlobals.gobjMsg.UpdateUIField(this.mstrUIID, lngRecordNr, (object)value);
        }
    }
    
    /// <summary>
    /// No type check or range handling: the long vector is indexed directly and its exceptions
    /// reach the caller.
    /// </summary>
    public int get_ValueLongUnsafe(int recordNumber)
    {
        return this.mvlTemp[recordNumber];
    }

    /// <summary>
    /// Skips the type switch of set_ValueLong but still moves IDs and notifies the UI.
    /// </summary>
    public void set_ValueLongUnsafe(int recordNumber, int value)
    {
        int oldValue = this.mvlTemp[recordNumber];
        this.mvlTemp[recordNumber] = value;
        if ((this.mblnUpdatesOtherFields))
        {
            ChangeValue(oldValue, value);
        }
        if ((modProjectGlobals.gblnUpdateUI && !XpaCore.CommonGlobals.IsNullOrEmptyOrUndefined(this.mstrUIID)))
        {
            modProjectGlobals.gobjMsg.UpdateUIField(this.mstrUIID, recordNumber, (object)value);
        }
    }

    /// <summary>
    /// Out-of-range records and values that do not convert both give 0; an undefined field returns
    /// its placeholder -1.
    /// </summary>
    public int get_ValueLong(int lngRecordNr)
    {
        string strVal = string.Empty;
        double dblVal = 0;
        try
        {
            switch (this.mVType)
            {
                case VType.VTUndefined:
                    return this.mvlTemp[1];
                case VType.VTLong:
                    // IsInRange is checked first, so an out-of-range record gives 0 without
                    // raising the exception.
                    return ((!this.mvlTemp.IsInRange(lngRecordNr)) ? 0 : this.mvlTemp[lngRecordNr]);
                case VType.VTString:
                    strVal = this.mvsTemp[lngRecordNr];
                    if ((IsNumeric(strVal)))
                    {
                        return Convert.ToInt32(strVal);
                    }
                    else
                    {
                        break;
                    }
                case VType.VTDouble:
                    dblVal = this.mvdTemp[lngRecordNr];
                    if ((modProjectGlobals.DoesDoubleFitInLong(dblVal)))
                    {
                        return Convert.ToInt32(dblVal);
                    }
                    else
                    {
                        break;
                    }
            }
        }
        catch (ArgumentOutOfRangeException)
        {
            return 0;
        }

        return 0;
    }

    public void set_ValueLong(int lngRecordNr, int value)
    {
        var strVal = string.Empty;
        var oldValue = -1;
        // ArgumentOutOfRangeException from the string or double vector is swallowed, and the rest
        // of the update, ID tracking and UI notification included, is skipped.
        try
        {
            switch (this.mVType)
            {
                case VType.VTUndefined:
                    break;
                case VType.VTLong:
                    // An out-of-range record on a long field returns early, so neither ChangeValue
                    // nor the UI is called.
                    if ((this.mvlTemp.IsInRange(lngRecordNr)))
                    {
                        oldValue = this.mvlTemp[lngRecordNr];
                        this.mvlTemp[lngRecordNr] = value;
                    }
                    else
                    {
                        return;
                    }
                    break;
                case VType.VTString:
                    strVal = this.mvsTemp[lngRecordNr];
                    if ((IsNumeric(strVal)))
                    {
                        oldValue = Convert.ToInt32(strVal);
                    }
                    this.mvsTemp[lngRecordNr] = Convert.ToString(value);
                    break;
                case VType.VTDouble:
                    // The stored double is rounded half to even before its ID is released.
                    oldValue = Convert.ToInt32(this.mvdTemp[lngRecordNr]);
                    this.mvdTemp[lngRecordNr] = value;
                    break;
            }
            if ((this.mblnUpdatesOtherFields))
            {
                switch (this.mVType)
                {
                    case VType.VTLong:
                    case VType.VTString:
                    case VType.VTDouble:
                        this.ChangeValue(oldValue, value);
                        break;
                }
            }
            if ((modProjectGlobals.gblnUpdateUI && !XpaCore.CommonGlobals.IsNullOrEmptyOrUndefined(this.mstrUIID)))
            {
                modProjectGlobals.gobjMsg.UpdateUIField(this.mstrUIID, lngRecordNr, (object)value);
            }
        }
        catch (ArgumentOutOfRangeException)
        {
        }
    }

    /// <summary>
    /// Unchecked list accessors: no type switch, no exception handling and no UI notification.
    /// </summary>
    public VLong get_ValueNumListUnsafe(int recordNumber) => this.mvvlTemp[recordNumber];

    public void set_ValueNumListUnsafe(int recordNumber, VLong value) => this.mvvlTemp[recordNumber] = value;

    /// <summary>
    /// An undefined field returns the placeholder empty list at record 1. Other failures and types
    /// return a new empty VLong, never null, unlike get_ValueDblList.
    /// </summary>
    public VLong get_ValueNumList(int lngRecordNr)
    {
        try
        {
            switch (this.mVType)
            {
                case VType.VTUndefined:
                    return this.mvvlTemp[1];
                case VType.VTNumList:
                    return this.mvvlTemp[lngRecordNr];
            }
        }
        catch (ArgumentOutOfRangeException)
        {
        }

        return new VLong();
    }

    /// <summary>
    /// Only long-list fields store the value; an out-of-range record number is ignored.
    /// </summary>
    public void set_ValueNumList(int lngRecordNr, VLong value)
    {
        try
        {
            switch (this.mVType)
            {
                case VType.VTNumList:
                    this.mvvlTemp[lngRecordNr] = value;
                    break;
            }
        }
        catch (ArgumentOutOfRangeException)
        {
        }
    }

    public string get_ValueStringUnsafe(int recordNumber) => this.mvsTemp[recordNumber];

    /// <summary>
    /// Writes text with UI notification but without ID tracking or a type check.
    /// </summary>
    public void set_ValueStringUnsafe(int recordNumber, string value)
    {
        this.mvsTemp[recordNumber] = value;
        if ((modProjectGlobals.gblnUpdateUI && !XpaCore.CommonGlobals.IsNullOrEmptyOrUndefined(this.mstrUIID)))
        {
            modProjectGlobals.gobjMsg.UpdateUIField(this.mstrUIID, recordNumber, (object)value);
        }
    }

    /// <summary>
    /// Long and double values are turned into text with Convert.ToString; an out-of-range string
    /// record gives the empty string, and an undefined field returns its placeholder "Undefined".
    /// </summary>
    public string get_ValueString(int lngRecordNr)
    {
        try
        {
            switch (this.mVType)
            {
                case VType.VTUndefined:
                    return this.mvsTemp[1];
                case VType.VTLong:
                    return Convert.ToString(this.mvlTemp[lngRecordNr]);
                case VType.VTString:
                    return ((!this.mvsTemp.IsInRange(lngRecordNr)) ? string.Empty : this.mvsTemp[lngRecordNr]);
                case VType.VTDouble:
                    return Convert.ToString(this.mvdTemp[lngRecordNr]);
            }
        }
        catch (ArgumentOutOfRangeException)
        {
        }

        return string.Empty;
    }

    public void set_ValueString(int lngRecordNr, string value)
    {
        if (value == null) { value = string.Empty; }
        switch (this.mVType)
        {
            case VType.VTUndefined:
                break;
            case VType.VTLong:
                // Only numeric text that fits is stored; otherwise the record keeps its value. ID
                // tracking runs for long fields only, after the write, using the stored value.
                if (IsNumeric(value) && modProjectGlobals.DoesDoubleFitInLong(Convert.ToDouble(value)))
                {
                    int oldValue = this.mvlTemp[lngRecordNr];
                    this.mvlTemp[lngRecordNr] = Convert.ToInt32(value);
                    if ((this.mblnUpdatesOtherFields))
                    {
                        this.ChangeValue(oldValue, this.mvlTemp[lngRecordNr]);
                    }
                }
                break;
            case VType.VTString:
                this.mvsTemp[lngRecordNr] = value;
                break;
            case VType.VTDouble:
                if ((IsNumeric(value)))
                {
                    this.mvdTemp[lngRecordNr] = Convert.ToDouble(value);
                }
                break;
        }
        // The notification follows every branch and passes the text as given, whether or not a
        // long or double field stored it.
        if ((modProjectGlobals.gblnUpdateUI && !XpaCore.CommonGlobals.IsNullOrEmptyOrUndefined(this.mstrUIID)))
        {
            modProjectGlobals.gobjMsg.UpdateUIField(this.mstrUIID, lngRecordNr, (object)value);
        }
    }

    public string UIID
    {
        get
        {
            return this.mstrUIID;
        }
        set
        {
            this.mstrUIID = value;
        }
    }

    public string Units
    {
        get
        {
            return this.mstrUnits;
        }
        set
        {
            this.mstrUnits = value;
        }
    }

    /// <summary>
    /// These expose the live tracker lists, shared with other fields, not copies; they are null
    /// until tracking is set up.
    /// </summary>
    public VLong UnusedIDs => this.mAvailableIDTrackerIDs;

    public VLong UsedIDs => this.mUsedIDTrackerIDs;

    public string Validation
    {
        get
        {
            // Reads decode the stored pattern through DecodeRegEx; writes store it raw.
            return this.DecodeRegEx(this.mstrValidation);
        }
        set
        {
            this.mstrValidation = value;
        }
    }

    #endregion

    #region Private Methods

    /// <summary>
    /// The old ID goes back to available unless it is -1, and the new ID moves from available to
    /// used. Example: old 3, new 7, used {3} and available {5, 7} end as used {7} and available {3,
    /// 5}.
    /// </summary>
    private void ChangeValue(int lngOldIDValue, int newValue)
    {
        int lngLoc = 0;
        if ((lngOldIDValue != -1))
        {
            //find oldValue And remove
            lngLoc = this.mUsedIDTrackerIDs.Find(lngOldIDValue);
            if ((lngLoc != -1))
            {
                this.mUsedIDTrackerIDs.Remove(lngLoc);
            }
            // add available if not there already
            if ((this.mAvailableIDTrackerIDs.Find(lngOldIDValue) == -1))
            {
                this.mAvailableIDTrackerIDs.Add(lngOldIDValue);
            }
        }
        // add new Value to used List if not there already
        if ((this.mUsedIDTrackerIDs.Find(newValue) == -1))
        {
            this.mUsedIDTrackerIDs.Add(newValue);
        }
        // find Newvalue in available and remove
        lngLoc = this.mAvailableIDTrackerIDs.Find(newValue);
        if ((lngLoc != -1))
        {
            this.mAvailableIDTrackerIDs.Remove(lngLoc);
        }
    }

    /// <summary>
    /// Turns a bracketed character class into the literal list of characters it allows; a source
    /// that does not start with "[" is returned unchanged.
    /// </summary>
    private string DecodeRegEx(string strSource)
    {
        string strResult = string.Empty;
        int lngLoc = 0;
        int firstVal = 0;
        int lastVal = 0;
        string strVal = string.Empty;
        int cnt = 0;
        if (Strings.Left(strSource, 1) == "[")
        {
            // Text between the first "[" and the last "]" is kept; without a "]", everything after
            // "[" is kept.
            lngLoc = Strings.InStrRev(strSource, "]");
            if (lngLoc != 0)
            {
                strResult = Strings.Mid(strSource, 2, lngLoc - 2);
            }
            else
            {
                strResult = Strings.Mid(strSource, 2);
            }

            // Each "x-y" range is expanded in place by character code, using one-based InStr and
            // Mid: "[a-c9]" becomes "abc9".
            lngLoc = Strings.InStr(1, strResult, "-");
            while (lngLoc != 0)
            {
                // A dash that is the first or last character is a literal, not a range.
                if (lngLoc > 1 && lngLoc < strResult.Length)
                {
                    // find "-"
                    if (lngLoc > 1)
                    {
                        // The characters on each side of the dash give the range ends, as
                        // character codes.
                        firstVal = Strings.Asc(Strings.Mid(strResult, lngLoc - 1, 1));
                    }

                    if (lngLoc < strResult.Length)
                    {
                        lastVal = Strings.Asc(Strings.Mid(strResult, lngLoc + 1, 1));
                    }

                    // Escaped dash: the backslash before it is dropped and the dash is kept as a
                    // literal, so "a\-b" becomes "a-b".
                    if (firstVal == Strings.Asc("\\"))
                    {
                        // process "\-"
                        strResult = Strings.Mid(strResult, 1, lngLoc - 2) + Strings.Mid(strResult, lngLoc); // get rid of "\"
                    }
                    // Process "-"
                    else
                    {
                        strVal = null;
                        if (lngLoc > 2)
                        {
                            // Characters before the range start are kept; Mid with lngLoc - 2
                            // stops just before the first range character.
                            strVal = Strings.Mid(strResult, 1, lngLoc - 2);
                        }

                        for (cnt = firstVal; cnt <= lastVal; cnt++)
                        {
                            strVal += Strings.Chr(cnt);
                        }

                        strVal += Strings.Mid(strResult, lngLoc + 2);
                        strResult = strVal;
                    }
                }
                // Searching resumes one past the current position of the longer expanded text, so
                // "a-cx-z" expands the first range to "abcx-z" and then finds the second, giving
                // "abcxyz".
                if (lngLoc + 1 < strResult.Length)
                {
                    lngLoc = Strings.InStr(lngLoc + 1, strResult, "-");
                }
                else
                {
                    lngLoc = 0;
                }
            }

            // \s -- replace with space character
            strVal = null;
            // After this, every remaining backslash is removed; if the text held "\\", a single
            // backslash is appended at the end.
            strResult = Strings.Replace(strResult, @"\s", " ");
            if (Strings.InStr(1, strResult, @"\\") != 0)
            {
                strVal = @"\";
            }

            strResult = Strings.Replace(strResult, @"\", null);
            strResult = strResult + strVal;
        }
        else
        {
            strResult = strSource;
        }

        return strResult;
    }

    public VType VectorType => this.mVType;
    #endregion



    #region Internal Members

    /// <summary>
    /// Before the live records are emptied, each stored ID other than -1 is released from used back
    /// to available, unless rebuildIdTrackers is false.
    /// </summary>
    internal void EraseAllTemp(bool rebuildIdTrackers = true)
    {
        int lngRecord = 0;
        int lngVal = 0;
        int lngLoc = 0;

        // The release loop reads mvlTemp by record number up to RecordCount.
        if (rebuildIdTrackers & this.mblnUpdatesOtherFields)
        {
            for (lngRecord = 1; lngRecord <= this.RecordCount; lngRecord++)
            {
                lngVal = this.mvlTemp[lngRecord];
                if (lngVal != -1)
                {
                    lngLoc = this.mUsedIDTrackerIDs.Find(lngVal);
                    if (lngLoc != -1)
                    {
                        this.mUsedIDTrackerIDs.Remove(lngLoc);
                    }
                    if (this.mAvailableIDTrackerIDs.Find(lngVal) == -1)
                    {
                        this.mAvailableIDTrackerIDs.Add(lngVal);
                    }
                }
            }
        }
        // Only the Temp vector of the current type is emptied; the Shadow vectors keep their
        // contents.
        switch (this.mVType)
        {
            case VType.VTLong:
                this.mvlTemp.Empty();
                break;
            case VType.VTString:
                this.mvsTemp.Empty();
                break;
            case VType.VTDouble:
                this.mvdTemp.Empty();
                break;
            case VType.VTNumList:
                this.mvvlTemp.Empty();
                break;
            case VType.VTDoubleList:
                this.mvvdTemp.Empty();
                break;
        }
    }

    /// <summary>
    /// Empties only the Shadow vector of the current type; the live Temp records are kept.
    /// </summary>
    internal void EraseAll()
    {
        switch (this.mVType)
        {
            case VType.VTLong:
                this.mvlShadow.Empty();
                break;
            case VType.VTString:
                this.mvsShadow.Empty();
                break;
            case VType.VTDouble:
                this.mvdShadow.Empty();
                break;
            case VType.VTNumList:
                this.mvvlShadow.Empty();
                break;
            case VType.VTDoubleList:
                this.mvvdShadow.Empty();
                break;
        }
    }

    private void SetType(VType vectorType = VType.VTUndefined)
    {
        this.mVType = vectorType;
        switch (this.mVType)
        {
            // An undefined field gets every vector, so the VTUndefined branches of all getters
            // have something to read.
            case VType.VTUndefined:
                this.mvlTemp = new VLong();
                this.mvlTemp.OptionBase = CVOptBase.optBaseOne;
                this.mvlShadow = new VLong();
                this.mvlShadow.OptionBase = CVOptBase.optBaseOne;
                this.mvsTemp = new VString();
                this.mvsTemp.OptionBase = CVOptBase.optBaseOne;
                this.mvsShadow = new VString();
                this.mvsShadow.OptionBase = CVOptBase.optBaseOne;
                this.mvvlTemp = new VVLong();
                this.mvvlTemp.OptionBase = CVOptBase.optBaseOne;
                this.mvvlShadow = new VVLong();
                this.mvvlShadow.OptionBase = CVOptBase.optBaseOne;


                // Placeholder record 1 in the long, string and list vectors (-1, "Undefined", an
                // empty list); mvdTemp gets no placeholder.
                this.mvlTemp.Add(-1);
                this.mvsTemp.Add("Undefined");
                this.mvvlTemp.Add(new VLong());
                this.mvvlTemp[1].OptionBase = CVOptBase.optBaseZero;

                this.mvdTemp = new VDouble();
                this.mvdTemp.OptionBase = CVOptBase.optBaseOne;
                this.mvdShadow = new VDouble();
                this.mvdShadow.OptionBase = CVOptBase.optBaseOne;
                this.mvvdShadow = new VVDouble();
                this.mvvdShadow.OptionBase = CVOptBase.optBaseOne;

                this.mvvdTemp = new VVDouble();
                this.mvvdTemp.OptionBase = CVOptBase.optBaseOne;
                this.mvvdTemp.Add(new VDouble());
                this.mvvdTemp[1].OptionBase = CVOptBase.optBaseOne;

                break;
            // Other types create only their own Temp and Shadow pair; vectors of other kinds keep
            // their earlier instances, or stay null.
            case VType.VTLong:
                this.mvlTemp = new VLong();
                this.mvlTemp.OptionBase = CVOptBase.optBaseOne;
                this.mvlShadow = new VLong();
                this.mvlShadow.OptionBase = CVOptBase.optBaseOne;
                break;
            case VType.VTString:
                this.mvsTemp = new VString();
                this.mvsTemp.OptionBase = CVOptBase.optBaseOne;
                this.mvsShadow = new VString();
                this.mvsShadow.OptionBase = CVOptBase.optBaseOne;
                break;
            case VType.VTDouble:
                this.mvdTemp = new VDouble();
                this.mvdTemp.OptionBase = CVOptBase.optBaseOne;
                this.mvdShadow = new VDouble();
                this.mvdShadow.OptionBase = CVOptBase.optBaseOne;
                break;
            case VType.VTNumList:
                this.mvvlTemp = new VVLong();
                this.mvvlTemp.OptionBase = CVOptBase.optBaseOne;
                this.mvvlShadow = new VVLong();
                this.mvvlShadow.OptionBase = CVOptBase.optBaseOne;
                break;
            case VType.VTDoubleList:
                this.mvvdTemp = new VVDouble();
                this.mvvdTemp.OptionBase = CVOptBase.optBaseOne;
                this.mvvdShadow = new VVDouble();
                this.mvvdShadow.OptionBase = CVOptBase.optBaseOne;
                break;
        }
    }

    /// <summary>
    /// Appends a new record; with tracking on, the value is marked used and taken out of available,
    /// and no old ID is released since the record is new.
    /// </summary>
    internal void AddValueLong(int value)
    {
        this.mvlTemp.Add(value);
        if ((this.mblnUpdatesOtherFields))
        {
            if (this.mUsedIDTrackerIDs.Find(value) == -1)
            {
                this.mUsedIDTrackerIDs.Add(value);
            }
            int locationInAvailable = this.mAvailableIDTrackerIDs.Find(value);
            if ((locationInAvailable != -1))
            {
                this.mAvailableIDTrackerIDs.Remove(locationInAvailable);
            }
        }
    }

    /// <summary>
    /// The double is rounded with Convert.ToInt32, half to even, before tracking, so 4.5 marks ID 4
    /// as used.
    /// </summary>
    internal void AddValueDouble(double value)
    {
        int locationInAvailable = default;
        this.mvdTemp.Add(value);
        if ((this.mblnUpdatesOtherFields))
        {
            int intValue = Convert.ToInt32(value);
            if (this.mUsedIDTrackerIDs.Find(intValue) == -1)
            {
                this.mUsedIDTrackerIDs.Add(intValue);
            }
            locationInAvailable = this.mAvailableIDTrackerIDs.Find(intValue);
            if ((locationInAvailable != -1))
            {
                this.mAvailableIDTrackerIDs.Remove(locationInAvailable);
            }
        }
    }
    
    /// <summary>
    /// The copy shares, not duplicates, the ID tracker lists, so both fields update one pair.
    /// DataType is set after Min, Max and the default, which decide the vector type, and before the
    /// CopyTo calls, because setting it creates the vectors that the CopyTo calls below write into.
    /// </summary>
    internal IdbField Clone()
    {
        clsDbField fld = new clsDbField();
        IdbField newVersion = null;
        
        if ((this.mblnUpdatesOtherFields))
        {
            fld.mblnUpdatesOtherFields = true;
            fld.mstrIDTrackerUIIDs = this.mstrIDTrackerUIIDs;
            fld.mAvailableIDTrackerIDs = this.mAvailableIDTrackerIDs;
            fld.mUsedIDTrackerIDs = this.mUsedIDTrackerIDs;
        }
        newVersion = fld;
        // Fields without a property setter on the interface are copied directly.
        fld.mlngLength = this.mlngLength;
        fld.mvntDefaultValue = this.mvntDefaultValue;
        fld.mlngMappingId = this.mlngMappingId;
        fld.mlngMaxElements = this.mlngMaxElements;
        fld.mlngMinElements = this.mlngMinElements;
        fld.msngFieldIdx = this.msngFieldIdx;
        // The rest goes through the interface setters, so ComboIndex, ComboItems and
        // RecordDefaults leave the copy's caches marked unsplit.
        newVersion.ComboIndex = this.mstrComboIndex;
        newVersion.ComboItems = this.mstrComboItems;
        newVersion.Derived = this.mblnDerived;
        newVersion.FieldName = this.mstrFieldName;
        newVersion.ItemID = this.mlngItemId;
        newVersion.Max = this.mdblMax;
        newVersion.Min = this.mdblMin;
        newVersion.DataType = this.mlngDatatype;
        newVersion.RecordDefaults = this.mstrRecordDefaults;
        newVersion.Step = this.mdblStep;
        newVersion.UIID = this.mstrUIID;
        newVersion.Units = this.mstrUnits;
        // The Validation setter stores the raw string and mstrValidation is raw, so the copy holds
        // the same undecoded pattern.
        newVersion.Validation = this.mstrValidation;

        // Only the pair for the copy's vector type is copied; a Bool field never runs SetType, so
        // its copy stays VTUndefined with no vectors and nothing is copied.
        switch (newVersion.VectorType)
        {
            case VType.VTLong:
                this.mvlShadow.CopyTo(fld.mvlShadow);
                this.mvlTemp.CopyTo(fld.mvlTemp);
                break;
            case VType.VTString:
                this.mvsShadow.CopyTo(fld.mvsShadow);
                this.mvsTemp.CopyTo(fld.mvsTemp);
                break;
            case VType.VTDouble:
                this.mvdShadow.CopyTo(fld.mvdShadow);
                this.mvdTemp.CopyTo(fld.mvdTemp);
                break;
            case VType.VTNumList:
                this.mvvlShadow.CopyTo(fld.mvvlShadow);
                this.mvvlTemp.CopyTo(fld.mvvlTemp);
                break;
            case VType.VTDoubleList:
                this.mvvdShadow.CopyTo(fld.mvvdShadow);
                this.mvvdTemp.CopyTo(fld.mvvdTemp);
                break;
        }

        return newVersion;
    }
    /// <summary>
    /// Split lazily on the first read after RecordDefaults changes.
    /// </summary>
    internal string[] RecordDefArray
    {
        get
        {
            if ((!this.mblnRecDefSplit))
            {
                this.marrRecDef = CommonGlobals.SplitString(this.mstrRecordDefaults, "|");
                this.mblnRecDefSplit = true;
            }
            return this.marrRecDef;
        }
    }
    #endregion

    #region Implementation

    /// <summary>
    /// Fills a zero-based vector from a pipe-separated string, converting each element with
    /// convert. A string equal to CommonConstants.None, ignoring case, leaves the vector empty, and
    /// a null or empty string gives no elements.
    /// </summary>
    private void BuildNumericArrayFromString<T>(Vector<T> arrNumericArray, string strValues, Func<string, T> convert)
    where T : struct,
        IComparable<T>,
        IEquatable<T>,
        IConvertible

    {
        arrNumericArray.OptionBase = CVOptBase.optBaseZero;

        if (!XpaCore.CommonGlobals.EqualsIgnoreCaseInvariant(strValues, CommonConstants.None))
        {
            // The split is done on the first call only; later calls for this field reuse
            // marrElements, whatever string they pass.
            if ((!this.mblnCached))
            {
                if (string.IsNullOrEmpty(strValues))
                {
                    this.marrElements = new string[0];
                }
                else
                {
                    this.marrElements = strValues.Split('|');
                }
                this.mblnCached = true;
            }

            // Capacity is preset to mlngMaxElements before the elements are added.
            arrNumericArray.Capacity = this.mlngMaxElements;

            foreach (string s in this.marrElements)
            {
                arrNumericArray.Add(convert(s));
            }
        }
    }

    private void SplitComboItems()
    {
        this.marrComboIndex = CommonGlobals.SplitString(this.mstrComboIndex, "|");
        this.marrComboItems = CommonGlobals.SplitString(this.mstrComboItems, "|");
        this.mblnComboItemsSplit = true;
    }

    /// <summary>
    /// Returns a new field with UIID "Undefined"; setting DataType to Undefined runs SetType with
    /// no argument, creating every vector with its placeholder record.
    /// </summary>
    internal static IdbField UndefinedField(string id)
    {
        IdbField Field = new clsDbField();
        Field.DataType = eDataType.Undefined;
        Field.UIID = "Undefined";

        return Field;
    }

    /// <summary>
    /// Compares the live record with DefaultValue converted to the field's type; list types compare
    /// element by element with SequenceEqual. An undefined type throws InvalidOperationException.
    /// </summary>
    public bool IsDefault(int recordNumber)
    {
        switch (this.mVType)
        {
            case VType.VTLong:
                return this.mvlTemp[recordNumber] == Convert.ToInt32(this.DefaultValue);
            case VType.VTString:
                return this.mvsTemp[recordNumber] == Convert.ToString(this.DefaultValue);
            case VType.VTDouble:
                return this.mvdTemp[recordNumber] == Convert.ToDouble(this.DefaultValue);
            case VType.VTNumList:
                return this.mvvlTemp[recordNumber].SequenceEqual((VLong)this.DefaultValue);
            case VType.VTDoubleList:
                return this.mvvdTemp[recordNumber].SequenceEqual((VDouble)this.DefaultValue);
        }
        throw new InvalidOperationException(TerminalSupportSoftwareResources.NotTranslated.Exception_UnrecognizedFieldType);
    }

    /// <summary>
    /// One-based record numbers from 1 to RecordCount; a RecordCount of -1 gives an empty sequence.
    /// </summary>
    public IEnumerable<int> RecordNumbers => Enumerable.Range(1, Math.Max(0, this.RecordCount));

    /// <summary>
    /// Works from the live records, not the tracker lists, so it also works for fields without
    /// tracking.
    /// </summary>
    public int GetNextAvailableId(int recordToIgnore = -1, int valueToDisallow = -1, IEnumerable<int> validValues = null)
    {
        IdbField fld = this;
        // Only long fields with a step of 1 are supported; anything else throws
        // NotSupportedException.
        if ((fld.VectorType != VType.VTLong || fld.Step != 1))
        {
            throw new NotSupportedException(TerminalSupportSoftwareResources.NotTranslated.Exception_MethodOnlySupportedForLong);
        }

        int fieldMin = Convert.ToInt32(fld.Min);
        int fieldMax = Convert.ToInt32(fld.Max);
        IEnumerable<int> allPossibleValues = Enumerable.Range(fieldMin, (fieldMax - fieldMin) + 1);

        // A non-empty validValues replaces the Min to Max range, and its order decides which free
        // value comes first.
        if ((validValues != null && validValues.Any()))
        {
            allPossibleValues = validValues;
        }
        // valueToDisallow of -1 means no extra value is blocked.
        List<int> blockedValues = new List<int>();
        if (valueToDisallow != -1)
        {
            blockedValues.Add(valueToDisallow);
        }

        int lngRec = 1;
        for (; lngRec <= this.mvlTemp.Count; lngRec++)
        {
            if (lngRec != recordToIgnore)
            {
                blockedValues.Add(this.mvlTemp[lngRec]);
            }
        }

        // Except keeps candidate order and drops blocked values; First throws
        // InvalidOperationException when none is free. Example: Min 1, Max 4, records [1, 2, 3]
        // and recordToIgnore 2 block 1 and 3, so 2 is returned.
        return allPossibleValues.Except(blockedValues).First();
    }

    /// <summary>
    /// -1 until HasSignBit first computes it from Max; later changes to Max do not recompute it.
    /// </summary>
    private int _minBitsForMaxValue = -1;

    /// <summary>
    /// double.MaxValue marks DefaultValueDouble as not yet computed.
    /// </summary>
    private double _defaultValueDouble = double.MaxValue;

    /// <summary>
    /// int.MaxValue marks DefaultValueLong as not yet computed.
    /// </summary>
    private int _defaultValueLong = int.MaxValue;

    /// <summary>
    /// True when mlngLength exceeds the bit count MinBitsForValue found for Max. If no count was
    /// found, -1 is cached and any length of 0 or more counts as signed.
    /// </summary>
    public bool HasSignBit()
    {
        if ((this._minBitsForMaxValue == -1))
        {
            this._minBitsForMaxValue = this.MinBitsForValue(this.mdblMax);
        }

        return this.mlngLength > this._minBitsForMaxValue;
    }

    /// <summary>
    /// Returns the first i from 1 to 32 for which the value is at most modExponent.gExponent[i] -
    /// 1, or -1 when there is none.
    /// </summary>
    private int MinBitsForValue(double dblValue)
    {
        int i = default;
        int aNswEr = -1;
        for (i = 1; i <= 32; i++)
        {
            if ((dblValue <= (modExponent.gExponent[i] - 1)))
            {
                aNswEr = i;
                break;
            }
        }
        return aNswEr;
    }

    public override string ToString()
    {
        return string.Format("Name: {0}" + Environment.NewLine + "UIID: {1}" + Environment.NewLine + "DataType: {2}" + Environment.NewLine, this.FieldName, this.UIID, this.DataType);

    }
    /// <summary>
    /// Convert.ToUInt16 rounds the float to nearest and throws OverflowException outside 0 to
    /// 65535.
    /// </summary>
    public ushort Index => Convert.ToUInt16(this.msngFieldIdx);

    /// <summary>
    /// Moves reorder only the live Temp vector; the tracker lists need no change, since the set of
    /// stored values stays the same.
    /// </summary>
    public void MoveRecordDown(int recordNumber)
    {
        var reorderableVector = this.CastVectorToReorderableVector();
        reorderableVector.MoveDown(recordNumber);
    }

    public void MoveRecordUp(int recordNumber)
    {
        var reorderableVector = this.CastVectorToReorderableVector();
        reorderableVector.MoveUp(recordNumber);
    }

    /// <summary>
    /// Each Temp vector type is returned as IReorderableVector; an undefined type throws
    /// ArgumentException.
    /// </summary>
    internal IReorderableVector CastVectorToReorderableVector()
    {
        switch (this.mVType)
        {
            case VType.VTLong:
                return this.mvlTemp;
            case VType.VTString:
                return this.mvsTemp;
            case VType.VTDouble:
                return this.mvdTemp;
            case VType.VTNumList:
                return this.mvvlTemp;
            case VType.VTDoubleList:
                return this.mvvdTemp;
        }
        throw new ArgumentException();
    }

    /// <summary>
    /// Only long fields may swap; any other type throws InvalidOperationException.
    /// </summary>
    public void SwapValuesLong(int a, int b)
    {
        if (this.mVType != VType.VTLong) { throw new InvalidOperationException(); }
        var vector = this.mvlTemp;
        if ((vector is object))
        {
            vector.SwapValues(a, b);
            if ((this.mAvailableIDTrackerIDs is object))
            {
                // After the swap the tracker lists are rebuilt from scratch: used from the stored
                // values, available as Min to Max less those. With Min 1, Max 5 and values 2 and
                // 4, available becomes 1, 3 and 5.
                this.mUsedIDTrackerIDs.Clear();
                this.mUsedIDTrackerIDs.AddRange(this.mvlTemp);

                int idMin = Convert.ToInt32(this.mdblMin);
                int unusedCount = Convert.ToInt32(this.mdblMax - this.mdblMin + 1);

                this.mAvailableIDTrackerIDs.Clear();
                this.mAvailableIDTrackerIDs.AddRange(Enumerable.Range(idMin, unusedCount).Except(this.mUsedIDTrackerIDs.AsEnumerable()));
            }
        }
    }

    /// <summary>
    /// String fields have no ID tracking, so only the vector changes.
    /// </summary>
    public void SwapValuesString(string a, string b)
    {
        if (this.mVType != VType.VTString) { throw new InvalidOperationException(); }
        var vector = this.mvsTemp;

        if ((vector is object))
        {
            vector.SwapValues(a, b);
        }
    }

    /// <summary>
    /// Copies live records only and returns false when the vector types differ; long fields go
    /// through SetDestinationValues, which may rescale or refuse.
    /// </summary>
    public bool CopyToField(clsDbField objDestField)
    {
        if (this.VectorType != objDestField.VectorType)
        {
            return false;
        }

        switch (this.VectorType)
        {
            case VType.VTLong:
                return this.SetDestinationValues(objDestField);
            case VType.VTString:
                this.mvsTemp.CopyTo(objDestField.mvsTemp);
                break;
            case VType.VTDouble:
                this.mvdTemp.CopyTo(objDestField.mvdTemp);
                break;
            case VType.VTNumList:
                this.mvvlTemp.CopyTo(objDestField.mvvlTemp);
                break;
            case VType.VTDoubleList:
                this.mvvdTemp.CopyTo(objDestField.mvvdTemp);
                break;
        }
        return true;
    }

    /// <summary>
    /// Values are scaled through the steps. Source Integer, step 2, value 3 gives 6; an Integer
    /// destination with step 3 stores 2, while step 4 leaves 6 % 4 = 2 and fails.
    /// </summary>
    private bool SetDestinationValues(clsDbField destinationField)
    {
        int sourceStepSize = Convert.ToInt32(this.Step);
        int destinationStepSize = Convert.ToInt32(destinationField.Step);

        // Any data type other than Enum is scaled by its step; Enum values travel as raw numbers.
        bool sourceIsBit = this.DataType != eDataType.Enum;
        bool destinationIsBit = destinationField.DataType != eDataType.Enum;

        if ((sourceStepSize == destinationStepSize) && (sourceIsBit == destinationIsBit))
        {
            this.mvlTemp.CopyTo(destinationField.mvlTemp);
            return true;
        }

        // A step of 0 is treated as 1, so the modulo and division below never divide by zero.
        if (sourceStepSize == 0) { sourceStepSize = 1; }
        if (destinationStepSize == 0) { destinationStepSize = 1; }

        // Records are appended after the destination's existing records, read through
        // get_ValueLong, and bypass ID tracking.
        foreach (int indexInArray in this.RecordNumbers)
        {
            int possibleValue = this.get_ValueLong(indexInArray);

            if (sourceIsBit)
            {
                possibleValue = possibleValue * sourceStepSize;
            }

            // At the first value that does not divide, the destination is emptied, dropping what
            // was appended and any earlier records, and false is returned.
            if (possibleValue % destinationStepSize != 0)
            {
                destinationField.mvlTemp.Empty();
                return false;
            }

            int value = possibleValue;
            if (destinationIsBit)
            {
                // The value already divides evenly here, so the division loses nothing.
                value = Convert.ToInt32(value / destinationStepSize);
            }

            destinationField.mvlTemp.Add(value);
        }

        return true;
    }

    #endregion
}
}
