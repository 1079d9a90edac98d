/*
 * Declares a database partition that extends IPartitionReader with a partition number, device
 * type, version and name. It adds per-field operations looked up by UIID string: defaults, ranges,
 * steps, units, combo items, and record add, insert, delete, copy and sort. It also covers loading
 * from RPI strings, saving to a password-protected file, and Commit or Rollback of changes.
 */
using System.Collections.Generic;
using Garteno.XpaPublicInterface;

namespace Types
{
  public interface IdbPartition : IPartitionReader
  {
    int PartitionNumber { get; set; }

    int DeviceType { get; set; }

    void GeneratePhoenixItemOne();
    void GeneratePhoenixItemTwo();

    string get_GetComboItemsStringByUIID(string UIID);
    void GetDataFromRPIstrings();
    IEnumerable<string> CopyToProvider(IdbPartition destination, bool copyDerived = true);

    bool CopyRecordByUIID(string UIID, int SourceRecordNr, int DestRecordNr);
    object GetDefaultValueByUIID(string UIID);
    double GetMaxRangeByUIID(string UIID);
    double GetMinRangeByUIID(string UIID);
    string GetItemNameByItemNr(int itemId);
    double GetStepByUIID(string UIID);
    string GetComboIndexByUIID(string UIID);
    string GetUnitsByUIID(string UIID);

    bool SaveFile(string FileName, string Tier, string DBVersion, string Comments, string password);
    /// <summary>
    /// cursorPos is passed by reference, so an implementation can move the caller's cursor row to
    /// follow the sort.
    /// </summary>
    void SortByUIID(string uiid, ref int cursorPos);
    bool InsertRecordByUIID(string UIID, int RecordNr);
    bool DeleteRecordsByUIID(string uiid, IEnumerable<int> recordNumbers);
    bool AddRecordByUIID(string UIID);
    string GetUIValidationByUIID(string UIID);
    void Rollback();


    void Commit();

    void InitialiseIDTrackerLists();

    /// <summary>
    /// blnRebuildIds defaults to true when the caller omits it.
    /// </summary>
    void ClearItemValues(int itemNr, bool blnRebuildIds = true);

    int Version { get; set; }

    string Name { get; set; }
    
  }
}
