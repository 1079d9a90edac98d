/*
 * Exposes a set of integer columns, all named for a current network, channel, list, set or
 * profile. DSDBM_GLOBAL_NAVIGATOR_STORAGE_POSITIONS looks up one IdbField per column when it is
 * built over a partition. DSDBM_GLOBAL_NAVIGATOR_STORAGE_POSITIONSRow exposes each column as an
 * int property that reads or writes the row's RecordNumber through the matching parent field. No
 * property converts, validates or caches; every access goes straight to the field handle. Adding a
 * column takes three matching edits: a readonly field, a GetField call in the constructor and a
 * row property.
 */
using Garteno.DataSchema;
using Garteno.DataSchema.Torso;
using Types;
namespace Garteno.DataSchema.Torso
{
    /// <summary>
    /// Each field below is a column handle shared by every row of this item; the literal 1107 goes
    /// to the base constructor along with the partition.
    /// </summary>
    public class DSDBM_GLOBAL_NAVIGATOR_STORAGE_POSITIONS : DataSchemaItem<DSDBM_GLOBAL_NAVIGATOR_STORAGE_POSITIONSRow>
    {
        /// <summary>
        /// Readonly, so once the constructor has looked it up the handle cannot be replaced; the
        /// row properties dereference it on every access.
        /// </summary>
        public readonly IdbField DSDBM_CURRENT_NETWORK_NR;
        public readonly IdbField DSDBM_CURRENT_SELCALL_NUMBER;
        public readonly IdbField DSDBM_CURRENT_CHANNEL_NR;
        public readonly IdbField DSDBM_CURRENT_DTMFNR;
        public readonly IdbField DSDBM_CURRENT_TYPE_99NR;
        public readonly IdbField DSDBM_CURRENT_ZONE_NR;
        public readonly IdbField DSDBM_CURRENT_SCAN_GROUP;
        public readonly IdbField DSDBM_CURRENT_MPT_NETWORK_ID;
        public readonly IdbField DSDBM_CURRENT_MDC1200_NR;
        public readonly IdbField DSDBM_CURRENT_TDMA_CHANNEL_NR;
        public readonly IdbField DSDBM_CURRENT_DMR_NIC_ID;
        public readonly IdbField DSDBM_CURRENT_NAT_LIST_ID;
        public readonly IdbField DSDBM_CURRENT_TRK_PROFILE_ID;
        public readonly IdbField DSDBM_CURRENT_DMR_T2_NETWORK_NR;
        /// <summary>
        /// Names ending in _RECORD, _ID or _NR are all stored and read the same way, as plain ints.
        /// Nothing in this class checks that a value points at an existing entry anywhere else.
        /// </summary>
        public readonly IdbField DSDBM_CURRENT_DMR_ENCRYPTION_KEY_RECORD;
        public readonly IdbField DSDBM_CURRENT_REPORT_TRIGGER_PROFILE_RECORD;
        public readonly IdbField DSDBM_CURRENT_DATA_ACQUISITION_PROFILE_RECORD;
        public readonly IdbField DSDBM_CURRENT_TX_TAG_PROFILE_RECORD;
        public readonly IdbField DSDBM_CURRENT_WIFI_PROFILE_ID;
        public readonly IdbField DSDBM_CURRENT_TRU_PROFILE_ID;
        public readonly IdbField DSDBM_CURRENT_CONTROL_CHANNEL_LIST_RECORD;
        public readonly IdbField DSDBM_CURRENT_TALKGROUP_SET_RECORD;
        public readonly IdbField DSDBM_CURRENT_CALLLIST_SET_RECORD;
        public readonly IdbField DSDBM_APCO_CURRENT_MESSAGELIST_SET_RECORD;
        public readonly IdbField DSDBM_CURRENT_STATUSLIST_SET_RECORD;
        public readonly IdbField DSDBM_APCO_CURRENT_SITELIST_SET_RECORD;
        public readonly IdbField DSDBM_APCO_CURRENT_KMF_PROFILE_NR;
        public readonly IdbField DSDBM_CURRENT_MDC_ANILIST_SET_ID;
        public readonly IdbField DSDBM_APCO_CURRENT_PHONE_CALLLIST_SET_ID;
        public readonly IdbField DSDBM_DMR_CURRENT_WORKGROUP_MATRIX_ASSIGNMENT;
        public readonly IdbField DSDBM_CURRENT_ADDRESS_BOOK_ENTRY_NR;
        /// <summary>
        /// The base constructor runs with 1107 and the partition before this body, so each GetField
        /// call below sees an initialised base.
        /// </summary>
        public DSDBM_GLOBAL_NAVIGATOR_STORAGE_POSITIONS(IdbPartition partition)
            : base(1107, partition)
        {
            // The first seven lookups use CamelCase stored names that differ from the member
            // names. GetField matches the string, so renaming the member is harmless, but changing
            // the string changes which column is bound.
            DSDBM_CURRENT_NETWORK_NR = GetField("CurrentNetworkNr");
            DSDBM_CURRENT_SELCALL_NUMBER = GetField("CurrentSelcallNumber");
            DSDBM_CURRENT_CHANNEL_NR = GetField("CurrentChannelNr");
            DSDBM_CURRENT_DTMFNR = GetField("CurrentDTMFNr");
            DSDBM_CURRENT_TYPE_99NR = GetField("CurrentType99Nr");
            DSDBM_CURRENT_ZONE_NR = GetField("CurrentZoneNr");
            DSDBM_CURRENT_SCAN_GROUP = GetField("CurrentScanGroup");
            // From here on the lookup string equals the member name, apart from the KMF entry
            // further down.
            DSDBM_CURRENT_MPT_NETWORK_ID = GetField("DSDBM_CURRENT_MPT_NETWORK_ID");
            DSDBM_CURRENT_MDC1200_NR = GetField("DSDBM_CURRENT_MDC1200_NR");
            DSDBM_CURRENT_TDMA_CHANNEL_NR = GetField("DSDBM_CURRENT_TDMA_CHANNEL_NR");
            DSDBM_CURRENT_DMR_NIC_ID = GetField("DSDBM_CURRENT_DMR_NIC_ID");
            DSDBM_CURRENT_NAT_LIST_ID = GetField("DSDBM_CURRENT_NAT_LIST_ID");
            DSDBM_CURRENT_TRK_PROFILE_ID = GetField("DSDBM_CURRENT_TRK_PROFILE_ID");
            DSDBM_CURRENT_DMR_T2_NETWORK_NR = GetField("DSDBM_CURRENT_DMR_T2_NETWORK_NR");
            DSDBM_CURRENT_DMR_ENCRYPTION_KEY_RECORD = GetField("DSDBM_CURRENT_DMR_ENCRYPTION_KEY_RECORD");
            DSDBM_CURRENT_REPORT_TRIGGER_PROFILE_RECORD = GetField("DSDBM_CURRENT_REPORT_TRIGGER_PROFILE_RECORD");
            DSDBM_CURRENT_DATA_ACQUISITION_PROFILE_RECORD = GetField("DSDBM_CURRENT_DATA_ACQUISITION_PROFILE_RECORD");
            DSDBM_CURRENT_TX_TAG_PROFILE_RECORD = GetField("DSDBM_CURRENT_TX_TAG_PROFILE_RECORD");
            DSDBM_CURRENT_WIFI_PROFILE_ID = GetField("DSDBM_CURRENT_WIFI_PROFILE_ID");
            DSDBM_CURRENT_TRU_PROFILE_ID = GetField("DSDBM_CURRENT_TRU_PROFILE_ID");
            DSDBM_CURRENT_CONTROL_CHANNEL_LIST_RECORD = GetField("DSDBM_CURRENT_CONTROL_CHANNEL_LIST_RECORD");
            DSDBM_CURRENT_TALKGROUP_SET_RECORD = GetField("DSDBM_CURRENT_TALKGROUP_SET_RECORD");
            DSDBM_CURRENT_CALLLIST_SET_RECORD = GetField("DSDBM_CURRENT_CALLLIST_SET_RECORD");
            DSDBM_APCO_CURRENT_MESSAGELIST_SET_RECORD = GetField("DSDBM_APCO_CURRENT_MESSAGELIST_SET_RECORD");
            DSDBM_CURRENT_STATUSLIST_SET_RECORD = GetField("DSDBM_CURRENT_STATUSLIST_SET_RECORD");
            DSDBM_APCO_CURRENT_SITELIST_SET_RECORD = GetField("DSDBM_APCO_CURRENT_SITELIST_SET_RECORD");
            // Unlike its neighbours, this lookup uses the CamelCase name "CurrentKMFProfileNr";
            // the string must stay as written for the lookup to keep binding the same column.
            DSDBM_APCO_CURRENT_KMF_PROFILE_NR = GetField("CurrentKMFProfileNr");
            DSDBM_CURRENT_MDC_ANILIST_SET_ID = GetField("DSDBM_CURRENT_MDC_ANILIST_SET_ID");
            DSDBM_APCO_CURRENT_PHONE_CALLLIST_SET_ID = GetField("DSDBM_APCO_CURRENT_PHONE_CALLLIST_SET_ID");
            DSDBM_DMR_CURRENT_WORKGROUP_MATRIX_ASSIGNMENT = GetField("DSDBM_DMR_CURRENT_WORKGROUP_MATRIX_ASSIGNMENT");
            // A readonly field not assigned in this constructor would stay null for the life of
            // the object, and its row property would then fail on every access.
            DSDBM_CURRENT_ADDRESS_BOOK_ENTRY_NR = GetField("DSDBM_CURRENT_ADDRESS_BOOK_ENTRY_NR");
        }
    }
    /// <summary>
    /// Each instance stands for one record: Parent and RecordNumber come from the Row base class,
    /// and the properties below hold no data of their own.
    /// </summary>
    public class DSDBM_GLOBAL_NAVIGATOR_STORAGE_POSITIONSRow : Row<DSDBM_GLOBAL_NAVIGATOR_STORAGE_POSITIONS>
    {
        /// <summary>
        /// Worked example: on a row with RecordNumber 3, reading this property calls
        /// Parent.DSDBM_CURRENT_NETWORK_NR.get_ValueLongUnsafe(3), and assigning 12 calls
        /// set_ValueLongUnsafe(3, 12).
        /// </summary>
        public int DSDBM_CURRENT_NETWORK_NR
        {
            // Nothing is cached in the row; each read calls the field again, so two reads can
            // differ if the record changes in between.
            get { return Parent.DSDBM_CURRENT_NETWORK_NR.get_ValueLongUnsafe(RecordNumber);}
            // The value is handed to the field as is; no range check or conversion happens in this
            // class.
            set { Parent.DSDBM_CURRENT_NETWORK_NR.set_ValueLongUnsafe(RecordNumber, value);}
        }
        public int DSDBM_CURRENT_SELCALL_NUMBER
        {
            get { return Parent.DSDBM_CURRENT_SELCALL_NUMBER.get_ValueLongUnsafe(RecordNumber);}
            set { Parent.DSDBM_CURRENT_SELCALL_NUMBER.set_ValueLongUnsafe(RecordNumber, value);}
        }
        /// <summary>
        /// Follows the same read and write path as every other property in this class; only the
        /// parent field differs.
        /// </summary>
        public int DSDBM_CURRENT_CHANNEL_NR
        {
            get { return Parent.DSDBM_CURRENT_CHANNEL_NR.get_ValueLongUnsafe(RecordNumber);}
            set { Parent.DSDBM_CURRENT_CHANNEL_NR.set_ValueLongUnsafe(RecordNumber, value);}
        }
        public int DSDBM_CURRENT_DTMFNR
        {
            get { return Parent.DSDBM_CURRENT_DTMFNR.get_ValueLongUnsafe(RecordNumber);}
            set { Parent.DSDBM_CURRENT_DTMFNR.set_ValueLongUnsafe(RecordNumber, value);}
        }
        public int DSDBM_CURRENT_TYPE_99NR
        {
            get { return Parent.DSDBM_CURRENT_TYPE_99NR.get_ValueLongUnsafe(RecordNumber);}
            set { Parent.DSDBM_CURRENT_TYPE_99NR.set_ValueLongUnsafe(RecordNumber, value);}
        }
        public int DSDBM_CURRENT_ZONE_NR
        {
            get { return Parent.DSDBM_CURRENT_ZONE_NR.get_ValueLongUnsafe(RecordNumber);}
            set { Parent.DSDBM_CURRENT_ZONE_NR.set_ValueLongUnsafe(RecordNumber, value);}
        }
        /// <summary>
        /// Each property is tied to a parent field only by using the field of the same name. A
        /// property pointed at the wrong field would still compile and would address another
        /// column.
        /// </summary>
        public int DSDBM_CURRENT_SCAN_GROUP
        {
            get { return Parent.DSDBM_CURRENT_SCAN_GROUP.get_ValueLongUnsafe(RecordNumber);}
            set { Parent.DSDBM_CURRENT_SCAN_GROUP.set_ValueLongUnsafe(RecordNumber, value);}
        }
        public int DSDBM_CURRENT_MPT_NETWORK_ID
        {
            get { return Parent.DSDBM_CURRENT_MPT_NETWORK_ID.get_ValueLongUnsafe(RecordNumber);}
            set { Parent.DSDBM_CURRENT_MPT_NETWORK_ID.set_ValueLongUnsafe(RecordNumber, value);}
        }
        /// <summary>
        /// Digits in a name such as 1200 are part of the identifier only; the value is read the
        /// same way as every other column.
        /// </summary>
        public int DSDBM_CURRENT_MDC1200_NR
        {
            get { return Parent.DSDBM_CURRENT_MDC1200_NR.get_ValueLongUnsafe(RecordNumber);}
            set { Parent.DSDBM_CURRENT_MDC1200_NR.set_ValueLongUnsafe(RecordNumber, value);}
        }
        public int DSDBM_CURRENT_TDMA_CHANNEL_NR
        {
            get { return Parent.DSDBM_CURRENT_TDMA_CHANNEL_NR.get_ValueLongUnsafe(RecordNumber);}
            set { Parent.DSDBM_CURRENT_TDMA_CHANNEL_NR.set_ValueLongUnsafe(RecordNumber, value);}
        }
        public int DSDBM_CURRENT_DMR_NIC_ID
        {
            get { return Parent.DSDBM_CURRENT_DMR_NIC_ID.get_ValueLongUnsafe(RecordNumber);}
            set { Parent.DSDBM_CURRENT_DMR_NIC_ID.set_ValueLongUnsafe(RecordNumber, value);}
        }
        public int DSDBM_CURRENT_NAT_LIST_ID
        {
            get { return Parent.DSDBM_CURRENT_NAT_LIST_ID.get_ValueLongUnsafe(RecordNumber);}
            set { Parent.DSDBM_CURRENT_NAT_LIST_ID.set_ValueLongUnsafe(RecordNumber, value);}
        }
        public int DSDBM_CURRENT_TRK_PROFILE_ID
        {
            get { return Parent.DSDBM_CURRENT_TRK_PROFILE_ID.get_ValueLongUnsafe(RecordNumber);}
            set { Parent.DSDBM_CURRENT_TRK_PROFILE_ID.set_ValueLongUnsafe(RecordNumber, value);}
        }
        public int DSDBM_CURRENT_DMR_T2_NETWORK_NR
        {
            get { return Parent.DSDBM_CURRENT_DMR_T2_NETWORK_NR.get_ValueLongUnsafe(RecordNumber);}
            set { Parent.DSDBM_CURRENT_DMR_T2_NETWORK_NR.set_ValueLongUnsafe(RecordNumber, value);}
        }
        /// <summary>
        /// Like its neighbours, this is just an integer in the record; the row offers no typed link
        /// to whatever entry the number selects.
        /// </summary>
        public int DSDBM_CURRENT_DMR_ENCRYPTION_KEY_RECORD
        {
            get { return Parent.DSDBM_CURRENT_DMR_ENCRYPTION_KEY_RECORD.get_ValueLongUnsafe(RecordNumber);}
            set { Parent.DSDBM_CURRENT_DMR_ENCRYPTION_KEY_RECORD.set_ValueLongUnsafe(RecordNumber, value);}
        }
        public int DSDBM_CURRENT_REPORT_TRIGGER_PROFILE_RECORD
        {
            get { return Parent.DSDBM_CURRENT_REPORT_TRIGGER_PROFILE_RECORD.get_ValueLongUnsafe(RecordNumber);}
            set { Parent.DSDBM_CURRENT_REPORT_TRIGGER_PROFILE_RECORD.set_ValueLongUnsafe(RecordNumber, value);}
        }
        public int DSDBM_CURRENT_DATA_ACQUISITION_PROFILE_RECORD
        {
            get { return Parent.DSDBM_CURRENT_DATA_ACQUISITION_PROFILE_RECORD.get_ValueLongUnsafe(RecordNumber);}
            set { Parent.DSDBM_CURRENT_DATA_ACQUISITION_PROFILE_RECORD.set_ValueLongUnsafe(RecordNumber, value);}
        }
        public int DSDBM_CURRENT_TX_TAG_PROFILE_RECORD
        {
            get { return Parent.DSDBM_CURRENT_TX_TAG_PROFILE_RECORD.get_ValueLongUnsafe(RecordNumber);}
            set { Parent.DSDBM_CURRENT_TX_TAG_PROFILE_RECORD.set_ValueLongUnsafe(RecordNumber, value);}
        }
        public int DSDBM_CURRENT_WIFI_PROFILE_ID
        {
            get { return Parent.DSDBM_CURRENT_WIFI_PROFILE_ID.get_ValueLongUnsafe(RecordNumber);}
            set { Parent.DSDBM_CURRENT_WIFI_PROFILE_ID.set_ValueLongUnsafe(RecordNumber, value);}
        }
        public int DSDBM_CURRENT_TRU_PROFILE_ID
        {
            get { return Parent.DSDBM_CURRENT_TRU_PROFILE_ID.get_ValueLongUnsafe(RecordNumber);}
            set { Parent.DSDBM_CURRENT_TRU_PROFILE_ID.set_ValueLongUnsafe(RecordNumber, value);}
        }
        public int DSDBM_CURRENT_CONTROL_CHANNEL_LIST_RECORD
        {
            get { return Parent.DSDBM_CURRENT_CONTROL_CHANNEL_LIST_RECORD.get_ValueLongUnsafe(RecordNumber);}
            set { Parent.DSDBM_CURRENT_CONTROL_CHANNEL_LIST_RECORD.set_ValueLongUnsafe(RecordNumber, value);}
        }
        public int DSDBM_CURRENT_TALKGROUP_SET_RECORD
        {
            get { return Parent.DSDBM_CURRENT_TALKGROUP_SET_RECORD.get_ValueLongUnsafe(RecordNumber);}
            set { Parent.DSDBM_CURRENT_TALKGROUP_SET_RECORD.set_ValueLongUnsafe(RecordNumber, value);}
        }
        public int DSDBM_CURRENT_CALLLIST_SET_RECORD
        {
            get { return Parent.DSDBM_CURRENT_CALLLIST_SET_RECORD.get_ValueLongUnsafe(RecordNumber);}
            set { Parent.DSDBM_CURRENT_CALLLIST_SET_RECORD.set_ValueLongUnsafe(RecordNumber, value);}
        }
        /// <summary>
        /// The APCO-prefixed members differ from the others only in name; they use the same int
        /// accessor pair.
        /// </summary>
        public int DSDBM_APCO_CURRENT_MESSAGELIST_SET_RECORD
        {
            get { return Parent.DSDBM_APCO_CURRENT_MESSAGELIST_SET_RECORD.get_ValueLongUnsafe(RecordNumber);}
            set { Parent.DSDBM_APCO_CURRENT_MESSAGELIST_SET_RECORD.set_ValueLongUnsafe(RecordNumber, value);}
        }
        public int DSDBM_CURRENT_STATUSLIST_SET_RECORD
        {
            get { return Parent.DSDBM_CURRENT_STATUSLIST_SET_RECORD.get_ValueLongUnsafe(RecordNumber);}
            set { Parent.DSDBM_CURRENT_STATUSLIST_SET_RECORD.set_ValueLongUnsafe(RecordNumber, value);}
        }
        public int DSDBM_APCO_CURRENT_SITELIST_SET_RECORD
        {
            get { return Parent.DSDBM_APCO_CURRENT_SITELIST_SET_RECORD.get_ValueLongUnsafe(RecordNumber);}
            set { Parent.DSDBM_APCO_CURRENT_SITELIST_SET_RECORD.set_ValueLongUnsafe(RecordNumber, value);}
        }
        /// <summary>
        /// The member name starts with DSDBM_APCO_, while the stored column it reaches is the one
        /// looked up as "CurrentKMFProfileNr".
        /// </summary>
        public int DSDBM_APCO_CURRENT_KMF_PROFILE_NR
        {
            get { return Parent.DSDBM_APCO_CURRENT_KMF_PROFILE_NR.get_ValueLongUnsafe(RecordNumber);}
            set { Parent.DSDBM_APCO_CURRENT_KMF_PROFILE_NR.set_ValueLongUnsafe(RecordNumber, value);}
        }
        public int DSDBM_CURRENT_MDC_ANILIST_SET_ID
        {
            get { return Parent.DSDBM_CURRENT_MDC_ANILIST_SET_ID.get_ValueLongUnsafe(RecordNumber);}
            set { Parent.DSDBM_CURRENT_MDC_ANILIST_SET_ID.set_ValueLongUnsafe(RecordNumber, value);}
        }
        public int DSDBM_APCO_CURRENT_PHONE_CALLLIST_SET_ID
        {
            get { return Parent.DSDBM_APCO_CURRENT_PHONE_CALLLIST_SET_ID.get_ValueLongUnsafe(RecordNumber);}
            set { Parent.DSDBM_APCO_CURRENT_PHONE_CALLLIST_SET_ID.set_ValueLongUnsafe(RecordNumber, value);}
        }
        /// <summary>
        /// Read and written as a single int, the same as the number and record columns above.
        /// </summary>
        public int DSDBM_DMR_CURRENT_WORKGROUP_MATRIX_ASSIGNMENT
        {
            get { return Parent.DSDBM_DMR_CURRENT_WORKGROUP_MATRIX_ASSIGNMENT.get_ValueLongUnsafe(RecordNumber);}
            set { Parent.DSDBM_DMR_CURRENT_WORKGROUP_MATRIX_ASSIGNMENT.set_ValueLongUnsafe(RecordNumber, value);}
        }
        /// <summary>
        /// Pairs with the final lookup in the constructor. Removing the field without this property
        /// breaks compilation; removing only the property leaves an unused handle.
        /// </summary>
        public int DSDBM_CURRENT_ADDRESS_BOOK_ENTRY_NR
        {
            get { return Parent.DSDBM_CURRENT_ADDRESS_BOOK_ENTRY_NR.get_ValueLongUnsafe(RecordNumber);}
            set { Parent.DSDBM_CURRENT_ADDRESS_BOOK_ENTRY_NR.set_ValueLongUnsafe(RecordNumber, value);}
        }
    }
}
