namespace Types
{
    using System;
    using System.Collections.Generic;
    using System.Linq;
    using Microsoft.VisualBasic;

    /// <summary>
    /// Disposable, so owners must dispose it. It reads partitions through
    /// IProviderReader&lt;IdbPartition&gt; and IPartitionReader. It works on a current partition
    /// chosen with SetCurrentPartition or with FirstPartition and NextPartition.
    /// </summary>
    public interface Iprovider : IDisposable, IProviderReader<IdbPartition>, IPartitionReader
    {
        /// <summary>
        /// Method to add annunciation
        /// </summary>
        /// <param name="path"></param>
        /// <returns></returns>
        int AddAnnunciation(string path);

        /// <summary>
        /// Method to remove Annunciation
        /// </summary>
        /// <param name="slotId"></param>
        void RemoveAnnunciation(int slotId);

        /// <summary>
        /// Method to play Annunciation
        /// </summary>
        /// <param name="slotId"></param>
        void PlayAnnunciation(int slotId);

        /// <summary>
        /// Method to determine if the Annunciation exsits
        /// </summary>
        /// <param name="slotId"></param>
        /// <returns></returns>
        bool AnnunciationExists(int slotId);

        /// <summary>
        /// method to determine which of the annunciations in the radioSlotData parameter given based on current Provider or  Tier's Annunciation Manager. 
        /// </summary>
        /// <param name="radioSlotData"></param>
        /// <returns></returns>
        IEnumerable<ISlotData> GetAnnunciationsToLoad(IEnumerable<ISlotData> radioSlotData);

        /// <summary>
        /// Slot numbers are ints, the same type the slotId parameters above take.
        /// </summary>
        IEnumerable<int> GetSlotNumbers();

        string GetVoiceAnnunciationFileName(int slotNumber);

        /// <summary>
        /// Takes ISlotData, the same type GetAnnunciationsToLoad filters.
        /// </summary>
        void ProcessReadAnnunciations(IEnumerable<ISlotData> input);

        /// <summary>
        /// method for setting the current working partition. Needed when there's more than one
        /// partition in the provider
        /// </summary>
        /// <param name="lngDeviceType"></param>
        /// <param name="lngPartition"></param>
        /// <returns></returns>
        bool SetCurrentPartition(int lngDeviceType, int lngPartition);

        /// <summary>
        /// colPartitions is read-only; the collection itself cannot be replaced.
        /// </summary>
        IcolDbPartitions colPartitions { get; }

        /// <summary>
        /// Gives the UIID of the serial number field as a string. SerialNumber below is an int.
        /// </summary>
        string SerialNumberUiid { get; }

        /// <summary>
        /// Method to get/set the SerialNumber
        /// </summary>
        /// <returns></returns>
        int SerialNumber { get; set; }

        /// <summary>
        /// Method to get the partition id for 
        /// the current partition in use.
        /// </summary>
        int Partition { get; }

        /// <summary>
        /// Method to get the Combo items for a given UIID
        /// </summary>
        /// <param name="UIID"></param>
        /// <returns></returns>
        string get_GetComboItemsStringByUIID(string UIID);

        /// <summary>
        /// TierKey can be set, while TierName can only be read.
        /// </summary>
        string TierKey { get; set; }

        string TierName { get; }

        /// <summary>
        /// copies all partitions to the given provider
        /// </summary>
        /// <param name="destination"></param>
        /// <param name="copyDerived"></param>
        /// <returns></returns>
        IEnumerable<string> CopyToProvider(Iprovider destination, bool copyDerived = true);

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
        /// Method to get the Max range for a given uiid
        /// </summary>
        /// <param name="UIID"></param>
        /// <returns></returns>
        double GetMaxRangeByUIID(string UIID);

        /// <summary>
        /// Method to get the Min range for a given UIID
        /// </summary>
        /// <param name="UIID"></param>
        /// <returns></returns>
        int GetMinRangeByUIID(string UIID);

        /// <summary>
        /// GetMinRangeByUIID above returns int and GetStepByUIID below returns short. IdbPartition
        /// returns double for both, so convert when passing values between the two.
        /// </summary>
        string GetItemNameByItemNr(int itemId);

        /// <summary>
        /// Method to get the step from Def file for a given UIID
        /// </summary>
        /// <param name="UIID"></param>
        /// <returns></returns>
        short GetStepByUIID(string UIID);

        /// <summary>
        /// Method to get the combo items for a given UIID
        /// </summary>
        /// <param name="UIID"></param>
        /// <returns></returns>
        string GetComboIndexByUIID(string UIID);

        string GetUnitsByUIID(string UIID);

        /// <summary>
        /// ReadSchema below takes the same version and language but no file name or password.
        /// </summary>
        bool ReadFile(IversionInfo objVersion, string fileName, string strLang, string password);

        /// <summary>
        /// Takes eight strings, with the password last, as in IdbPartition.SaveFile.
        /// </summary>
        bool SaveFile(string fileName, string tier, string dbVersion, string hwVersion, string fleetData, string band, string comments, string password);

        /// <summary>
        /// Sorts the provider based on field passes in
        /// </summary>
        /// <param name="uiid"></param>
        /// <param name="cursorPos"></param>
        void SortByUIID(string uiid, ref int cursorPos);

        bool ReadSchema(IversionInfo objVersion, string strLang);

        bool InsertRecordByUIID(string UIID, int RecordNr);

        bool DeleteRecordsByUIID(string uiid, IEnumerable<int> recordNumbers);

        bool AddRecordByUIID(string UIID);

        string GetUIValidationByUIID(string UIID);

        void Rollback();

        void Commit();

        /// <summary>
        /// GetFactoryMode and SetFactoryMode form a get/set pair written as methods.
        /// </summary>
        bool GetFactoryMode();

        void SetFactoryMode(bool mode);

        void InitialiseIDTrackerLists();

        /// <summary>
        /// Method to be called from C code to bring the provider editing form to the front and hide self form.
        /// </summary>
        /// <param name="objParentForm"></param>
        /// <param name="blnCancel"></param>
        /// <param name="ReOpen"></param>
        void ShowDatabaseForm(object objParentForm, ref bool blnCancel, ref bool ReOpen);

        /// <summary>
        /// Receives the ITransMessage messenger, the same type Itier.Messenger exposes.
        /// </summary>
        void Initialise(ITransMessage objMsg);

        bool UpdateUIOnFieldChange { get; set; }

        /// <summary>
        /// blnRebuildIds defaults to true, as on IdbPartition.ClearItemValues.
        /// </summary>
        void ClearItemValues(int itemNr, bool blnRebuildIds = true);

        /// <summary>
        /// Pair with NextPartition to step through partitions. Both report through bool.
        /// </summary>
        bool FirstPartition();

        bool NextPartition();

        DbState DbState { get; set; }

        bool DoesFieldExist(string fieldId);

        void InitialiseAnnunciationManager(string fileName);
        
        void RemoveUnusedAnnunciations();
    }
}
