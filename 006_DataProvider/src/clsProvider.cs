/*
 * Manages a set of database partitions read from a schema and a data file, and routes field
 * operations to the partition that owns each field. ReadSchema fills the partition collection and
 * a dictionary that maps each upper-cased UIID and each "ItemID.FIELDNAME" key to its field and
 * partition. Most per-UIID methods resolve their partition through FindPartitionForID and delegate
 * to it, returning a default when no partition is found. ReadFile must run before field access: it
 * reads the schema when needed, loads or builds records, then sets up ID trackers and the voice
 * annunciation manager. Initialise must be called first, because error dialogs and SaveFile use
 * the global message object it stores.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Garteno.VoiceAnnunciation;
using Types;
using XpaCore;


namespace DataProvider
{
	public class clsProvider : Iprovider, IDisposable, IProviderReader<IdbPartition>
	{
		/// <summary>
		/// Holds the tier key. TierName reads the text before its first '.', so that getter needs a
		/// key containing a dot.
		/// </summary>
		private string mstrTierKey = string.Empty;

		/// <summary>
		/// Created by the constructor and filled by ReadSchema; colPartitions recreates it if it is
		/// ever null.
		/// </summary>
		private IcolDbPartitions mcolPartitions;

		/// <summary>
		/// Only stored by SetFactoryMode and returned by GetFactoryMode; nothing else in this class
		/// reads it.
		/// </summary>
		private bool mblnFactoryMode;

		/// <summary>
		/// Starts in the read state. Commit and Rollback assign it directly, which skips the
		/// transition checks in the DbState setter.
		/// </summary>
		private DbState mdbState = DbState.DbStateRead;

		/// <summary>
		/// Sets process-wide state in modProjectGlobals and modExponent, so every new provider
		/// turns UI updates back on for all code that reads gblnUpdateUI.
		/// </summary>
		public clsProvider()
		{
			mcolPartitions = new colDbPartitions();
			_fieldLookups = new Dictionary<string, FieldLookUp>();
			modProjectGlobals.gblnUpdateUI = true;
			modExponent.InitialiseExponents();
		}

		public IcolDbPartitions colPartitions
		{
			get
			{
				if (mcolPartitions == null)
				{
					mcolPartitions = new colDbPartitions();
				}

				return mcolPartitions;
			}
		}



		/// <summary>
		/// Gets the Torso partition.
		/// </summary>
		public IdbPartition TorsoPartition
		{
			get { return GetPartition("DSDBM_MAIN_DATABASE"); }
		}

		/// <summary>
		/// Gets the Head partition.
		/// </summary>
		public IdbPartition HeadPartition
		{
			get { return GetPartition("DSDBM_HEAD_DATABASE"); }
		}

		/// <summary>
		/// Gets the Radio Assembly partition.
		/// </summary>
		public IdbPartition RadioAssemblyPartition
		{
			get { return GetPartition("DSDBM_RADIO_ASSEMBLY"); }
		}

		/// <summary>
		/// Gets the Calibration partition.
		/// </summary>
		public IdbPartition CalibrationPartition
		{
			get { return GetPartition("DSDBM_CALIBRATION_DATABASE"); }
		}

		/// <summary>
		/// Gets the partition a specified name.
		/// </summary>
		private IdbPartition GetPartition(string partitionName)
		{
			// Compares names exactly and case-sensitively, and returns the first match or null.
			// The four partition properties above therefore return null when the schema defined no
			// partition with that name.
			var results = mcolPartitions.Cast<IdbPartition>().Where(partition => partition.Name == partitionName);
			return results.FirstOrDefault();
		}

		/// <summary>Returns the UIID of the chassis serial number for the current radio
		/// </summary>
		/// <value>
		/// The serial number UIID.
		/// </value>
		public string SerialNumberUiid
		{
			get
			{
				// Once a radio assembly partition exists, the serial number is read from that UIID
				// instead of the plain one.
				if (RadioAssemblyPartition != null)
				{
					return "DSDBM_CHASSIS_SERIAL_NUMBER";
				}

				return "SerialNumber";
			}
		}

		/// <summary>Sets the serial number
		/// </summary>
		/// <value>
		/// The serial number.
		/// </value>
		public int SerialNumber
		{
			// Works on record 1 of the field. If the UIID was never registered, get_Field returns
			// clsDbField.UndefinedField for it rather than null.
			get { return get_Field(SerialNumberUiid).get_ValueLong(1); }
			set { get_Field(SerialNumberUiid).set_ValueLong(1, value); }
		}


		/// <summary>
		/// Gets/sets database state
		/// </summary>
		public DbState DbState
		{
			get { return mdbState; }
			set
			{
				// Setting the current state again returns early and skips every check below. A
				// rejected transition raises a VB runtime error, which throws, so mdbState keeps
				// its old value.
				if (value == mdbState)
				{
					return;
				}

				// Allowed moves: Undefined is always rejected; Read only from Undefined or Ready;
				// Ready from any state; Modified only from Ready. For example, Ready to Modified
				// succeeds, but Read to Modified raises.
				switch (value)
				{
					case DbState.DbStateUndefined:
					{
						Information.Err().Raise(380, null, null, null, null);
						break;
					}
					case DbState.DbStateRead:
					{
						if (!(mdbState == DbState.DbStateUndefined | mdbState == DbState.DbStateReady))
						{
							Information.Err().Raise(380, null, null, null, null);
						}

						break;
					}
					case DbState.DbStateReady:
						{
							break;
						}
					case DbState.DbStateModified:
					{
						if (mdbState != DbState.DbStateReady)
						{
							Information.Err().Raise(380, null, null, null, null);
						}

						break;
					}
				}

				mdbState = value;
			}
		}

		/// <summary>
		/// Returns null when no partition is found. Because FindPartitionForID falls back to the
		/// current partition, that only happens when no partition is current.
		/// </summary>
		public string get_GetComboItemsStringByUIID(string UIID)
		{
			string strItems = null;
			IdbPartition objPartition = null;

			objPartition = FindPartitionForID(UIID);
			if (objPartition != null)
				strItems = objPartition.get_GetComboItemsStringByUIID(UIID);

			return strItems;
		}

		/// <summary>
		/// Pairs a field with the partition that defined it, so that a single dictionary hit yields
		/// both the field and the partition to delegate to.
		/// </summary>
		private struct FieldLookUp
		{
			public IdbField Field;
			public IdbPartition Partition;
		}

		/// <summary>
		/// Keys are upper-cased UIIDs plus qualified "ItemID.FIELDNAME" keys, both filled by
		/// AddFieldsToLookUp. For example, UIID "abc" on item 12 named "Gain" gives the keys "ABC"
		/// and "12.GAIN".
		/// </summary>
		private readonly Dictionary<string, FieldLookUp> _fieldLookups;

		public IdbField get_Field(string id)
		{
			// Upper-casing makes lookups case-insensitive, because every key is stored
			// upper-cased. An unknown id yields an undefined-field object, never null.
			id = id.ToUpperInvariant();
			if (_fieldLookups.ContainsKey(id))
			{
				return _fieldLookups[id].Field;
			}

			return clsDbField.UndefinedField(id);
		}

		public IcolDbItems Items
		{
			get
			{
				// Reads the items of whichever partition is current, so the result changes after
				// SetCurrentPartition, FirstPartition or NextPartition.
				IPartitionReader _with1 = mcolPartitions.CurrentPartition;
				return _with1.Items;
			}
		}

		// Implements Iprovider.TierKey
		public string TierKey
		{
			get { return mstrTierKey; }
			set { mstrTierKey = value; }
		}

		// Implements Iprovider.TierName
		public string TierName
		{
			// Takes the text before the first dot, so "ABC.DEF" gives "ABC". A key without a dot
			// makes IndexOf return -1, and Substring then throws ArgumentOutOfRangeException.
			get { return TierKey.Substring(0, TierKey.IndexOf('.')); }
		}

		/// <summary>
		/// Update UI after changing field contents
		/// This property should not be changed while the editor is open
		/// </summary>
		public bool UpdateUIOnFieldChange
		{
			get { return modProjectGlobals.gblnUpdateUI; }
			set
			{
				// Changes are ignored unless the database is in the ready state. The flag is
				// global, so it affects every provider at once.
				if (mdbState != DbState.DbStateReady)
				{
					return;
				}

				modProjectGlobals.gblnUpdateUI = value;
			}
		}

		/// <summary>
		/// The item number that holds voice annunciations. It is looked up in the torso partition
		/// at initialisation and in the current partition afterwards.
		/// </summary>
		private const int VoiceAnnunciationItemNr = 239;

		private IAnnunciationManager _annunciationManager;

		/// <summary>
		/// Creates a manager only for tiers that IsProgTier accepts and only when the torso
		/// partition has the annunciation item. Otherwise any existing manager is kept. A missing
		/// torso partition makes torso null here.
		/// </summary>
		public void InitialiseAnnunciationManager(string fileName)
		{
			if (CommonGlobals.IsProgTier(TierName))
			{
				var torso = TorsoPartition;
				if (torso.Items.Exists(VoiceAnnunciationItemNr))
				{
					_annunciationManager = new AnnunciationManager(torso.Items[VoiceAnnunciationItemNr], fileName);
				}
			}
		}

		public bool DoesFieldExist(string fieldId)
		{
			// Qualified "ItemID.FIELDNAME" keys also count as existing fields, because they share
			// the dictionary with UIIDs.
			return _fieldLookups.ContainsKey(fieldId.ToUpperInvariant());
		}

		// Implements Iprovider.AddRecordByUIID

		public bool AddRecordByUIID(string UIID)
		{
			// Returns false when no partition is found; otherwise returns the partition's own
			// result.
			bool functionReturnValue = false;
			IdbPartition objPartition = null;

			objPartition = FindPartitionForID(UIID);
			if (objPartition != null)
				functionReturnValue = objPartition.AddRecordByUIID(UIID);

			return functionReturnValue;
		}

		// Implements Iprovider.ClearItemValues

		public void ClearItemValues(int itemNr, bool blnRebuildIds = true)
		{
			IdbPartition objPartition = null;

			// The item number is looked up as text. It only matches a key when some field's UIID
			// is exactly that number, so it normally resolves to the current partition.
			objPartition = FindPartitionForID(itemNr.ToString());
			if (objPartition != null)
				objPartition.ClearItemValues(itemNr, blnRebuildIds);
		}

		// Implements Iprovider.Commit

		public void Commit()
		{
			// Commits every partition in collection order, then marks the whole provider ready.
			foreach (IdbPartition objPartition in mcolPartitions)
			{
				objPartition.Commit();
			}

			mdbState = DbState.DbStateReady;
		}

		// Implements Iprovider.CopyRecordByUIID
		public bool CopyRecordByUIID(string UIID, int SourceRecordNr, int DestRecordNr)
		{
			bool functionReturnValue = false;
			IdbPartition objPartition = null;

			objPartition = FindPartitionForID(UIID);
			if (objPartition != null)
				functionReturnValue = objPartition.CopyRecordByUIID(UIID, SourceRecordNr, DestRecordNr);

			return functionReturnValue;
		}

		// Implements Iprovider.CopyToProvider
		public IEnumerable<string> CopyToProvider(Iprovider destination, bool copyDerived = true)
		{
			// For each source partition, copies into the first destination partition whose type
			// SamePartition accepts, then stops searching. A source partition with no match copies
			// nothing and adds nothing to the returned list of unmatched fields.
			string thisPartitionType = string.Empty;
			string destPartitionType = string.Empty;
			List<string> unmatchedFields = new List<string>();

			foreach (IdbPartition thisPartition in mcolPartitions)
			{
				foreach (IdbPartition destPartition in destination.colPartitions)
				{
					thisPartitionType = modProjectGlobals.PartitionType(thisPartition.DeviceType, thisPartition.PartitionNumber);
					destPartitionType = modProjectGlobals.PartitionType(destPartition.DeviceType, destPartition.PartitionNumber);
					if (modProjectGlobals.SamePartition(thisPartitionType, destPartitionType))
					{
						unmatchedFields.AddRange(thisPartition.CopyToProvider(destPartition, copyDerived));
						break;
					}
				}
			}

			// A destination that is a clsProvider receives the same manager object when this
			// provider has one; otherwise it builds its own with an empty file name. Other
			// Iprovider implementations get no annunciation handling.
			var castDestination = destination as clsProvider;
			if (castDestination != null && _annunciationManager != null)
			{
				castDestination._annunciationManager = _annunciationManager;
			}
			else if (castDestination != null)
			{
				castDestination.InitialiseAnnunciationManager(string.Empty);
			}
			return unmatchedFields;
		}

		// Implements Iprovider.Rollback
		public void Rollback()
		{
			// Rolls back every partition, then marks the provider ready without going through the
			// DbState setter.
			foreach (IdbPartition objPartition in mcolPartitions)
			{
				objPartition.Rollback();
			}

			mdbState = DbState.DbStateReady;
		}

		// Implements Iprovider.DeleteRecordsByUIID

		public bool DeleteRecordsByUIID(string uiid, IEnumerable<int> recordNumbers)
		{
			// Returns false when no partition is found, otherwise the partition's result for the
			// given record numbers.
			IdbPartition objPartition = null;

			objPartition = FindPartitionForID(uiid);
			if (objPartition != null)
			{
				return objPartition.DeleteRecordsByUIID(uiid, recordNumbers);
			}

			return false;
		}

		/// <summary>
		/// Moves the current partition to the first one
		/// </summary>
		/// <returns></returns>
		public bool FirstPartition()
		{
			// The sorted order is computed once and cached. SortedPartitions sets
			// mblnPartitionsSortedAlready through the ref argument. An empty order makes the index
			// access below throw; otherwise the method always returns true.
			if (!mblnPartitionsSortedAlready)
			{
				mobjPartitionOrder = modReadWrite.SortedPartitions(this, ref mblnPartitionsSortedAlready);
			}

			mlngCurrentPartitionIndex = 0;
			mcolPartitions.CurrentPartition = mobjPartitionOrder[mlngCurrentPartitionIndex];
			return true;
		}

		// Implements Iprovider.GetComboIndexByUIID
		public string GetComboIndexByUIID(string UIID)
		{
			// Returns null when no partition is found, otherwise the partition's combo index
			// string.
			string strItems = null;
			IdbPartition objPartition = null;

			objPartition = FindPartitionForID(UIID);
			if (objPartition != null)
				strItems = objPartition.GetComboIndexByUIID(UIID);

			return strItems;
		}

		// Implements Iprovider.GetDefaultValueByUIID

		public object GetDefaultValueByUIID(string UIID)
		{
			// Returns null when no partition is found; the default value is passed through
			// unchanged otherwise.
			object objReturnValue = null;
			IdbPartition objPartition = null;

			objPartition = FindPartitionForID(UIID);
			if (objPartition != null)
				objReturnValue = objPartition.GetDefaultValueByUIID(UIID);

			return objReturnValue;
		}

		// Implements Iprovider.GetFactoryMode
		public bool GetFactoryMode()
		{
			return mblnFactoryMode;
		}

		// Implements Iprovider.GetItemNameByItemNr
		public string GetItemNameByItemNr(int itemId)
		{
			// The item number is looked up as text, so it usually resolves to the current
			// partition, as in ClearItemValues.
			string functionReturnValue = null;
			IdbPartition objPartition = null;

			objPartition = FindPartitionForID(Convert.ToString(itemId));
			if (objPartition != null)
				functionReturnValue = objPartition.GetItemNameByItemNr(itemId);

			return functionReturnValue;
		}

		// Implements Iprovider.GetMaxRangeByUIID

		public double GetMaxRangeByUIID(string UIID)
		{
			// Returns 0 when no partition is found.
			double functionReturnValue = 0;
			IdbPartition objPartition = null;

			objPartition = FindPartitionForID(UIID);
			if (objPartition != null)
				functionReturnValue = objPartition.GetMaxRangeByUIID(UIID);

			return functionReturnValue;
		}

		// Implements Iprovider.GetMinRangeByUIID
		public int GetMinRangeByUIID(string UIID)
		{
			// Convert.ToInt32 rounds fractional minimums to the nearest even integer and throws
			// OverflowException outside the Int32 range.
			int functionReturnValue = 0;
			IdbPartition objPartition = null;

			objPartition = FindPartitionForID(UIID);
			if (objPartition != null)
				functionReturnValue = Convert.ToInt32(objPartition.GetMinRangeByUIID(UIID));

			return functionReturnValue;
		}

		// Implements Iprovider.GetStepByUIID
		public short GetStepByUIID(string UIID)
		{
			// Convert.ToInt16 throws OverflowException for steps outside -32768 to 32767.
			short functionReturnValue = 0;
			IdbPartition objPartition = null;

			objPartition = FindPartitionForID(UIID);
			if (objPartition != null)
				functionReturnValue = Convert.ToInt16(objPartition.GetStepByUIID(UIID));

			return functionReturnValue;
		}

		// Implements Iprovider.GetUIValidationByUIID
		public string GetUIValidationByUIID(string UIID)
		{
			string strValid = null;
			IdbPartition objPartition = null;

			objPartition = FindPartitionForID(UIID);
			if (objPartition != null)
				strValid = objPartition.GetUIValidationByUIID(UIID);

			return strValid;
		}

		// Implements Iprovider.GetUnitsByUIID

		public string GetUnitsByUIID(string UIID)
		{
			string strUnit = null;
			IdbPartition objPartition = null;

			objPartition = FindPartitionForID(UIID);
			if (objPartition != null)
				strUnit = objPartition.GetUnitsByUIID(UIID);

			return strUnit;
		}

		// Implements Iprovider.Initialise

		public void Initialise(ITransMessage objMsg)
		{
			// Stores a global message object. ReadFile, ProcessReadAnnunciations and SaveFile all
			// use it, and Dispose clears it for every provider.
			modProjectGlobals.gobjMsg = objMsg;
		}

		// Implements Iprovider.InitialiseIDTrackerLists

		public void InitialiseIDTrackerLists()
		{
			// Asks each partition to rebuild its ID tracker lists; ReadFile calls this after
			// records exist.
			foreach (IdbPartition objPartition in mcolPartitions)
			{
				objPartition.InitialiseIDTrackerLists();
			}
		}

		// Implements Iprovider.InsertRecordByUIID
		public bool InsertRecordByUIID(string UIID, int RecordNr)
		{
			bool functionReturnValue = false;
			IdbPartition objPartition = null;

			objPartition = FindPartitionForID(UIID);
			if (objPartition != null)
				functionReturnValue = objPartition.InsertRecordByUIID(UIID, RecordNr);

			return functionReturnValue;
		}

		// Implements Iprovider.NextPartition
		public bool NextPartition()
		{
			// The first call after a fresh sort selects index 0, so it acts like FirstPartition.
			// Later calls advance by one. At the last partition it returns false and leaves the
			// current partition unchanged. With three partitions: 0, then 1, then 2, then false.
			bool functionReturnValue = false;
			if (!mblnPartitionsSortedAlready)
			{
				mobjPartitionOrder = modReadWrite.SortedPartitions(this, ref mblnPartitionsSortedAlready);
				mlngCurrentPartitionIndex = 0;
			}
			else if (mlngCurrentPartitionIndex < mobjPartitionOrder.Length - 1)
			{
				mlngCurrentPartitionIndex = mlngCurrentPartitionIndex + 1;
			}
			else
			{
				return functionReturnValue;
			}

			mcolPartitions.CurrentPartition = mobjPartitionOrder[mlngCurrentPartitionIndex];
			return true;
		}

		// Implements Iprovider.Partition

		public int Partition
		{
			// Reports the number of the current partition, so some partition must be current.
			get { return mcolPartitions.CurrentPartition.PartitionNumber; }
		}

		// Implements Iprovider.ReadFile
		public bool ReadFile(IversionInfo objVersion, string filename, string strLang, string password)
		{
			bool functionReturnValue = false;
			bool blnReadComplete = false;

			// An empty or null file name means no file is read; records are instead built from
			// each item's initial record count.
			bool populateEmptyPartitions = string.IsNullOrEmpty(filename);

			// The schema is read only when there are no partitions or the current partition has no
			// items. A loaded provider reuses its schema, and ReadSchema skips partitions that
			// already have items.
			if (mcolPartitions.Count == 0)
			{
				blnReadComplete = true;
			}

			if (!blnReadComplete && mcolPartitions.CurrentPartition.Items.Count == 0)
			{
				blnReadComplete = true;
			}

			if (blnReadComplete && !ReadSchema(objVersion, strLang))
				return functionReturnValue;

			if (!populateEmptyPartitions)
			{
				// Read the database file.
				if (!modReadWrite.ReadFile(filename, mcolPartitions, password))
				{
					return false;
				}
			}
			else
			{
				// Just populate the records based on the initial values
				foreach (IdbPartition obPartition in mcolPartitions)
				{
					foreach (IdbItem obItem in obPartition.Items)
					{
						// Clears the item first so that the loop below builds exactly
						// InitialRecords records. For example, InitialRecords 3 after emptying
						// gives three AddRecord calls.
						obItem.EmptyItem(true);
						// Use the nasty cast to clsDbItem to avoid having to cast at every AddRecord
						clsDbItem obDbItem = (clsDbItem)obItem;
						while (obItem.InitialRecords > obItem.RecordCount)
						{
							obDbItem.AddRecord(false);
						}
					}
				}
			}

			// Runs after the records exist, whichever way they were filled, so the trackers see
			// the final records.
			InitialiseIDTrackerLists();

			try
			{
				// A FormatException from the annunciation data is shown as a critical message and
				// makes ReadFile return false, but the records already loaded stay in place.
				InitialiseAnnunciationManager(filename);
			}
			catch (System.FormatException ex)
			{
				modProjectGlobals.gobjMsg.MsgBox(ex.Message, MsgBoxStyle.Critical, null);
				return false;
			}
			return true;
		}

		/// <summary>
		/// Registers two keys per field. The UIID key is skipped when empty or "UNDEFINED". When
		/// enforceUniqueUiids is true, a duplicate UIID makes Dictionary.Add throw
		/// ArgumentException; when false, the first field keeps the key. The qualified key always
		/// keeps its first field.
		/// </summary>
		private void AddFieldsToLookUp(IdbPartition partition, IEnumerable<IdbField> fields, bool enforceUniqueUiids)
		{
			foreach (var field in fields)
			{
				var fieldInfo = new FieldLookUp
				{
					Field = field,
					Partition = partition
				};

				var unqualId = field.UIID.ToUpperInvariant();

				if (!String.IsNullOrEmpty(unqualId) && (unqualId != @"Undefined".ToUpperInvariant()))
				{
					// Only add UIIDs to the dictionary.
					// We want to support the concept of compiling software that has been
					// checked out from source code control. In this case, there will be
					// duplicate UIIDs (due to Master and Rubee partitions), which we should
					// silently ignore.
					if (enforceUniqueUiids || !_fieldLookups.ContainsKey(unqualId))
					{
						// First time we've encounted this UIID
						_fieldLookups.Add(unqualId, fieldInfo);
					}
				}

				// Add qualified ID
				var qualId = string.Format("{0}.{1}", field.ItemID, field.FieldName.ToUpperInvariant());
				if (!_fieldLookups.ContainsKey(qualId))
				{
					_fieldLookups.Add(qualId, fieldInfo);
				}
			}
		}

		/// <summary>
		/// Set by modReadWrite.SortedPartitions; FirstPartition and NextPartition read it to decide
		/// whether to sort.
		/// </summary>
		private bool mblnPartitionsSortedAlready;

		/// <summary>
		/// Cached partition order that FirstPartition and NextPartition step through.
		/// </summary>
		private IdbPartition[] mobjPartitionOrder;

		/// <summary>
		/// Position in mobjPartitionOrder of the current partition during iteration.
		/// </summary>
		private int mlngCurrentPartitionIndex;

		/// <summary>
		/// Splits the schema on "####D" into header and body pairs: even entries are device headers
		/// and the following odd entry is that device's body. Device bodies split the same way on
		/// "####P" into partition pairs, and partition bodies split on "####S" into section pairs.
		/// The last element is also parsed for "TABLE_DEFAULTS:" tables.
		/// </summary>
		public bool ReadSchema(IversionInfo objVersion, string strLang)
		{
			const string strTableToken = "TABLE_DEFAULTS:";

			string UIID = string.Empty;
			string strFullPath = objVersion.SchemaFile;

			// True if schema has no parent
			bool blnHasParent = string.IsNullOrEmpty(objVersion.ParentVersion);
			//front or back end radio
			bool blnFECheck = blnHasParent && TierName != "TM8200";

			int lngDbType = 0;
			int lngPartition = 0;
			string strTemp = CommonGlobals.ReadTextFile(strFullPath);

			// Parse relevant fields from format file
			string[] arrData = CommonGlobals.SplitString(strTemp, "####D");

			string strItemName = string.Empty;
			// Item name string
			string[] partitionItem = null;
			int lngPos = 0;
			int lngEndPos = 0;

			string strPartitionName = string.Empty;
			// Partition name string

			string strData = string.Empty;
			string[] arrItems = null;
			string[] arrSections = null;
			string[] arrCatches = null;
			clsDbPartition objCurrentPartition = null;

			// Get device.
			for (int lngDevLoop = 0; lngDevLoop <= arrData.Length - 1 - 1; lngDevLoop += 1 + 1)
			{
				strData = arrData[lngDevLoop];
				if (!string.IsNullOrEmpty(strData))
				{
					lngPos = Strings.InStr(1, strData, @"==DEVICE==", CompareMethod.Binary);
					if (lngPos > 0)
					{
						// InStr is 1-based, and 10 is the length of "==DEVICE==". For
						// "==DEVICE==3==", the match is at 1, lngPos becomes 11, the next "==" is
						// at 12, and Mid reads "3".
						lngPos += 10;
						lngEndPos = Strings.InStr(lngPos + 1, strData, @"==", CompareMethod.Binary);
						if (lngEndPos > 0)
						{
							lngDbType = Convert.ToInt32(Strings.Mid(strData, lngPos, lngEndPos - lngPos));
						}
					}

					arrItems = CommonGlobals.SplitString(arrData[lngDevLoop + 1], "####P", -1, CompareMethod.Binary);

					// Get partition.
					for (int lngPartLoop = 0; lngPartLoop < arrItems.Length; lngPartLoop += 1 + 1)
					{
						strData = arrItems[lngPartLoop];
						if (!string.IsNullOrEmpty(strData))
						{
							lngPos = Strings.InStr(1, strData, @"==PARTITION==", CompareMethod.Binary);
							strPartitionName = string.Empty;
							if (lngPos != 0)
							{
								// Splits on each '=' character and drops the empty entries, so
								// "==PARTITION==2==Main==" gives ["PARTITION","2","Main"]. A
								// header without the marker keeps the previous partition number
								// and an empty name.
								partitionItem = strData.Split("==".ToCharArray(), StringSplitOptions.RemoveEmptyEntries);
								lngPos += 13;
								lngPartition = Convert.ToInt32(partitionItem[1]);
								strPartitionName = partitionItem[2];
							}

							if (mcolPartitions.Exists(lngDbType, lngPartition))
							{
								objCurrentPartition = (clsDbPartition)(mcolPartitions[lngDbType, lngPartition]);
							}
							else
							{
								objCurrentPartition = (clsDbPartition)(mcolPartitions.Add(lngDbType, lngPartition, strPartitionName));
							}

							// Partitions that already have items are skipped, so reading the
							// schema again does not duplicate items or field keys.
							if (objCurrentPartition != null &&
								objCurrentPartition.Items.Count == 0)
							{
								// Get sections
								arrSections = CommonGlobals.SplitString(arrItems[lngPartLoop + 1], "####S");

								for (int lngSectLoop = 0; lngSectLoop < arrSections.Length; lngSectLoop += 1 + 1)
								{
									strData = arrSections[lngSectLoop];
									if (!string.IsNullOrEmpty(strData))
									{
										// See what section we are looking at and
										// call appropriate routine
										if (strData.StartsWith("==ITEMS"))
										{
											arrCatches = CommonGlobals.SplitString(arrSections[lngSectLoop + 1]);

											// Loop through the items
											objCurrentPartition.ReadItems(arrCatches, TierName);
										}
										if (strData.StartsWith("==FIELDS"))
										{
											arrCatches = CommonGlobals.SplitString(arrSections[lngSectLoop + 1]);
											AddFieldsToLookUp(objCurrentPartition,
												objCurrentPartition.ReadFields(arrCatches, strLang), blnFECheck);
										}
									}
								}
							}
						}
					}
				}
			}

			// Look for any tables
			string[,] arrTable = null;
			// One map per partition from firmware id to item. A repeated firmware id within a
			// partition makes Add throw.
			List<IDictionary<string, IdbItem>> allItems = new List<IDictionary<string, IdbItem>>();
			IdbField objCurrField = null;
			string strFieldName = string.Empty;
			int intPos = 0;
			int intIntPos = 0;
			string strXtempLanguage = string.Empty;
			string origDefaults = string.Empty;
			foreach (IdbPartition partition in mcolPartitions)
			{
				var firmwareIdToItem = new Dictionary<string, IdbItem>();
				foreach (IdbItem item in partition.Items)
				{
					firmwareIdToItem.Add(item.FirmwareId, item);
				}
				allItems.Add(firmwareIdToItem);
			}

			arrCatches = CommonGlobals.SplitString(arrData[arrData.Length - 1], strTableToken);

			foreach (string strValue in arrCatches)
			{
				strItemName = string.Empty;
				bool blnUseAsInitialRecords = false;
				// Returns the table name, the initial-records option and a two-row array: row 0
				// holds column headers and row 1 holds each column's values joined with '|'.
				ReadATable(strValue, ref strItemName, ref blnUseAsInitialRecords, ref arrTable);
				if (!string.IsNullOrEmpty(strItemName))
				{
					foreach (IDictionary<string, IdbItem> itemDict in allItems)
					{
						// origDefaults is the list of fields that received a default for the current language
						origDefaults = "|";
						if (itemDict.ContainsKey(strItemName))
						{
							IdbItem objItem = itemDict[strItemName];
							for (int intLoop = 0; intLoop <= arrTable.GetUpperBound(1); intLoop++)
							{
								strFieldName = null;
								// A header such as "Label<de>" applies only when "de" matches
								// strLang, ignoring case, and is then stored as "Label". A header
								// with no language tag always applies.
								intPos = Strings.InStr(arrTable[0, intLoop], "<", CompareMethod.Binary);
								if (intPos != 0)
								{
									intIntPos = Strings.InStr(arrTable[0, intLoop], ">", CompareMethod.Binary);
									strXtempLanguage = Strings.Mid(
										arrTable[0, intLoop], intPos + 1, intIntPos - 1 - intPos);
									// Get currently language
									if (CommonGlobals.EqualsIgnoreCaseInvariant(strXtempLanguage, strLang))
									{
										// This is the current language.
										// Store the name and remove the language identifier
										strFieldName = Strings.Left(arrTable[0, intLoop], intPos - 1);
									}
								}
								else
								{
									// No language identifier, just store it
									strFieldName = arrTable[0, intLoop];
								}

								if (!string.IsNullOrEmpty(strFieldName))
								{
									if (objItem.Fields.Exists(strFieldName))
									{
										objCurrField = objItem.Fields[strFieldName];
										objCurrField.RecordDefaults = arrTable[1, intLoop];
										origDefaults += strFieldName + "|";
									}
								}
									// Look at default only if English specified and there hasn't been a match for this key already
								else if (strXtempLanguage == "en")
								{
									strFieldName = Strings.Left(arrTable[0, intLoop], intPos - 1);
									if (objItem.Fields.Exists(strFieldName) &
										(Strings.InStr(origDefaults, strFieldName, CompareMethod.Binary) == 0))
									{
										objCurrField = objItem.Fields[strFieldName];
										objCurrField.RecordDefaults = arrTable[1, intLoop];
									}
								}
							}

							// Takes the ":option" from the table title; it stays false when the
							// title has none.
							objItem.UseRecordDefaultsAsInitialRecords = blnUseAsInitialRecords;
						}

					}
				}
			}

			// Holds when ParentVersion is empty despite its name. Cursor fields resolve through
			// get_Field, so an unknown UIID gives an undefined field.
			if (blnHasParent)
			{
				// Sort out the smartsearch fields here (so they can be overwritten in child schemas)
				foreach (IdbPartition partition in mcolPartitions)
				{
					foreach (IdbItem item in partition.Items)
					{
						UIID = item.CursorFieldUIID;
						if (!string.IsNullOrEmpty(UIID))
						{
							// for derived databases, the UIID will be that of the parent, which may
							// not exist in the derived database (i.e. radio assmebly fields may not
							// exist in the master database).
							((clsDbItem)item).CursorFieldObj = get_Field(UIID);
						}
					}
				}
			}

			return true;
		}

		public bool SaveFile(string filename, string tier, string dbVersion, string hwVersion, string fleetData,
			string band, string comments, string password)
		{
			bool functionReturnValue = false;

			string strPartitions = string.Empty;

			// Builds the partition map from each partition's type text followed by its device type
			// and partition number, each padded to two digits. Device 3, partition 1 gives the
			// type text plus "0301".
			foreach (IdbPartition objPartition in mcolPartitions)
			{
				strPartitions = strPartitions + modProjectGlobals.PartitionType(objPartition.DeviceType,
					objPartition.PartitionNumber) + string.Format("{0:00}", objPartition.DeviceType) +
					string.Format("{0:00}", objPartition.PartitionNumber);
			}

			// The header is written first, then each partition writes into the same file in
			// collection order.
			functionReturnValue = modReadWrite.CreateEmptyFileWithHeader(filename,
				tier, dbVersion, hwVersion,
				modProjectGlobals.gobjMsg.UIVersion, strPartitions,
				band, fleetData, comments, password);


			foreach (IdbPartition objPartition in mcolPartitions)
			{
				// The first partition that fails stops the loop and makes the whole save report
				// false.
				if (!objPartition.SaveFile(filename,
					tier, dbVersion, comments, password))
				{
					functionReturnValue = false;
					break;
				}
			}

			// Annunciations are appended only after every write succeeds, a manager exists, and
			// the current partition holds the annunciation item.
			if (functionReturnValue && _annunciationManager != null && Items.Exists(VoiceAnnunciationItemNr))
			{
				_annunciationManager.AppendAnnunciationsToFile(filename);

			}
			return functionReturnValue;
		}

		/// <summary>
		/// The header of a data file (Radio, Date, Tier, DBVer, HWVer, Build, PartitionMap, Band,
		/// Password: the SHA-1 of the file's password, empty when it has none); null when the file
		/// is not a data file.
		/// </summary>
		public static IDictionary<string, string> ReadFileHeader(string filename)
		{
			return modReadWrite.ReadHeader(filename);
		}

		/// <summary>
		/// The lines of a section that a data file carries beside its partitions (the fleet data);
		/// null when it has none.
		/// </summary>
		public static string[] ReadFileSection(string filename, string title)
		{
			return modReadWrite.ReadSection(filename, title);
		}

		// Implements Iprovider.SetCurrentPartition

		public bool SetCurrentPartition(int lngDeviceType, int lngPartition)
		{
			bool functionReturnValue = false;
			IdbPartition objPartition = null;

			// Returns false and leaves the current partition unchanged when the indexer yields
			// null for that device type and partition.
			objPartition = mcolPartitions[lngDeviceType, lngPartition];
			if (objPartition == null)
				return false;

			mcolPartitions.CurrentPartition = objPartition;
			functionReturnValue = true;
			objPartition = null;

			return functionReturnValue;
		}

		// Implements Iprovider.SetFactoryMode
		public void SetFactoryMode(bool mode)
		{
			mblnFactoryMode = mode;
		}

		// Implements Iprovider.ShowDatabaseForm
		public void ShowDatabaseForm(object parentForm, ref bool blnCancel, ref bool reopen)
		{

			using (frmDatabase frmDB = new frmDatabase(this))
			{
				// A non-Form parent throws InvalidCastException. Both outputs are read before the
				// using block disposes the form.
				blnCancel = frmDB.ShowDialog((Form) parentForm) == DialogResult.Cancel;
				reopen = frmDB.ReopenAfterClose;
			}
		}

		// Implements Iprovider.SortByUIID

		public void SortByUIID(string uiid, ref int cursorPos)
		{
			IdbPartition objPartition = null;

			objPartition = FindPartitionForID(uiid);
			if (objPartition != null)
				objPartition.SortByUIID(uiid, ref cursorPos);
		}

		/// <summary>
		/// The owning partition comes from the lookup. Any other id resolves to the current
		/// partition, so callers' null checks only trip when no partition is current.
		/// </summary>
		private IdbPartition FindPartitionForID(string strId)
		{
			IdbPartition objResult = null;

			strId = strId.ToUpperInvariant();
			if (_fieldLookups.ContainsKey(strId))
			{
				return _fieldLookups[strId].Partition;
			}

			if (objResult == null)
			{
				// Use the current partition
				return mcolPartitions.CurrentPartition;
			}

			return null;
		}

		/// <summary>
		/// The first non-blank line is the title, "Name" or "Name:option". The next line holds
		/// tab-separated headers with quotes removed, and the following lines up to a blank line
		/// are rows. Rows "a\tb" and "c\td" under "X\tY" give "a|c" and "b|d". A table with an
		/// empty title leaves arrOutput unchanged.
		/// </summary>
		private void ReadATable(string strData, ref string strTableName, ref bool useAsInitialRecords, ref string[,] arrOutput)
		{
			const char chrColon = ':';
			const char chrTab = '\x9';

			string[] arrItems = null;
			string[] arrCells = null;
			string[] data = null;
			int i = 0;
			int j = 0;
			int lngTemp = 0;
			bool blnInternal = false;

			string strDummy = string.Empty;

			// Get the table title
			arrItems = CommonGlobals.SplitString(strData);

			// Ignore blank lines at start
			for (i = 0; string.IsNullOrEmpty(strDummy) && i < arrItems.Length; strDummy = arrItems[i], i++) ;

			// split the table name and option
			data = strDummy.Split(chrColon);

			// get the table name
			strTableName = data[0];

			if (data.Length > 1)
			{
				// if given, interpret the option
				useAsInitialRecords = bool.Parse(data[1]);
			}

			if (!string.IsNullOrEmpty(strTableName))
			{
				// Get field names
				arrCells = CommonGlobals.SplitString(arrItems[i].Replace("\"", ""), chrTab);
				i += 1;

				// Store number of fields

				arrOutput = new string[2, arrCells.Length];

				for (j = 0; j < arrCells.Length; j++)
				{
					arrOutput[0, j] = arrCells[j];
				}

				// Get item details
				var strItems = new StringBuilder[arrCells.Length];

				for (lngTemp = 0; lngTemp <= strItems.Length - 1; lngTemp++)
				{
					strItems[lngTemp] = new StringBuilder();
				}

				while (i < arrItems.Length && !string.IsNullOrEmpty(arrItems[i]))
				{
					// split the items from the item details line
					arrCells = CommonGlobals.SplitString(arrItems[i], chrTab);

					// check if the items contains any items
					blnInternal = testStringArray(arrCells, ref lngTemp);

					// Loop through the fields and add them to the item details
					for (j = 0; j < arrOutput.Length/2; j++)
					{
						// Columns beyond the row's last cell receive only a separator, so a
						// one-cell row under two headers contributes "a" and an empty value. Cells
						// beyond the header count are ignored.
						if (blnInternal & lngTemp >= j)
						{
							strItems[j].Append(arrCells[j].Replace("\"", ""));
							strItems[j].Append('|');
						}
						else
						{
							strItems[j].Append('|');
						}
					}

					i += 1;
				}

				// Store in array
				for (j = 0; j < arrOutput.Length/2; j++)
				{
					string buffer = strItems[j].ToString();
					// Drops the trailing '|' added after the last row.
					arrOutput[1, j] = buffer.Substring(0, buffer.Length - 1);

				}
			}
		}

		private bool testStringArray(string[] arr, ref int upper)
		{
			// Returns false only for a null array. An empty array sets upper to -1, so every
			// column gets an empty cell.
			if (arr == null)
			{
				return false;
			}

			upper = arr.Length - 1;
			return true;
		}

		/// <summary>
		/// All the annunciation methods below need a manager created by
		/// InitialiseAnnunciationManager or CopyToProvider; otherwise they throw
		/// NullReferenceException. They target the item in the current partition.
		/// </summary>
		public int AddAnnunciation(string path)
		{
			return _annunciationManager.AddAnnunciation(DesiredVAItem, path);
		}

		public void RemoveAnnunciation(int slotId)
		{
			_annunciationManager.RemoveAnnunciation(DesiredVAItem, slotId);
		}

		public void RemoveUnusedAnnunciations()
		{
			_annunciationManager.RemoveUnusedAnnunciations(DesiredVAItem);
		}

		public void PlayAnnunciation(int slotId)
		{
			_annunciationManager.PlayAnnunciation(slotId);
		}

		public bool AnnunciationExists(int slotId)
		{
			return _annunciationManager.AnnunciationExists(slotId);
		}

		public IEnumerable<ISlotData> GetAnnunciationsToLoad(IEnumerable<ISlotData> radioSlotData)
		{
			// The projection is deferred and runs only when the result is enumerated. Null entries
			// stay null; the others become SlotData built from the slot id and wave data.
			return _annunciationManager.GetAnnunciationsToLoad(radioSlotData, DesiredVAItem)
				.Select(annunciation =>
				{
					if (annunciation != null)
					{
						return new SlotData(annunciation.SlotId, annunciation.WaveFile.Data);
					}
					return null;
				}
				);
		}

		public IEnumerable<int> GetSlotNumbers()
		{
			return _annunciationManager.GetSlotNumbers(DesiredVAItem);
		}

		public string GetVoiceAnnunciationFileName(int slotNumber)
		{
			return _annunciationManager.GetFileName(DesiredVAItem, slotNumber);
		}

		public void ProcessReadAnnunciations(IEnumerable<ISlotData> input)
		{
			try
			{
				_annunciationManager.AddAnnunciations(DesiredVAItem, input);
			}
			catch (System.FormatException ex)
			{
				modProjectGlobals.gobjMsg.MsgBox(ex.Message, MsgBoxStyle.Critical);
			}
		}

		private IdbItem DesiredVAItem
		{
			get
			{
				var provider = (Iprovider)this;
				// Returns null when the current partition lacks the annunciation item, and that
				// null is passed on to the manager.
				if (provider.Items.Exists(VoiceAnnunciationItemNr))
				{
					return provider.Items[VoiceAnnunciationItemNr];
				}
				return null;
			}
		}

		#region IDisposable Support
		private bool disposedValue = false;

		protected virtual void Dispose(bool disposing)
		{
			if (!disposedValue)
			{
				if (disposing)
				{
					// Clears the global message object shared by every provider, not just this
					// one.
					modProjectGlobals.gobjMsg = null;
				}
			}
			disposedValue = true;
		}

		public void Dispose()
		{
			Dispose(true);
			GC.SuppressFinalize(this);
		}
		#endregion
	}
}
