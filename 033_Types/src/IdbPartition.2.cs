namespace Types
{
    using System;
    using System.Collections.Generic;
    using System.Linq;
    using Microsoft.VisualBasic;

    /// <summary>
    /// A partition reader extended with editing, file saving and def-file lookups keyed by UIID.
    /// PartitionNumber and DeviceType tell partitions apart.
    /// </summary>
    public interface IdbPartition : IPartitionReader
    {
        int PartitionNumber { get; set; }

        /// <summary>
        /// Iprovider.SetCurrentPartition takes device type first and partition number second, the
        /// reverse of the order these two properties are listed.
        /// </summary>
        int DeviceType { get; set; }

        void GeneratePhoenixItemOne();

        void GeneratePhoenixItemTwo();

        /// <summary>
        /// The get_ prefix follows the accessor naming VB uses for parameterised properties.
        /// Iprovider declares the same member.
        /// </summary>
        string get_GetComboItemsStringByUIID(string UIID);

        void GetDataFromRPIstrings();

        /// <summary>
        /// copyDerived defaults to true. The method returns a sequence of strings.
        /// </summary>
        IEnumerable<string> CopyToProvider(IdbPartition destination, bool copyDerived = true);

        /// <summary>
        /// copies the data from one particular record to another record
        /// </summary>
        /// <param name="UIID"></param>
        /// <param name="SourceRecordNr"></param>
        /// <param name="DestRecordNr"></param>
        /// <returns></returns>
        bool CopyRecordByUIID(string UIID, int SourceRecordNr, int DestRecordNr);

        /// <summary>
        /// Method to get the default value from the Def File given a UIID
        /// </summary>
        /// <param name="UIID"></param>
        /// <returns></returns>
        object GetDefaultValueByUIID(string UIID);

        /// <summary>
        /// Method to get the Max range for a given UIID
        /// </summary>
        /// <param name="UIID"></param>
        /// <returns></returns>
        double GetMaxRangeByUIID(string UIID);

        /// <summary>
        /// Method to get the Min range for a given UIID
        /// </summary>
        /// <param name="UIID"></param>
        /// <returns></returns>
        double GetMinRangeByUIID(string UIID);

        /// <summary>
        /// Method to get the item name for a given item number
        /// </summary>
        /// <param name="itemId"></param>
        /// <returns></returns>
        string GetItemNameByItemNr(int itemId);

        /// <summary>
        /// Method to get the step from Def file for a given UIID
        /// </summary>
        /// <param name="UIID"></param>
        /// <returns></returns>
        double GetStepByUIID(string UIID);

        /// <summary>
        /// Method to get the combo items for a given UIID
        /// </summary>
        /// <param name="UIID"></param>
        /// <returns></returns>
        string GetComboIndexByUIID(string UIID);

        string GetUnitsByUIID(string UIID);

        /// <summary>
        /// Takes five strings. Iprovider.SaveFile also takes hardware version, fleet data and band.
        /// </summary>
        bool SaveFile(string FileName, string Tier, string DBVersion, string Comments, string password);

        /// <summary>
        /// sorts the provider based on uiid passed in
        /// </summary>
        /// <param name="uiid"></param>
        /// <param name="cursorPos"></param>
        void SortByUIID(string uiid, ref int cursorPos);

        bool InsertRecordByUIID(string UIID, int RecordNr);

        bool DeleteRecordsByUIID(string uiid, IEnumerable<int> recordNumbers);

        bool AddRecordByUIID(string UIID);

        string GetUIValidationByUIID(string UIID);

        void Rollback();

        void Commit();
        
        void InitialiseIDTrackerLists();

        /// <summary>
        /// blnRebuildIds defaults to true, matching the rebuildIdTrackers default on
        /// IdbItem.EmptyItem.
        /// </summary>
        void ClearItemValues(int itemNr, bool blnRebuildIds = true);

        int Version { get; set; }

        string Name { get; set; }
    }
}
