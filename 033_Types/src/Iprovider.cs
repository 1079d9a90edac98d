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
	/// <summary>
	/// The numbers are sparse (1 to 9 and 13 are unused), so a value must be cast from the defined
	/// members rather than counted.
	/// </summary>
	public enum eDataType	
		{
		eDTUndefined = -1,
		eBit = 0,
		eNumericArray = 10,
		ePhoenixVarString = 11,
		ePhoenixFixedString = 12,
		ePhoenixFixLenNumeric = 14,
		eBitNoStepTransformation = 15
	}
	public enum ePhoenix_Radio_State
		{
			ePhoenix_Radio_Unknown = (-1),
			ePhoenix_Radio_Ready = 0,
			ePhoenix_Radio_CCTM = 1

	}
	/// <summary>
	/// All six members equal zero, so converting a value back to a name cannot tell them apart.
	/// </summary>
	public enum eGeneral
		{
			cMINDEFAULT = 0,
			cMAXDEFAULT = 0,
			cSTEPDEFAULT = 0,
			cFACTORDEFAULT = 0,
			cGROUPDEFAULT = 0,
			cOFFSETDEFAULT = 0

	}
	/// <summary>
	/// Negative codes are raised on the tool side, such as timeout or user cancel. Zero is success
	/// and positive codes come from the radio.
	/// </summary>
	public enum eRadioResult
		{
			eRADIO_KILLED = -5,
			eINVALID_RESPONSE = -4,
			eRADIO_STUNNED = -3,
			eUSER_CANCEL = -2,
			eTIMEOUT = -1,
			eOK = 0,
			eUNKNOWN_COMMAND = 1,
			eINVALID_DATA_CHECKSUM = 2,
			eDATA_OUT_OF_SEQUENCE = 3,
			eUNKNOWN_ITEM = 4,
			eITEM_SIZE_MISMATCH = 5,
			eITEM_SIZE_OVERFLOW = 6,
			eREAD_ONLY_ITEM = 7,
			ePACKET_OVERFLOW = 8,
			eDATABASE_FULL = 9,
			eDATABASE_WRITE_FAILURE = 10,
			eINVALID_DATABASE = 11,
			eSELECTION_OUT_OF_RANGE = 12,
			eDATABASE_READ_FAILURE = 13,
			eINVALID_PARTITION = 14,
			eINSUFFICIENT_DATA = 15,
			eCOMMAND_BEING_PROCESSED = 16,
			eILLEGAL_FEATURE = 17,
			eINVALID_CALIBRATION_DATABASE = 18,
			eINVALID_MAIN_DATABASE = 19,
			eUNLICENSED_FEATURE = 20,
			eINVALID_PARTITION_VERSION = 21,
			eINVALID_DEVICE = 22,
			eCHECKSUM_MISMATCH = 24,
			eAUTHORISATION_REJECTED = 25,
            eVA_SLOT_INVALID = 26,
            eVA_SLOT_NOT_EMPTY = 27,
            eVA_SLOT_EMPTY = 28,
            eVA_FILE_TOO_BIG = 29,
            eVA_STORAGE_ERROR = 30,
			eINVALID_SCHEMA_NAME_ERROR = 33,
			eRADIO_INHIBITED_ERROR = 34,
			
			// Valid responses - standard errors
			eCCTM_INVALID_COMMAND_CODE_RECEIVED = 1,
			eCCTM_VALID_COMMAND_CODE_INVALID_PARAMETERS = 2,
            // Valid command but received with incorrect number of parameters
            // or invalid parameters
			eCCTM_VALID_COMMAND_CODE_CAN_NOT_PROCESS = 3, 
            // Command code calculating when it was received. The command 
            // will not be executed.
			eCCTM_TEST_MODE_INITIALISATION_ERROR = 4,
            // Command received but test mode cannot be entered, (for example if
            // a programming mode was selected
			
			// Valid responses - Command specific error statuses
            eCCTM_RADIO_HAS_NOT_RESPONDED = 5,
			/// <summary>
			/// Processor errors are offsets from this base: +5 gives 1005 and +31 gives 1031.
			/// </summary>
			ePROCESSOR_ERROR_BASE = 1000, 
			eINCORRECT_PROCESSOR_CONFIG = ePROCESSOR_ERROR_BASE + 5,
			eCORRUPT_ESN = ePROCESSOR_ERROR_BASE + 31,
			eCORRUPT_DATABASE = ePROCESSOR_ERROR_BASE + 32,
            eUNKNOWN_ERROR = 9999
            // Error occured, which does not have an error code and will 
            // abort command

	}
	/// <summary>
	/// Values are fixed from 0 to 3, so code that stores or passes them as integers depends on this
	/// order.
	/// </summary>
	public enum enmRadioOperationType
	{
		/*
		********************************************
		Interrogate radio state
		********************************************
		*/
		INTERROGATE_RADIO = 0,
		/*
		********************************************
		Read radio state
		********************************************
		*/
		READ_RADIO = 1,
		/*
		********************************************
		Program radio state
		********************************************
		*/
		PROGRAM_RADIO = 2,
		/*
		********************************************
		Change State generic type. All potentially transferrable state change operations will use this type.
		********************************************
		*/
		CHANGE_STATE = 3
	}
	
}
