using System;
using System.Windows.Forms;
using System.Linq;
using System.Collections.Generic;
using ComVectorLib1;
using Garteno.XpaPublicInterface;

namespace Types
{
    /// <summary>
    /// Provider for one tier's configuration data, read partition by partition. Annunciations added
    /// here stay in a holding cache until the write, so Rollback and Commit decide whether pending
    /// edits survive.
    /// </summary>
    public interface Iprovider : IProviderReader<IdbPartition>, IPartitionReader, IDisposable
    {	
		//	 AddAnnunciation() Method Called to add a new item to the holding cache
		//	to be written to the CPS database when the "Write" command is called.
		//	 path argument is the local path of the Annunciation item
		//	 returns the slotId which has been assigned to the Annunciation item.
	
		int  AddAnnunciation(string path);
		
		//	removeAnnunciation()  Method Called to remove a loaded annunciation item
		//	from the holding cache.
		//
		//	Param: slotId = Logical annunciation number returned from AddAnnunciation() method
		
		void  RemoveAnnunciation(int slotId);
		
		//	 playAnnunciation() Plays a loaded annunciation item (as specified in argument slotId)
		//	within the CPS 
	
		void  PlayAnnunciation(int slotId);
		
		//
		//	 Does the current annunciationId exist within the Cache member collection ?
		
		bool  AnnunciationExists(int slotId);
		/// <summary>
		/// Takes the slot data reported by the radio and returns the subset the caller should load.
		/// </summary>
		IEnumerable<ISlotData> GetAnnunciationsToLoad(IEnumerable<ISlotData> radioSlotData);

		IEnumerable<int> GetSlotNumbers();
        string GetVoiceAnnunciationFileName(int slotNumber);
        void ProcessReadAnnunciations(IEnumerable<ISlotData> input);
        bool GetFactoryMode();
        void SetFactoryMode(bool mode);
        /// <summary>
        /// Returns a bool, so a device type and partition pair with no match can be detected by the
        /// caller instead of being assumed current.
        /// </summary>
        bool SetCurrentPartition(int lngDeviceType, int lngPartition);
        IcolDbPartitions colPartitions { get; }
        string SerialNumberUiid { get; }
        int SerialNumber { get; set; }
        int Partition { get; }
        /// <summary>
        /// Keeps the get_ prefix of a parameterised property, so callers must use it as a method.
        /// </summary>
        string get_GetComboItemsStringByUIID(string UIID);
        string TierKey { get; set; }
        /// <summary>
        /// Returns a sequence of strings from the copy. Set copyDerived to false to leave items
        /// marked Derived out.
        /// </summary>
        IEnumerable<string> CopyToProvider(Iprovider destination, bool copyDerived = true);
        bool CopyRecordByUIID(string UIID, int SourceRecordNr, int DestRecordNr);
        object GetDefaultValueByUIID(string UIID);
        /// <summary>
        /// The range getters disagree on type: max is double while min is int and step is short. A
        /// fractional min or step cannot pass through this interface, unlike IdbPartition, which
        /// uses double for all three.
        /// </summary>
        double GetMaxRangeByUIID(string UIID);
        int GetMinRangeByUIID(string UIID);
        string GetItemNameByItemNr(int itemId);
        short GetStepByUIID(string UIID);
        string GetComboIndexByUIID(string UIID);
        string GetUnitsByUIID(string UIID);
        /// <summary>
        /// The version object, language and password are all inputs to reading the file, so the
        /// same file can load differently under another version or language.
        /// </summary>
        bool ReadFile(IversionInfo objVersion, string fileName, string strLang, string password);
        /// <summary>
        /// Passes more header values than IdbPartition.SaveFile, which takes no hardware version,
        /// fleet data or band.
        /// </summary>
        bool SaveFile(string fileName, string tier, string dbVersion, string hwVersion, string fleetData, string band, string comments, string password);
        /// <summary>
        /// cursorPos is passed by ref so the caller's selected row can be updated after the sort
        /// moves records.
        /// </summary>
        void SortByUIID(string uiid, ref int cursorPos);
        bool ReadSchema(IversionInfo objVersion, string strLang);
        bool InsertRecordByUIID(string UIID, int RecordNr);
        bool DeleteRecordsByUIID(string uiid, IEnumerable<int> recordNumbers);
        bool AddRecordByUIID(string UIID);
        string GetUIValidationByUIID(string UIID);
        void Rollback();
        void Commit();
        void InitialiseIDTrackerLists();
        /// <summary>
        /// The ref flags carry the form's outcome back to the caller: whether it was cancelled and
        /// whether it should reopen.
        /// </summary>
        void ShowDatabaseForm(object objParentForm, ref bool blnCancel, ref bool ReOpen);
        void Initialise(ITransMessage objMsg);
        bool UpdateUIOnFieldChange { get; set; }
        void ClearItemValues(int itemNr, bool blnRebuildIds = true);
        string TierName { get; }
        /// <summary>
        /// FirstPartition and NextPartition form a cursor over the partitions. A false return ends
        /// the walk.
        /// </summary>
        bool FirstPartition();
        bool NextPartition();
        DbState DbState { get; set; }
        bool DoesFieldExist(string fieldId);
        void InitialiseAnnunciationManager(string fileName);
        void RemoveUnusedAnnunciations();
    }
	
}
