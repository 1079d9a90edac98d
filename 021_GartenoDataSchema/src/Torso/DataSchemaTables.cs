/*
 * Maps several schema tables onto typed C# accessors. Each table class is built over an
 * IdbPartition and passes a table number to its DataSchemaItem base. Its constructor then looks up
 * one IdbField per column by the column's exact name. Each matching Row class declares no fields
 * of its own: every property reads or writes its column through Parent at the row's RecordNumber,
 * so a get returns the field's current contents and a set changes the field at once. Integer
 * columns use get_ValueLongUnsafe/set_ValueLongUnsafe, text columns use the string pair, and
 * enum-typed columns are stored as int and cast on every access.
 */
using Types;

namespace Garteno.DataSchema.Torso
{
    #region Schema tables
    #region DSDBM_TALKGROUP
    /// <summary>
    /// Row view over the DSDBM_TALKGROUP table. Besides the talkgroup columns, it exposes
    /// virtual-talkgroup columns (label, hex id, UI frequencies, failsoft zone and channel, keys,
    /// member set), each read through a same-named field on Parent. The parent table must therefore
    /// provide every one of those fields under these names.
    /// </summary>
    public class DSDBM_TALKGROUPRow : Row<DSDBM_TALKGROUP>
    {
        /// <summary>
        /// Integer column: the getter returns what the parent field holds at this RecordNumber, and
        /// the setter writes the value back in place. No range check is made here, and the row
        /// keeps no copy between calls.
        /// </summary>
        public int DSDBM_TALKGROUP_ID
        {
            get { return Parent.DSDBM_TALKGROUP_ID.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_TALKGROUP_ID.set_ValueLongUnsafe(RecordNumber, value); }
        }
        public int DSDBM_TALKGROUP_MEMBER_SET_ID
        {
            get { return Parent.DSDBM_TALKGROUP_MEMBER_SET_ID.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_TALKGROUP_MEMBER_SET_ID.set_ValueLongUnsafe(RecordNumber, value); }
        }
        public int DSDBM_TALKGROUP_LABEL_POINTER
        {
            get { return Parent.DSDBM_TALKGROUP_LABEL_POINTER.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_TALKGROUP_LABEL_POINTER.set_ValueLongUnsafe(RecordNumber, value); }
        }
        /// <summary>
        /// Stored as an int and cast to psapcv_apcoEncryptMode_t on read. A C# enum cast accepts
        /// any integer, so a stored number with no declared member comes back as that raw value
        /// rather than raising an error.
        /// </summary>
        public psapcv_apcoEncryptMode_t DSDBM_TALKGROUP_ENCRYPT_MODE
        {
            get { return (psapcv_apcoEncryptMode_t)Parent.DSDBM_TALKGROUP_ENCRYPT_MODE.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_TALKGROUP_ENCRYPT_MODE.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }
        public int DSDBM_TALKGROUP_ENCRYPT_KEY_REFERENCE
        {
            get { return Parent.DSDBM_TALKGROUP_ENCRYPT_KEY_REFERENCE.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_TALKGROUP_ENCRYPT_KEY_REFERENCE.set_ValueLongUnsafe(RecordNumber, value); }
        }
        /// <summary>
        /// Uses the same int-backed enum pattern as the encrypt mode. The setter's (int) cast
        /// writes the enum's underlying number, so renumbering the enum changes how already stored
        /// values read back.
        /// </summary>
        public psapcv_apcoStrappedSelectable_t DSDBM_TALKGROUP_ENCRYPT_KEY_SELECTABLE
        {
            get { return (psapcv_apcoStrappedSelectable_t)Parent.DSDBM_TALKGROUP_ENCRYPT_KEY_SELECTABLE.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_TALKGROUP_ENCRYPT_KEY_SELECTABLE.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }
        /// <summary>
        /// dsdbm_enable_t is also kept as its integer value; the same enum type backs the status RX
        /// and TX flags further down.
        /// </summary>
        public dsdbm_enable_t DSDBM_TALKGROUP_FALLBACK_ENABLE
        {
            get { return (dsdbm_enable_t)Parent.DSDBM_TALKGROUP_FALLBACK_ENABLE.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_TALKGROUP_FALLBACK_ENABLE.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }
        public int DSDBM_TALKGROUP_FALLBACK_CHANNEL
        {
            get { return Parent.DSDBM_TALKGROUP_FALLBACK_CHANNEL.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_TALKGROUP_FALLBACK_CHANNEL.set_ValueLongUnsafe(RecordNumber, value); }
        }
        /// <summary>
        /// The failsoft frequencies are plain ints here, whereas the virtual-talkgroup frequency
        /// columns below are strings. Moving a value between them needs an explicit conversion by
        /// the caller.
        /// </summary>
        public int DSDBM_TALKGROUP_FAILSOFT_RX_FREQUENCY
        {
            get { return Parent.DSDBM_TALKGROUP_FAILSOFT_RX_FREQUENCY.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_TALKGROUP_FAILSOFT_RX_FREQUENCY.set_ValueLongUnsafe(RecordNumber, value); }
        }
        public int DSDBM_TALKGROUP_FAILSOFT_TX_FREQUENCY
        {
            get { return Parent.DSDBM_TALKGROUP_FAILSOFT_TX_FREQUENCY.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_TALKGROUP_FAILSOFT_TX_FREQUENCY.set_ValueLongUnsafe(RecordNumber, value); }
        }
        /// <summary>
        /// From here on, the row reaches columns named for virtual talkgroups, still through a
        /// Parent of type DSDBM_TALKGROUP rather than through the DSDBM_VIRTUAL_TALKGROUP table
        /// further down. A value set here is written through the talkgroup table's field.
        /// </summary>
        public int DSDBM_VIRTUAL_TALKGROUP_ID
        {
            get { return Parent.DSDBM_VIRTUAL_TALKGROUP_ID.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_VIRTUAL_TALKGROUP_ID.set_ValueLongUnsafe(RecordNumber, value); }
        }
        /// <summary>
        /// Text column using the string accessors. The hex form is a separate column from the int
        /// DSDBM_VIRTUAL_TALKGROUP_ID, and nothing in this row keeps the two in step.
        /// </summary>
        public string DSDBM_VIRTUAL_TALKGROUP_ID_HEX
        {
            get { return Parent.DSDBM_VIRTUAL_TALKGROUP_ID_HEX.get_ValueStringUnsafe(RecordNumber); }
            set { Parent.DSDBM_VIRTUAL_TALKGROUP_ID_HEX.set_ValueStringUnsafe(RecordNumber, value); }
        }
        public string DSDBM_VIRTUAL_TALKGROUP_LABEL
        {
            get { return Parent.DSDBM_VIRTUAL_TALKGROUP_LABEL.get_ValueStringUnsafe(RecordNumber); }
            set { Parent.DSDBM_VIRTUAL_TALKGROUP_LABEL.set_ValueStringUnsafe(RecordNumber, value); }
        }
        /// <summary>
        /// The virtual talkgroup's TX and RX frequencies are strings, unlike the int failsoft
        /// frequencies above, so any parsing is left to the caller.
        /// </summary>
        public string DSDBM_VIRTUAL_TG_TX_FREQ_UI
        {
            get { return Parent.DSDBM_VIRTUAL_TG_TX_FREQ_UI.get_ValueStringUnsafe(RecordNumber); }
            set { Parent.DSDBM_VIRTUAL_TG_TX_FREQ_UI.set_ValueStringUnsafe(RecordNumber, value); }
        }
        public string DSDBM_VIRTUAL_TG_RX_FREQ_UI
        {
            get { return Parent.DSDBM_VIRTUAL_TG_RX_FREQ_UI.get_ValueStringUnsafe(RecordNumber); }
            set { Parent.DSDBM_VIRTUAL_TG_RX_FREQ_UI.set_ValueStringUnsafe(RecordNumber, value); }
        }
        public psapcv_apcoEncryptMode_t DSDBM_VIRTUAL_TG_ENCRYPTION_MODE
        {
            get { return (psapcv_apcoEncryptMode_t)Parent.DSDBM_VIRTUAL_TG_ENCRYPTION_MODE.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_VIRTUAL_TG_ENCRYPTION_MODE.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }
        public psapcv_apcoStrappedSelectable_t DSDBM_VIRTUAL_TG_ENCRYPTION_KEY_SELECTABLE
        {
            get { return (psapcv_apcoStrappedSelectable_t)Parent.DSDBM_VIRTUAL_TG_ENCRYPTION_KEY_SELECTABLE.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_VIRTUAL_TG_ENCRYPTION_KEY_SELECTABLE.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }
        /// <summary>
        /// This key is a string column, while DSDBM_TALKGROUP_ENCRYPT_KEY_REFERENCE above is an
        /// int. The row offers both and derives neither from the other.
        /// </summary>
        public string DSDBM_TALKGROUP_VFIELD_ENCR_KEY
        {
            get { return Parent.DSDBM_TALKGROUP_VFIELD_ENCR_KEY.get_ValueStringUnsafe(RecordNumber); }
            set { Parent.DSDBM_TALKGROUP_VFIELD_ENCR_KEY.set_ValueStringUnsafe(RecordNumber, value); }
        }
        public string DSDBM_VIRTUAL_TG_FAILSOFT_ZONE
        {
            get { return Parent.DSDBM_VIRTUAL_TG_FAILSOFT_ZONE.get_ValueStringUnsafe(RecordNumber); }
            set { Parent.DSDBM_VIRTUAL_TG_FAILSOFT_ZONE.set_ValueStringUnsafe(RecordNumber, value); }
        }
        public string DSDBM_VIRTUAL_TG_FAILSOFT_CHANNEL
        {
            get { return Parent.DSDBM_VIRTUAL_TG_FAILSOFT_CHANNEL.get_ValueStringUnsafe(RecordNumber); }
            set { Parent.DSDBM_VIRTUAL_TG_FAILSOFT_CHANNEL.set_ValueStringUnsafe(RecordNumber, value); }
        }
        /// <summary>
        /// A second string key column; it is read and written independently of the other key
        /// columns in this row.
        /// </summary>
        public string DSDBM_TALKGROUP_VIRTUAL_ENCR_KEY
        {
            get { return Parent.DSDBM_TALKGROUP_VIRTUAL_ENCR_KEY.get_ValueStringUnsafe(RecordNumber); }
            set { Parent.DSDBM_TALKGROUP_VIRTUAL_ENCR_KEY.set_ValueStringUnsafe(RecordNumber, value); }
        }
        /// <summary>
        /// Int member-set id for the virtual talkgroup, held in its own column apart from
        /// DSDBM_TALKGROUP_MEMBER_SET_ID; setting one leaves the other unchanged.
        /// </summary>
        public int DSDBM_VIRTUAL_TALKGROUP_MEMBER_SET_ID
        {
            get { return Parent.DSDBM_VIRTUAL_TALKGROUP_MEMBER_SET_ID.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_VIRTUAL_TALKGROUP_MEMBER_SET_ID.set_ValueLongUnsafe(RecordNumber, value); }
        }
    }
    /// <summary>
    /// Table class for call-list sets. The constructor passes 203 and the partition to
    /// DataSchemaItem, then binds the three columns. The generic argument names
    /// DSDBM_CALLLIST_SETRow as the row type paired with this table.
    /// </summary>
    public class DSDBM_CALLLIST_SET : DataSchemaItem<DSDBM_CALLLIST_SETRow>
    {
        /// <summary>
        /// Readonly handles to the table's columns. The row class dereferences them through Parent,
        /// so each must be assigned in the constructor before any row property is used.
        /// </summary>
        public readonly IdbField DSDBM_CALLLIST_SET_ID;
        public readonly IdbField DSDBM_CALLLIST_SET_LABEL_POINTER;
        public readonly IdbField DSDBM_CALL_LIST_VFIELD_LABEL;
        /// <summary>
        /// C# runs base(...) before this body, so the GetField lookups happen after the base has
        /// received the table number and partition.
        /// </summary>
        public DSDBM_CALLLIST_SET(IdbPartition partition) : base(203, partition)
        {
            // Each lookup string matches the member name exactly. Renaming a member without its
            // string, or the reverse, still compiles but binds by the string as written.
            DSDBM_CALLLIST_SET_ID = GetField("DSDBM_CALLLIST_SET_ID");
            DSDBM_CALLLIST_SET_LABEL_POINTER = GetField("DSDBM_CALLLIST_SET_LABEL_POINTER");
            DSDBM_CALL_LIST_VFIELD_LABEL = GetField("DSDBM_CALL_LIST_VFIELD_LABEL");
        }
    }
    /// <summary>
    /// Row view for call-list sets. Because it forwards every access to Parent's fields at
    /// RecordNumber, two row objects with the same RecordNumber on the same parent read and write
    /// the same values.
    /// </summary>
    public class DSDBM_CALLLIST_SETRow : Row<DSDBM_CALLLIST_SET>
    {
        public int DSDBM_CALLLIST_SET_ID
        {
            get { return Parent.DSDBM_CALLLIST_SET_ID.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_CALLLIST_SET_ID.set_ValueLongUnsafe(RecordNumber, value); }
        }
        public int DSDBM_CALLLIST_SET_LABEL_POINTER
        {
            get { return Parent.DSDBM_CALLLIST_SET_LABEL_POINTER.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_CALLLIST_SET_LABEL_POINTER.set_ValueLongUnsafe(RecordNumber, value); }
        }
        /// <summary>
        /// The VFIELD label is a string column, separate from the int LABEL_POINTER above; writing
        /// one does not touch the other.
        /// </summary>
        public string DSDBM_CALL_LIST_VFIELD_LABEL
        {
            get { return Parent.DSDBM_CALL_LIST_VFIELD_LABEL.get_ValueStringUnsafe(RecordNumber); }
            set { Parent.DSDBM_CALL_LIST_VFIELD_LABEL.set_ValueStringUnsafe(RecordNumber, value); }
        }
    }
    /// <summary>
    /// Call-id table with table number 204 and four columns bound by name, including an int
    /// member-set id like the member-set columns of the other tables.
    /// </summary>
    public class DSDBM_CALLID : DataSchemaItem<DSDBM_CALLIDRow>
    {
        public readonly IdbField DSDBM_CALL_ID;
        public readonly IdbField DSDBM_CALLID_MEMBER_SET_ID;
        public readonly IdbField DSDBM_CALLID_LABEL_POINTER;
        public readonly IdbField DSDBM_CALLID_VFIELD_LABEL;
        public DSDBM_CALLID(IdbPartition partition) : base(204, partition)
        {
            // This column is named DSDBM_CALL_ID, without the CALLID prefix the other three use,
            // and the lookup string must keep that exact spelling.
            DSDBM_CALL_ID = GetField("DSDBM_CALL_ID");
            DSDBM_CALLID_MEMBER_SET_ID = GetField("DSDBM_CALLID_MEMBER_SET_ID");
            DSDBM_CALLID_LABEL_POINTER = GetField("DSDBM_CALLID_LABEL_POINTER");
            DSDBM_CALLID_VFIELD_LABEL = GetField("DSDBM_CALLID_VFIELD_LABEL");
        }
    }
    /// <summary>
    /// Row view for call ids; each property round-trips through its parent field with no conversion
    /// beyond int or string.
    /// </summary>
    public class DSDBM_CALLIDRow : Row<DSDBM_CALLID>
    {
        public int DSDBM_CALL_ID
        {
            get { return Parent.DSDBM_CALL_ID.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_CALL_ID.set_ValueLongUnsafe(RecordNumber, value); }
        }
        public int DSDBM_CALLID_MEMBER_SET_ID
        {
            get { return Parent.DSDBM_CALLID_MEMBER_SET_ID.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_CALLID_MEMBER_SET_ID.set_ValueLongUnsafe(RecordNumber, value); }
        }
        public int DSDBM_CALLID_LABEL_POINTER
        {
            get { return Parent.DSDBM_CALLID_LABEL_POINTER.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_CALLID_LABEL_POINTER.set_ValueLongUnsafe(RecordNumber, value); }
        }
        public string DSDBM_CALLID_VFIELD_LABEL
        {
            get { return Parent.DSDBM_CALLID_VFIELD_LABEL.get_ValueStringUnsafe(RecordNumber); }
            set { Parent.DSDBM_CALLID_VFIELD_LABEL.set_ValueStringUnsafe(RecordNumber, value); }
        }
    }
    /// <summary>
    /// Status-list set table with table number 207. It adds a SUBLIST_SIZE column that the
    /// call-list set table does not have.
    /// </summary>
    public class DSDBM_STATUSLIST_SET : DataSchemaItem<DSDBM_STATUSLIST_SETRow>
    {
        public readonly IdbField DSDBM_STATUSLIST_SET_ID;
        public readonly IdbField DSDBM_STATUSLIST_SET_LABEL_POINTER;
        public readonly IdbField DSDBM_STATUSLIST_SET_SUBLIST_SIZE;
        public readonly IdbField DSDBM_STATUS_LIST_VFIELD_LABEL;
        public DSDBM_STATUSLIST_SET(IdbPartition partition) : base(207, partition)
        {
            DSDBM_STATUSLIST_SET_ID = GetField("DSDBM_STATUSLIST_SET_ID");
            DSDBM_STATUSLIST_SET_LABEL_POINTER = GetField("DSDBM_STATUSLIST_SET_LABEL_POINTER");
            DSDBM_STATUSLIST_SET_SUBLIST_SIZE = GetField("DSDBM_STATUSLIST_SET_SUBLIST_SIZE");
            DSDBM_STATUS_LIST_VFIELD_LABEL = GetField("DSDBM_STATUS_LIST_VFIELD_LABEL");
        }
    }
    /// <summary>
    /// Row view for status-list sets: four properties over the four fields bound in the table's
    /// constructor.
    /// </summary>
    public class DSDBM_STATUSLIST_SETRow : Row<DSDBM_STATUSLIST_SET>
    {
        public int DSDBM_STATUSLIST_SET_ID
        {
            get { return Parent.DSDBM_STATUSLIST_SET_ID.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_STATUSLIST_SET_ID.set_ValueLongUnsafe(RecordNumber, value); }
        }
        public int DSDBM_STATUSLIST_SET_LABEL_POINTER
        {
            get { return Parent.DSDBM_STATUSLIST_SET_LABEL_POINTER.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_STATUSLIST_SET_LABEL_POINTER.set_ValueLongUnsafe(RecordNumber, value); }
        }
        /// <summary>
        /// Sublist size is stored and returned as a plain int. Nothing here checks it against any
        /// count of rows, so zero or negative values pass through unchanged.
        /// </summary>
        public int DSDBM_STATUSLIST_SET_SUBLIST_SIZE
        {
            get { return Parent.DSDBM_STATUSLIST_SET_SUBLIST_SIZE.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_STATUSLIST_SET_SUBLIST_SIZE.set_ValueLongUnsafe(RecordNumber, value); }
        }
        public string DSDBM_STATUS_LIST_VFIELD_LABEL
        {
            get { return Parent.DSDBM_STATUS_LIST_VFIELD_LABEL.get_ValueStringUnsafe(RecordNumber); }
            set { Parent.DSDBM_STATUS_LIST_VFIELD_LABEL.set_ValueStringUnsafe(RecordNumber, value); }
        }
    }
    /// <summary>
    /// Status-id table with table number 208 and seven columns. Three of them (type, RX, TX) are
    /// enum-typed on the row side but are bound here as ordinary IdbField handles.
    /// </summary>
    public class DSDBM_STATUSID : DataSchemaItem<DSDBM_STATUSIDRow>
    {
        public readonly IdbField DSDBM_STATUS_ID;
        public readonly IdbField DSDBM_STATUSID_MEMBER_SET_ID;
        public readonly IdbField DSDBM_STATUSID_LABEL_POINTER;
        public readonly IdbField DSDBM_STATUSID_CTRL_STATUS_TYPE;
        public readonly IdbField DSDBM_STATUSID_CTRL_STATUS_RX;
        public readonly IdbField DSDBM_STATUSID_CTRL_STATUS_TX;
        public readonly IdbField DSDBM_STATUSID_VFIELD_LABEL;
        public DSDBM_STATUSID(IdbPartition partition) : base(208, partition)
        {
            DSDBM_STATUS_ID = GetField("DSDBM_STATUS_ID");
            DSDBM_STATUSID_MEMBER_SET_ID = GetField("DSDBM_STATUSID_MEMBER_SET_ID");
            DSDBM_STATUSID_LABEL_POINTER = GetField("DSDBM_STATUSID_LABEL_POINTER");
            DSDBM_STATUSID_CTRL_STATUS_TYPE = GetField("DSDBM_STATUSID_CTRL_STATUS_TYPE");
            DSDBM_STATUSID_CTRL_STATUS_RX = GetField("DSDBM_STATUSID_CTRL_STATUS_RX");
            DSDBM_STATUSID_CTRL_STATUS_TX = GetField("DSDBM_STATUSID_CTRL_STATUS_TX");
            DSDBM_STATUSID_VFIELD_LABEL = GetField("DSDBM_STATUSID_VFIELD_LABEL");
        }
    }
    /// <summary>
    /// Row view for status ids: int ids and label pointer, three enum-typed control columns, and a
    /// string label.
    /// </summary>
    public class DSDBM_STATUSIDRow : Row<DSDBM_STATUSID>
    {
        public int DSDBM_STATUS_ID
        {
            get { return Parent.DSDBM_STATUS_ID.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_STATUS_ID.set_ValueLongUnsafe(RecordNumber, value); }
        }
        public int DSDBM_STATUSID_MEMBER_SET_ID
        {
            get { return Parent.DSDBM_STATUSID_MEMBER_SET_ID.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_STATUSID_MEMBER_SET_ID.set_ValueLongUnsafe(RecordNumber, value); }
        }
        public int DSDBM_STATUSID_LABEL_POINTER
        {
            get { return Parent.DSDBM_STATUSID_LABEL_POINTER.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_STATUSID_LABEL_POINTER.set_ValueLongUnsafe(RecordNumber, value); }
        }
        /// <summary>
        /// Read as an int and cast to pscvst_controlType_t. As with the other enum columns, nothing
        /// checks that the number is a declared member.
        /// </summary>
        public pscvst_controlType_t DSDBM_STATUSID_CTRL_STATUS_TYPE
        {
            get { return (pscvst_controlType_t)Parent.DSDBM_STATUSID_CTRL_STATUS_TYPE.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_STATUSID_CTRL_STATUS_TYPE.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }
        /// <summary>
        /// RX and TX are two independent dsdbm_enable_t columns; setting one leaves the other as it
        /// was.
        /// </summary>
        public dsdbm_enable_t DSDBM_STATUSID_CTRL_STATUS_RX
        {
            get { return (dsdbm_enable_t)Parent.DSDBM_STATUSID_CTRL_STATUS_RX.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_STATUSID_CTRL_STATUS_RX.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }
        public dsdbm_enable_t DSDBM_STATUSID_CTRL_STATUS_TX
        {
            get { return (dsdbm_enable_t)Parent.DSDBM_STATUSID_CTRL_STATUS_TX.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_STATUSID_CTRL_STATUS_TX.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }
        public string DSDBM_STATUSID_VFIELD_LABEL
        {
            get { return Parent.DSDBM_STATUSID_VFIELD_LABEL.get_ValueStringUnsafe(RecordNumber); }
            set { Parent.DSDBM_STATUSID_VFIELD_LABEL.set_ValueStringUnsafe(RecordNumber, value); }
        }
    }
    /// <summary>
    /// Virtual-talkgroup table with table number 1200 and eleven columns. The same column names are
    /// also reachable through DSDBM_TALKGROUPRow, but there via the talkgroup table's own fields.
    /// </summary>
    public class DSDBM_VIRTUAL_TALKGROUP : DataSchemaItem<DSDBM_VIRTUAL_TALKGROUPRow>
    {
        public readonly IdbField DSDBM_VIRTUAL_TALKGROUP_ID;
        public readonly IdbField DSDBM_VIRTUAL_TALKGROUP_LABEL;
        public readonly IdbField DSDBM_VIRTUAL_TG_ENCRYPTION_MODE;
        /// <summary>
        /// Declared with a TALKGROUP prefix although it is bound in this table. Both the member
        /// name and its GetField string must stay as written for the row property to reach it.
        /// </summary>
        public readonly IdbField DSDBM_TALKGROUP_VFIELD_ENCR_KEY;
        public readonly IdbField DSDBM_VIRTUAL_TG_ENCRYPTION_KEY_SELECTABLE;
        public readonly IdbField DSDBM_VIRTUAL_TG_FAILSOFT_ZONE;
        public readonly IdbField DSDBM_VIRTUAL_TG_FAILSOFT_CHANNEL;
        public readonly IdbField DSDBM_VIRTUAL_TALKGROUP_MEMBER_SET_ID;
        public readonly IdbField DSDBM_VIRTUAL_TALKGROUP_ID_HEX;
        public readonly IdbField DSDBM_VIRTUAL_TG_RX_FREQ_UI;
        public readonly IdbField DSDBM_VIRTUAL_TG_TX_FREQ_UI;
        public DSDBM_VIRTUAL_TALKGROUP(IdbPartition partition) : base(1200, partition)
        {
            DSDBM_VIRTUAL_TALKGROUP_ID = GetField("DSDBM_VIRTUAL_TALKGROUP_ID");
            DSDBM_VIRTUAL_TALKGROUP_LABEL = GetField("DSDBM_VIRTUAL_TALKGROUP_LABEL");
            DSDBM_VIRTUAL_TG_ENCRYPTION_MODE = GetField("DSDBM_VIRTUAL_TG_ENCRYPTION_MODE");
            DSDBM_TALKGROUP_VFIELD_ENCR_KEY = GetField("DSDBM_TALKGROUP_VFIELD_ENCR_KEY");
            DSDBM_VIRTUAL_TG_ENCRYPTION_KEY_SELECTABLE = GetField("DSDBM_VIRTUAL_TG_ENCRYPTION_KEY_SELECTABLE");
            DSDBM_VIRTUAL_TG_FAILSOFT_ZONE = GetField("DSDBM_VIRTUAL_TG_FAILSOFT_ZONE");
            DSDBM_VIRTUAL_TG_FAILSOFT_CHANNEL = GetField("DSDBM_VIRTUAL_TG_FAILSOFT_CHANNEL");
            DSDBM_VIRTUAL_TALKGROUP_MEMBER_SET_ID = GetField("DSDBM_VIRTUAL_TALKGROUP_MEMBER_SET_ID");
            DSDBM_VIRTUAL_TALKGROUP_ID_HEX = GetField("DSDBM_VIRTUAL_TALKGROUP_ID_HEX");
            DSDBM_VIRTUAL_TG_RX_FREQ_UI = GetField("DSDBM_VIRTUAL_TG_RX_FREQ_UI");
            DSDBM_VIRTUAL_TG_TX_FREQ_UI = GetField("DSDBM_VIRTUAL_TG_TX_FREQ_UI");
        }
    }
    /// <summary>
    /// Row view for virtual talkgroups. Its properties mirror the eleven fields above, with the
    /// encryption mode and key-selectable columns cast between int and enum on each access.
    /// </summary>
    public class DSDBM_VIRTUAL_TALKGROUPRow : Row<DSDBM_VIRTUAL_TALKGROUP>
    {
        public int DSDBM_VIRTUAL_TALKGROUP_ID
        {
            get { return Parent.DSDBM_VIRTUAL_TALKGROUP_ID.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_VIRTUAL_TALKGROUP_ID.set_ValueLongUnsafe(RecordNumber, value); }
        }
        public string DSDBM_VIRTUAL_TALKGROUP_LABEL
        {
            get { return Parent.DSDBM_VIRTUAL_TALKGROUP_LABEL.get_ValueStringUnsafe(RecordNumber); }
            set { Parent.DSDBM_VIRTUAL_TALKGROUP_LABEL.set_ValueStringUnsafe(RecordNumber, value); }
        }
        public psapcv_apcoEncryptMode_t DSDBM_VIRTUAL_TG_ENCRYPTION_MODE
        {
            get { return (psapcv_apcoEncryptMode_t)Parent.DSDBM_VIRTUAL_TG_ENCRYPTION_MODE.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_VIRTUAL_TG_ENCRYPTION_MODE.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }
        public string DSDBM_TALKGROUP_VFIELD_ENCR_KEY
        {
            get { return Parent.DSDBM_TALKGROUP_VFIELD_ENCR_KEY.get_ValueStringUnsafe(RecordNumber); }
            set { Parent.DSDBM_TALKGROUP_VFIELD_ENCR_KEY.set_ValueStringUnsafe(RecordNumber, value); }
        }
        public psapcv_apcoStrappedSelectable_t DSDBM_VIRTUAL_TG_ENCRYPTION_KEY_SELECTABLE
        {
            get { return (psapcv_apcoStrappedSelectable_t)Parent.DSDBM_VIRTUAL_TG_ENCRYPTION_KEY_SELECTABLE.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_VIRTUAL_TG_ENCRYPTION_KEY_SELECTABLE.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }
        public string DSDBM_VIRTUAL_TG_FAILSOFT_ZONE
        {
            get { return Parent.DSDBM_VIRTUAL_TG_FAILSOFT_ZONE.get_ValueStringUnsafe(RecordNumber); }
            set { Parent.DSDBM_VIRTUAL_TG_FAILSOFT_ZONE.set_ValueStringUnsafe(RecordNumber, value); }
        }
        public string DSDBM_VIRTUAL_TG_FAILSOFT_CHANNEL
        {
            get { return Parent.DSDBM_VIRTUAL_TG_FAILSOFT_CHANNEL.get_ValueStringUnsafe(RecordNumber); }
            set { Parent.DSDBM_VIRTUAL_TG_FAILSOFT_CHANNEL.set_ValueStringUnsafe(RecordNumber, value); }
        }
        public int DSDBM_VIRTUAL_TALKGROUP_MEMBER_SET_ID
        {
            get { return Parent.DSDBM_VIRTUAL_TALKGROUP_MEMBER_SET_ID.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_VIRTUAL_TALKGROUP_MEMBER_SET_ID.set_ValueLongUnsafe(RecordNumber, value); }
        }
        /// <summary>
        /// The hex id is a string column kept apart from the int id above; neither setter updates
        /// the other.
        /// </summary>
        public string DSDBM_VIRTUAL_TALKGROUP_ID_HEX
        {
            get { return Parent.DSDBM_VIRTUAL_TALKGROUP_ID_HEX.get_ValueStringUnsafe(RecordNumber); }
            set { Parent.DSDBM_VIRTUAL_TALKGROUP_ID_HEX.set_ValueStringUnsafe(RecordNumber, value); }
        }
        public string DSDBM_VIRTUAL_TG_RX_FREQ_UI
        {
            get { return Parent.DSDBM_VIRTUAL_TG_RX_FREQ_UI.get_ValueStringUnsafe(RecordNumber); }
            set { Parent.DSDBM_VIRTUAL_TG_RX_FREQ_UI.set_ValueStringUnsafe(RecordNumber, value); }
        }
        public string DSDBM_VIRTUAL_TG_TX_FREQ_UI
        {
            get { return Parent.DSDBM_VIRTUAL_TG_TX_FREQ_UI.get_ValueStringUnsafe(RecordNumber); }
            set { Parent.DSDBM_VIRTUAL_TG_TX_FREQ_UI.set_ValueStringUnsafe(RecordNumber, value); }
        }
    }
    /// <summary>
    /// Virtual call-list table with table number 1201 and two columns: an int call id and a string
    /// label.
    /// </summary>
    public class DSDBM_VIRTUAL_CALLLIST : DataSchemaItem<DSDBM_VIRTUAL_CALLLISTRow>
    {
        public readonly IdbField DSDBM_VIRTUAL_CALL_ID;
        public readonly IdbField DSDBM_VIRTUAL_CALLID_LABEL;
        public DSDBM_VIRTUAL_CALLLIST(IdbPartition partition) : base(1201, partition)
        {
            DSDBM_VIRTUAL_CALL_ID = GetField("DSDBM_VIRTUAL_CALL_ID");
            DSDBM_VIRTUAL_CALLID_LABEL = GetField("DSDBM_VIRTUAL_CALLID_LABEL");
        }
    }
    /// <summary>
    /// Row view for virtual call-list entries. Like every row class here, it declares no storage
    /// and reads through Parent on each access.
    /// </summary>
    public class DSDBM_VIRTUAL_CALLLISTRow : Row<DSDBM_VIRTUAL_CALLLIST>
    {
        public int DSDBM_VIRTUAL_CALL_ID
        {
            get { return Parent.DSDBM_VIRTUAL_CALL_ID.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_VIRTUAL_CALL_ID.set_ValueLongUnsafe(RecordNumber, value); }
        }
        /// <summary>
        /// The label uses the string accessor, so what an unset entry returns is decided by the
        /// parent field, not by this row.
        /// </summary>
        public string DSDBM_VIRTUAL_CALLID_LABEL
        {
            get { return Parent.DSDBM_VIRTUAL_CALLID_LABEL.get_ValueStringUnsafe(RecordNumber); }
            set { Parent.DSDBM_VIRTUAL_CALLID_LABEL.set_ValueStringUnsafe(RecordNumber, value); }
        }
    }
    #endregion
    #endregion
}
