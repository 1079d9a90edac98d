/*
 * Wraps the table built with constant 1203, which holds two int ids, a string label and three enum
 * settings in each row. The constructor resolves six field handles by name. Each row property then
 * reads or writes its field at the row's RecordNumber through Parent, casting enum values to and
 * from int and using the string accessors for the label.
 */
using Types;
using ComVectorLib1;

namespace Garteno.DataSchema.Torso
{
    public class DSDBM_VIRTUAL_STATUSID : DataSchemaItem<DSDBM_VIRTUAL_STATUSIDRow>
    {
        public readonly IdbField DSDBM_STATUSID_MEMBER_SET_ID;
        public readonly IdbField DSDBM_STATUS_ID;
        public readonly IdbField DSDBM_STATUSID_VFIELD_LABEL;
        public readonly IdbField DSDBM_STATUSID_CTRL_STATUS_TYPE;
        public readonly IdbField DSDBM_STATUSID_CTRL_STATUS_RX;
        public readonly IdbField DSDBM_STATUSID_CTRL_STATUS_TX;
        public DSDBM_VIRTUAL_STATUSID(IdbPartition partition) : base(1203, partition) {
            DSDBM_STATUSID_MEMBER_SET_ID = GetField("DSDBM_STATUSID_MEMBER_SET_ID");
            DSDBM_STATUS_ID = GetField("DSDBM_STATUS_ID");
            DSDBM_STATUSID_VFIELD_LABEL = GetField("DSDBM_STATUSID_VFIELD_LABEL");
            DSDBM_STATUSID_CTRL_STATUS_TYPE = GetField("DSDBM_STATUSID_CTRL_STATUS_TYPE");
            DSDBM_STATUSID_CTRL_STATUS_RX = GetField("DSDBM_STATUSID_CTRL_STATUS_RX");
            DSDBM_STATUSID_CTRL_STATUS_TX = GetField("DSDBM_STATUSID_CTRL_STATUS_TX");
        }
    }

    public class DSDBM_VIRTUAL_STATUSIDRow : Row<DSDBM_VIRTUAL_STATUSID>
    {
        /// <summary>
        /// The member set id and the status id are separate int fields, and this code does not
        /// check that the pair is unique across records.
        /// </summary>
        public int DSDBM_STATUSID_MEMBER_SET_ID               { get { return Parent.DSDBM_STATUSID_MEMBER_SET_ID.get_ValueLongUnsafe(RecordNumber); }               set { Parent.DSDBM_STATUSID_MEMBER_SET_ID.set_ValueLongUnsafe(RecordNumber, value); } }
        public int DSDBM_STATUS_ID                            { get { return Parent.DSDBM_STATUS_ID.get_ValueLongUnsafe(RecordNumber); }                            set { Parent.DSDBM_STATUS_ID.set_ValueLongUnsafe(RecordNumber, value); } }
        /// <summary>
        /// The label is the table's only string field, so it alone uses get_ValueStringUnsafe and
        /// set_ValueStringUnsafe.
        /// </summary>
        public string DSDBM_STATUSID_VFIELD_LABEL             { get { return Parent.DSDBM_STATUSID_VFIELD_LABEL.get_ValueStringUnsafe(RecordNumber); }              set { Parent.DSDBM_STATUSID_VFIELD_LABEL.set_ValueStringUnsafe(RecordNumber, value); } }
        /// <summary>
        /// pscvst_controlType_t and the two dsdbm_enable_t flags are stored as ints and cast
        /// without checks. An unlisted stored value comes back as an undefined enum value rather
        /// than an error.
        /// </summary>
        public pscvst_controlType_t DSDBM_STATUSID_CTRL_STATUS_TYPE{ get { return (pscvst_controlType_t) Parent.DSDBM_STATUSID_CTRL_STATUS_TYPE.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_STATUSID_CTRL_STATUS_TYPE.set_ValueLongUnsafe(RecordNumber, (int) value); } }
        public dsdbm_enable_t DSDBM_STATUSID_CTRL_STATUS_RX   { get { return (dsdbm_enable_t) Parent.DSDBM_STATUSID_CTRL_STATUS_RX.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_STATUSID_CTRL_STATUS_RX.set_ValueLongUnsafe(RecordNumber, (int) value); } }
        public dsdbm_enable_t DSDBM_STATUSID_CTRL_STATUS_TX   { get { return (dsdbm_enable_t) Parent.DSDBM_STATUSID_CTRL_STATUS_TX.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_STATUSID_CTRL_STATUS_TX.set_ValueLongUnsafe(RecordNumber, (int) value); } }
    }
}
